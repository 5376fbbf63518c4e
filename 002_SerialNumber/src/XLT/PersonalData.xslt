<?xml version="1.0" encoding="utf-8"?>
<!-- FormLogView's CSV export: one line per PersonalData row (the first holds the column headers),
     the columns in the first row's order, each value in double quotes. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="text"/>
  <xsl:template match="/">
    <xsl:for-each select="Log/PersonalData">
      <xsl:variable name="row" select="."/>
      <xsl:for-each select="/Log/PersonalData[1]/*">
        <xsl:if test="position() &gt; 1">,</xsl:if>
        <xsl:text>"</xsl:text>
        <xsl:value-of select="$row/*[name() = name(current())]"/>
        <xsl:text>"</xsl:text>
      </xsl:for-each>
      <xsl:text>&#13;&#10;</xsl:text>
    </xsl:for-each>
  </xsl:template>
</xsl:stylesheet>
