<?xml version="1.0" encoding="UTF-8"?>
<!-- First pass of Convert OS MasterMap, Integrated Transport Network: the road and ferry links,
     each a line (annotate.xsl does the work); the nodes, which are points, are left out. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="annotate.xsl"/>
  <xsl:variable name="classes" select="' RoadLink FerryLink '"/>
</xsl:stylesheet>
