<?xml version="1.0" encoding="utf-8"?>
<!-- Turns a saved scan (comp_NAME.xml: one element a row, named after its table) into an HTML report
     with one table a section, in the order the scan saved them. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8" indent="yes"/>
  <xsl:template match="/*">
    <html>
      <head>
        <title>ManagePC report</title>
        <style>body{font-family:sans-serif;font-size:10pt} table{border-collapse:collapse;margin-bottom:1em} td{border:1px solid #999;padding:2px 6px} h2{font-size:12pt;background:#dde}</style>
      </head>
      <body>
        <h1>ManagePC report</h1>
        <xsl:for-each select="*[not(name() = name(preceding-sibling::*[1]))]">
          <xsl:variable name="table" select="name()"/>
          <h2><xsl:call-template name="title"><xsl:with-param name="name" select="$table"/></xsl:call-template></h2>
          <table>
            <xsl:for-each select=". | following-sibling::*[name() = $table]">
              <tr>
                <xsl:for-each select="*[name() != 'icon']">
                  <td><xsl:value-of select="."/></td>
                </xsl:for-each>
              </tr>
            </xsl:for-each>
          </table>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
  <!-- Table names are written with XML's escapes, such as _x0020_ for a space. -->
  <xsl:template name="title">
    <xsl:param name="name"/>
    <xsl:choose>
      <xsl:when test="contains($name, '_x0020_')">
        <xsl:value-of select="substring-before($name, '_x0020_')"/>
        <xsl:text> </xsl:text>
        <xsl:call-template name="title"><xsl:with-param name="name" select="substring-after($name, '_x0020_')"/></xsl:call-template>
      </xsl:when>
      <xsl:otherwise><xsl:value-of select="$name"/></xsl:otherwise>
    </xsl:choose>
  </xsl:template>
</xsl:stylesheet>
