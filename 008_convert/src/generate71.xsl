<?xml version="1.0" encoding="UTF-8"?>
<!-- Second pass of Convert OS MasterMap, for the host's version 7.1: the feature list of a first
     pass (annotate.xsl) as the host's XML drawing, with a layer per feature class and an object
     per feature, named by its identifier, holding its line or its polygon's rings as points.
     The DOCTYPE names the DTD given as the parameter docTypeSystem. generate80.xsl,
     generate90.xsl and generate100.xsl import this with their own version. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="xml" encoding="UTF-8" indent="yes"/>
  <xsl:param name="docTypeSystem"/>
  <xsl:variable name="version" select="'7.1'"/>
  <xsl:key name="class" match="feature" use="@class"/>

  <xsl:template match="/">
    <xsl:if test="$docTypeSystem != ''">
      <xsl:text disable-output-escaping="yes">&lt;!DOCTYPE drawing SYSTEM "</xsl:text>
      <xsl:value-of select="$docTypeSystem" disable-output-escaping="yes"/>
      <xsl:text disable-output-escaping="yes">"&gt;&#10;</xsl:text>
    </xsl:if>
    <drawing version="{$version}">
      <!-- The first feature of each class makes its layer -->
      <xsl:for-each select="features/feature[generate-id() = generate-id(key('class', @class)[1])]">
        <layer name="{@class}">
          <xsl:apply-templates select="key('class', @class)"/>
        </layer>
      </xsl:for-each>
    </drawing>
  </xsl:template>

  <xsl:template match="feature">
    <object name="{@id}">
      <xsl:apply-templates select="*"/>
    </object>
  </xsl:template>

  <xsl:template match="polygon">
    <polygon>
      <xsl:apply-templates select="ring"/>
    </polygon>
  </xsl:template>

  <xsl:template match="line | ring">
    <xsl:copy>
      <xsl:call-template name="points">
        <xsl:with-param name="list" select="concat(normalize-space(.), ' ')"/>
      </xsl:call-template>
    </xsl:copy>
  </xsl:template>

  <!-- "x,y x,y ..." (or x,y,z) as a point element each -->
  <xsl:template name="points">
    <xsl:param name="list"/>
    <xsl:if test="normalize-space($list) != ''">
      <xsl:variable name="point" select="concat(substring-before($list, ' '), ',')"/>
      <point x="{substring-before($point, ',')}" y="{substring-before(substring-after($point, ','), ',')}"/>
      <xsl:call-template name="points">
        <xsl:with-param name="list" select="substring-after($list, ' ')"/>
      </xsl:call-template>
    </xsl:if>
  </xsl:template>
</xsl:stylesheet>
