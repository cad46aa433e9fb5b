<?xml version="1.0" encoding="UTF-8"?>
<!-- Second pass of Convert OS MasterMap, for the host's version 10.0 (generate71.xsl does the work). -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:import href="generate71.xsl"/>
  <xsl:variable name="version" select="'10.0'"/>
</xsl:stylesheet>
