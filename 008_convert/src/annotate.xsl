<?xml version="1.0" encoding="UTF-8"?>
<!-- First pass of Convert OS MasterMap, Standard conversion: the topographic areas and lines of an
     OS MasterMap GML file, each with its identifier (fid) and geometry, as a plain feature list
     that a second pass (generate*.xsl) turns into the host's XML. topo-annotate.xsl and
     itn-annotate.xsl import this and keep other classes. Elements are matched by their local
     names, whatever namespaces the file gives them.
     Output: <features><feature class="TopographicArea" id="...">
               <polygon><ring>x,y x,y ...</ring>...</polygon> or <line>x,y x,y ...</line>
             </feature>...</features> -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="xml" encoding="UTF-8" indent="yes"/>

  <!-- The feature classes this conversion keeps, each between spaces -->
  <xsl:variable name="classes" select="' TopographicArea TopographicLine '"/>

  <xsl:template match="/">
    <features>
      <xsl:apply-templates select="//*[@fid][contains($classes, concat(' ', local-name(), ' '))]"/>
    </features>
  </xsl:template>

  <xsl:template match="*[@fid]">
    <feature class="{local-name()}" id="{@fid}">
      <xsl:apply-templates select=".//*[local-name() = 'Polygon' or local-name() = 'LineString']"/>
    </feature>
  </xsl:template>

  <xsl:template match="*[local-name() = 'Polygon']">
    <polygon>
      <xsl:for-each select=".//*[local-name() = 'LinearRing']">
        <ring><xsl:value-of select="normalize-space(*[local-name() = 'coordinates'])"/></ring>
      </xsl:for-each>
    </polygon>
  </xsl:template>

  <xsl:template match="*[local-name() = 'LineString']">
    <line><xsl:value-of select="normalize-space(*[local-name() = 'coordinates'])"/></line>
  </xsl:template>
</xsl:stylesheet>
