<?xml version="1.0" encoding="utf-8"?>
<!-- Web様式情報 (NAAG23): N_StylSeet.txt + the received TransmitInfo.txt shown through this sheet. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8"/>
  <xsl:template match="/">
    <html>
      <head><title>Web拡張情報</title></head>
      <body>
        <h3>Web拡張情報</h3>
        <xsl:apply-templates select="*"/>
      </body>
    </html>
  </xsl:template>
  <xsl:template match="*">
    <table border="1" cellspacing="0" cellpadding="2">
      <tr>
        <th align="left" valign="top"><xsl:value-of select="name()"/></th>
        <td>
          <xsl:value-of select="text()"/>
          <xsl:apply-templates select="*"/>
        </td>
      </tr>
    </table>
  </xsl:template>
</xsl:stylesheet>
