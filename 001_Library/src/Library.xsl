<?xml version="1.0" encoding="utf-8"?>
<!-- Turns a document's XML (DocRoot or a single text record: the books' markup, Highlight,
     Analyzer links, Error) into the HTML fragment put into the browser's body. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="utf-8" omit-xml-declaration="yes" indent="no" />

  <xsl:template match="/">
    <xsl:apply-templates />
  </xsl:template>

  <xsl:template match="DocRoot|Root">
    <xsl:apply-templates />
  </xsl:template>

  <xsl:template match="Para">
    <p class="Para"><xsl:apply-templates /></p>
  </xsl:template>

  <xsl:template match="رأس">
    <b class="Title"><xsl:apply-templates /></b>
  </xsl:template>

  <xsl:template match="Aya">
    <span class="Aya">﴿<xsl:apply-templates />﴾</span>
  </xsl:template>

  <xsl:template match="Hadith">
    <span class="Hadith">«<xsl:apply-templates />»</span>
  </xsl:template>

  <xsl:template match="Highlight|HighlightOnly">
    <span class="Highlight" id="Highlight"><xsl:apply-templates /></span>
  </xsl:template>

  <xsl:template match="Analyzer|AnalyzerSelected">
    <a class="{local-name()}" href="analyzer:/{@Type}${@ID}"><xsl:apply-templates /></a>
  </xsl:template>

  <xsl:template match="Error">
    <pre class="Error"><xsl:apply-templates /></pre>
  </xsl:template>

  <!-- The other reference elements (Rawi, Name, Famous, Ghareeb, Subject, Tafseer) -->
  <xsl:template match="*">
    <span class="{local-name()}"><xsl:apply-templates /></span>
  </xsl:template>
</xsl:stylesheet>
