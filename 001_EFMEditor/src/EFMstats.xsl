<?xml version="1.0" encoding="utf-8"?>
<!-- The compute's results (efmoutput.xml): the flow regimes, their index values and each relationship's results. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>
  <xsl:template match="/">
    <html>
      <head><title>EFM results</title></head>
      <body>
        <h1>Results: <xsl:value-of select="*/@title"/></h1>
        <p>Computed <xsl:value-of select="*/@computed"/>; flow in <xsl:value-of select="*/@flowunits"/>, stage in <xsl:value-of select="*/@stageunits"/>.</p>
        <xsl:apply-templates select="*/finalresults"/>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="finalresults">
    <h2>Flow regimes</h2>
    <table border="1">
      <tr><th>Flow regime</th><th>Reference</th><th>File</th><th>Starting</th><th>Ending</th><th>Indexes</th></tr>
      <xsl:for-each select="datasetinfo/dataset">
        <tr>
          <td><xsl:value-of select="@name"/></td>
          <td><xsl:if test="@reference = -1">yes</xsl:if></td>
          <td><xsl:value-of select="@file"/></td>
          <td><xsl:value-of select="@starting"/></td>
          <td><xsl:value-of select="@ending"/></td>
          <td><xsl:for-each select="item"><xsl:value-of select="@index"/>: <xsl:value-of select="@value"/><xsl:text> </xsl:text></xsl:for-each></td>
        </tr>
      </xsl:for-each>
    </table>
    <xsl:for-each select="TSrelationship | FQrelationship | FDrelationship">
      <h2><xsl:value-of select="@name"/></h2>
      <p><xsl:value-of select="description"/></p>
      <table border="1">
        <tr><th>Flow regime</th><th>OK</th><th>Q</th><th>Z</th><th>% exceedance</th><th>Water year</th><th>Hypothesis</th><th>Delta factor</th><th>Delta %</th></tr>
        <xsl:for-each select="dataset">
          <tr>
            <td><xsl:value-of select="@name"/></td>
            <td><xsl:value-of select="@ok"/></td>
            <td><xsl:value-of select="result/@Q"/></td>
            <td><xsl:value-of select="result/@Z"/></td>
            <td><xsl:value-of select="result/@Freq"/></td>
            <td><xsl:value-of select="result/@WY"/></td>
            <td><xsl:value-of select="@hypothesis"/></td>
            <td><xsl:value-of select="@deltafactor"/></td>
            <td><xsl:value-of select="@deltapercent"/></td>
          </tr>
        </xsl:for-each>
      </table>
      <xsl:for-each select="diagnostic"><p><xsl:value-of select="."/></p></xsl:for-each>
    </xsl:for-each>
  </xsl:template>
</xsl:stylesheet>
