<?xml version="1.0" encoding="utf-8"?>
<!-- Shows an XML answer as a tree: each element a list item with its attributes and text,
     its child elements nested below it. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" indent="yes" encoding="utf-8"/>

  <xsl:template match="/">
    <html>
      <head>
        <style type="text/css">
          body { font-family: Courier New, monospace; font-size: 9pt; }
          ul { list-style-type: none; margin: 0; padding-left: 1.5em; border-left: 1px dotted #999; }
          .name { color: #800000; font-weight: bold; }
          .attr { color: #ff0000; }
          .text { color: #000000; }
        </style>
      </head>
      <body>
        <ul>
          <xsl:apply-templates select="*"/>
        </ul>
      </body>
    </html>
  </xsl:template>

  <xsl:template match="*">
    <li>
      <span class="name"><xsl:value-of select="name()"/></span>
      <xsl:for-each select="@*">
        <xsl:text> </xsl:text>
        <span class="attr"><xsl:value-of select="name()"/>="<xsl:value-of select="."/>"</span>
      </xsl:for-each>
      <xsl:if test="normalize-space(text()) != ''">
        <xsl:text>: </xsl:text>
        <span class="text"><xsl:value-of select="normalize-space(text())"/></span>
      </xsl:if>
      <xsl:if test="*">
        <ul>
          <xsl:apply-templates select="*"/>
        </ul>
      </xsl:if>
    </li>
  </xsl:template>
</xsl:stylesheet>
