<?xml version="1.0" encoding="utf-8"?>
<!-- The project report (efmreport.xml, File > Report): properties, flow regimes and relationships. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>
  <xsl:template match="/">
    <html>
      <head><title>EFM project report</title></head>
      <body>
        <xsl:apply-templates select="EFMModel"/>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="EFMModel">
    <h1><xsl:value-of select="Info/Title"/></h1>
    <table border="1">
      <xsl:for-each select="Info/*">
        <tr><th><xsl:value-of select="name()"/></th><td><xsl:value-of select="."/></td></tr>
      </xsl:for-each>
      <xsl:for-each select="Settings/@*">
        <tr><th><xsl:value-of select="name()"/></th><td><xsl:value-of select="."/></td></tr>
      </xsl:for-each>
    </table>
    <h2>Flow regimes</h2>
    <table border="1">
      <tr><th>ID</th><th>Flow regime</th><th>Active</th><th>Reference</th><th>File</th><th>Starting</th><th>Ending</th></tr>
      <xsl:for-each select="FileLocations">
        <tr>
          <td><xsl:value-of select="@ID"/></td>
          <td><xsl:value-of select="Identifier"/></td>
          <td><xsl:value-of select="@active"/></td>
          <td><xsl:value-of select="@reference"/></td>
          <td><xsl:value-of select="TimeSeriesRecordFile"/></td>
          <td><xsl:value-of select="DSSinfo/@starting"/></td>
          <td><xsl:value-of select="DSSinfo/@ending"/></td>
        </tr>
      </xsl:for-each>
    </table>
    <h2>Relationships</h2>
    <xsl:for-each select="Criteria/Criterion">
      <h3><xsl:value-of select="@name"/></h3>
      <p><xsl:value-of select="Description"/></p>
      <table border="1">
        <xsl:for-each select="*[not(self::Description) and not(self::GeoQueryTags)]">
          <tr>
            <th><xsl:value-of select="name()"/></th>
            <td><xsl:for-each select="@*"><xsl:value-of select="name()"/>=<xsl:value-of select="."/><xsl:text> </xsl:text></xsl:for-each></td>
          </tr>
        </xsl:for-each>
      </table>
    </xsl:for-each>
  </xsl:template>
</xsl:stylesheet>
