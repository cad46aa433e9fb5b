<?xml version="1.0" encoding="UTF-8"?>
<!-- A small OS MasterMap style GML file made for Convert OS MasterMap (008_convert): a
     topographic area with a hole, a topographic line, a road link and a road node. -->
<osgb:FeatureCollection xmlns:osgb="urn:sample:osgb" xmlns:gml="urn:sample:gml" fid="sample">
  <osgb:topographicMember>
    <osgb:TopographicArea fid="osgb1000000000001">
      <osgb:featureCode>10021</osgb:featureCode>
      <osgb:polygon>
        <gml:Polygon>
          <gml:outerBoundaryIs><gml:LinearRing><gml:coordinates>1000.0,2000.0 1010.0,2000.0 1010.0,2008.0 1000.0,2008.0 1000.0,2000.0</gml:coordinates></gml:LinearRing></gml:outerBoundaryIs>
          <gml:innerBoundaryIs><gml:LinearRing><gml:coordinates>1002.0,2002.0 1004.0,2002.0 1004.0,2004.0 1002.0,2002.0</gml:coordinates></gml:LinearRing></gml:innerBoundaryIs>
        </gml:Polygon>
      </osgb:polygon>
    </osgb:TopographicArea>
  </osgb:topographicMember>
  <osgb:topographicMember>
    <osgb:TopographicLine fid="osgb1000000000002">
      <osgb:featureCode>10019</osgb:featureCode>
      <osgb:polyline>
        <gml:LineString><gml:coordinates>990.0,1995.0 1020.0,1995.0</gml:coordinates></gml:LineString>
      </osgb:polyline>
    </osgb:TopographicLine>
  </osgb:topographicMember>
  <osgb:networkMember>
    <osgb:RoadLink fid="osgb4000000000003">
      <osgb:descriptiveTerm>Local Street</osgb:descriptiveTerm>
      <osgb:polyline>
        <gml:LineString><gml:coordinates>990.0,1990.0 1005.0,1991.5 1020.0,1990.0</gml:coordinates></gml:LineString>
      </osgb:polyline>
    </osgb:RoadLink>
  </osgb:networkMember>
  <osgb:networkMember>
    <osgb:RoadNode fid="osgb4000000000004">
      <osgb:point><gml:Point><gml:coordinates>990.0,1990.0</gml:coordinates></gml:Point></osgb:point>
    </osgb:RoadNode>
  </osgb:networkMember>
</osgb:FeatureCollection>
