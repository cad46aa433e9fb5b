<?xml version="1.0" encoding="UTF-8"?>
<!-- First pass of Convert OS MasterMap, Topological polygons: the topographic areas alone, each a
     polygon with its outer and inner rings (annotate.xsl does the work). -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="annotate.xsl"/>
  <xsl:variable name="classes" select="' TopographicArea '"/>
</xsl:stylesheet>
