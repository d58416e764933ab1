<?xml version="1.0" encoding="utf-8"?>
<!-- The data summary (efmdatasummary.xml): per relationship and flow regime, the values used in each water year. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>
  <xsl:template match="/">
    <html>
      <head><title>EFM data summary</title></head>
      <body>
        <h1>Data summary: <xsl:value-of select="*/@project"/></h1>
        <p>Computed <xsl:value-of select="*/@computed"/></p>
        <xsl:for-each select="*/DataSets/DataSet">
          <h2><xsl:value-of select="@relationship"/> - <xsl:value-of select="@dataset"/></h2>
          <table border="1">
            <tr><th>Water year</th><th>Values</th><th>Minimum</th><th>Maximum</th><th>Mean</th></tr>
            <xsl:for-each select="year">
              <tr>
                <td><xsl:value-of select="@WY"/></td>
                <td><xsl:value-of select="@count"/></td>
                <td><xsl:value-of select="@min"/></td>
                <td><xsl:value-of select="@max"/></td>
                <td><xsl:value-of select="@mean"/></td>
              </tr>
            </xsl:for-each>
          </table>
          <p>Units: <xsl:value-of select="@units"/></p>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
