<?xml version="1.0" encoding="utf-8"?>
<!-- The metaverse design page: from the service's exported MV.XML, each object type with its
     attributes, their syntax, whether they hold one value or many and whether they are indexed. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform"
    xmlns:dsml="http://www.dsml.org/DSML" xmlns:ms-dsml="http://www.microsoft.com/MMS/DSML"
    exclude-result-prefixes="dsml ms-dsml">
  <xsl:output method="html" indent="yes" />
  <xsl:key name="attribute-type" match="dsml:attribute-type" use="@id" />

  <xsl:template match="/">
    <html>
      <head>
        <style>
          table { font-family: Tahoma; font-size: 11px; border: 1px RGB(212,208,200) solid; margin-bottom: 10px; }
          td { padding-left: 5px; }
          td.title { padding: 10px; font-weight: bold; background: rgb(234,242,255); border-bottom: 1px solid rgb(120,172,255); }
          td.section { text-align: left; border-bottom: green 1px solid; padding: 5px 10px; background: #e9ffcb; font-weight: bold; }
        </style>
      </head>
      <body>
        <xsl:for-each select="//dsml:class">
          <table>
            <tr><td colspan="4" class="title"><xsl:value-of select="dsml:name" /></td></tr>
            <tr>
              <td class="section">Attribute</td><td class="section">Syntax</td>
              <td class="section">Values</td><td class="section">Indexed</td>
            </tr>
            <xsl:for-each select="dsml:attribute">
              <xsl:variable name="type" select="key('attribute-type', substring-after(@ref, '#'))" />
              <tr>
                <td><xsl:value-of select="$type/dsml:name" /></td>
                <td>
                  <xsl:choose>
                    <xsl:when test="$type/dsml:syntax = '1.3.6.1.4.1.1466.115.121.1.15'">String</xsl:when>
                    <xsl:when test="$type/dsml:syntax = '1.3.6.1.4.1.1466.115.121.1.12'">Reference</xsl:when>
                    <xsl:when test="$type/dsml:syntax = '1.3.6.1.4.1.1466.115.121.1.5'">Binary</xsl:when>
                    <xsl:when test="$type/dsml:syntax = '1.3.6.1.4.1.1466.115.121.1.27'">Number</xsl:when>
                    <xsl:when test="$type/dsml:syntax = '1.3.6.1.4.1.1466.115.121.1.7'">Boolean</xsl:when>
                    <xsl:otherwise><xsl:value-of select="$type/dsml:syntax" /></xsl:otherwise>
                  </xsl:choose>
                </td>
                <td>
                  <xsl:choose>
                    <xsl:when test="$type/@single-value = 'true'">Single-valued</xsl:when>
                    <xsl:otherwise>Multi-valued</xsl:otherwise>
                  </xsl:choose>
                </td>
                <td>
                  <xsl:choose>
                    <xsl:when test="$type/@ms-dsml:indexed = 'true'">Yes</xsl:when>
                    <xsl:otherwise>No</xsl:otherwise>
                  </xsl:choose>
                </td>
              </tr>
            </xsl:for-each>
          </table>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
