<?xml version="1.0" encoding="utf-8"?>
<!-- Turns a saved scan (comp_NAME.xml: one element a row, named after its table) into an RTF report
     with one heading a table and one tab-separated line a row. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="text" encoding="us-ascii"/>
  <xsl:template match="/*">
    <xsl:text>{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs20&#10;{\b\fs28 ManagePC report}\par\par&#10;</xsl:text>
    <xsl:for-each select="*[not(name() = name(preceding-sibling::*[1]))]">
      <xsl:variable name="table" select="name()"/>
      <xsl:text>{\b\fs24 </xsl:text>
      <xsl:call-template name="escape"><xsl:with-param name="text" select="translate($table, '_', ' ')"/></xsl:call-template>
      <xsl:text>}\par&#10;</xsl:text>
      <xsl:for-each select=". | following-sibling::*[name() = $table]">
        <xsl:for-each select="*[name() != 'icon']">
          <xsl:if test="position() > 1"><xsl:text>\tab </xsl:text></xsl:if>
          <xsl:call-template name="escape"><xsl:with-param name="text" select="."/></xsl:call-template>
        </xsl:for-each>
        <xsl:text>\par&#10;</xsl:text>
      </xsl:for-each>
      <xsl:text>\par&#10;</xsl:text>
    </xsl:for-each>
    <xsl:text>}&#10;</xsl:text>
  </xsl:template>
  <!-- Backslashes and braces are RTF's own characters, so they are escaped with a backslash. -->
  <xsl:template name="escape">
    <xsl:param name="text"/>
    <xsl:variable name="c" select="substring(translate($text, translate($text, '\{}', ''), ''), 1, 1)"/>
    <xsl:choose>
      <xsl:when test="$c = ''"><xsl:value-of select="$text"/></xsl:when>
      <xsl:otherwise>
        <xsl:value-of select="substring-before($text, $c)"/>
        <xsl:text>\</xsl:text><xsl:value-of select="$c"/>
        <xsl:call-template name="escape"><xsl:with-param name="text" select="substring-after($text, $c)"/></xsl:call-template>
      </xsl:otherwise>
    </xsl:choose>
  </xsl:template>
</xsl:stylesheet>
