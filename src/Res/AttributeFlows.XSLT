<?xml version="1.0" encoding="utf-8"?>
<!-- The attribute flow page: from the document that the Attribute Flow menu item gathers, each
     metaverse object type with its attributes' import and export flows, one row a flow. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" indent="yes" />
  <xsl:key name="ma" match="ma" use="@guid" />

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
        <xsl:for-each select="mv-population/mv-object-types/flow-set">
          <table>
            <tr><td colspan="6" class="title"><xsl:value-of select="@mv-object-type" /></td></tr>
            <tr>
              <td class="section">Metaverse attribute</td><td class="section">Flow</td>
              <td class="section">Management agent</td><td class="section">Object type</td>
              <td class="section">Attribute</td><td class="section">Mapping</td>
            </tr>
            <xsl:for-each select="flows/import-flow | flows/export-flow">
              <tr>
                <td><xsl:value-of select="../@mv-attribute" /></td>
                <td><xsl:value-of select="substring-before(local-name(), '-')" /></td>
                <td><xsl:value-of select="key('ma', @src-ma)/@name" /></td>
                <td><xsl:value-of select="@cd-object-type" /></td>
                <td>
                  <!-- an export flow names its connector attribute; an import flow's are its sources -->
                  <xsl:for-each select="@cd-attribute | self::import-flow//src-attribute">
                    <xsl:if test="position() > 1">, </xsl:if>
                    <xsl:value-of select="." />
                  </xsl:for-each>
                </td>
                <td><xsl:value-of select="local-name(*[1])" /></td>
              </tr>
            </xsl:for-each>
          </table>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
