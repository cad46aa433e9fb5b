using System;
using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Export.DXFDWG
{
    /// <summary>
    /// Class that holds parameters that control the export of a view to DXF or DWG.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="DXFDWG.Options")]
   public abstract class Options : Dravarel.MGDS.ImportExport.Options
   {
       /// <summary>
       /// Field initializers are the defaults for a new object and also for any element missing
       /// from XML being deserialized, since XmlSerializer only overwrites members that are
       /// present.
       /// </summary>
       private Format m_Format = Format.Release_2004; // Default to 2004.
       private bool m_ForcePhotosToXrefs;
       private bool m_BindXrefs;
       private bool m_UseRGB;
       /// <summary>
       /// This defaults to true; XML that leaves the element out therefore yields true, not false.
       /// </summary>
       private bool m_ExportInvisiblePhases = true;
       /// <summary>
       /// This defaults to true, in the same way as ExportInvisiblePhases.
       /// </summary>
       private bool m_WriteDimensions = true;
       /// <summary>
       /// The five abstract-typed members below can be null, which is then left out of the XML; a
       /// non-null value must be one of the subclasses listed in ExtraTypesStatic.
       /// </summary>
       private StyleMapping m_StyleMapping;
       private EntityMapping m_EntityMapping;
       private HeaderVariables m_HeaderVariables;
       private Linetypes m_Linetypes;
       private Chartypes m_Chartypes;
       private string m_ViewportLayer;
       private WhenXrefFileExists m_WhenXrefFileExists = WhenXrefFileExists.Use;
       private WhichView m_WhichView = WhichView.Current;
       /// <summary>
       /// There is no initializer, so this takes the value 0, which is PaperSpaceUnits.Auto.
       /// </summary>
       private PaperSpaceUnits m_PaperSpaceUnits;
       private InsertionUnits m_InsertionUnits = InsertionUnits.Millimetres;
       private RasterPaths m_RasterPaths = RasterPaths.Absolute;
       /// <summary>
       /// The scale is a plain multiplier stored without checks, so zero or a negative value is
       /// accepted here.
       /// </summary>
       private double m_ModelSpaceScale = 1.0;
       private string m_Codepage;
       private string m_FontFolder;
       private string m_DefBigFont;
       private string m_DefNormalFont;
       /// <summary>
       /// The undershoot default is 1.0 and the overshoot default is 2.0, both in paperspace mm
       /// according to the property comments.
       /// </summary>
       private double m_DimUnderShoot = 1.0;
       private double m_DimOverShoot = 2.0;

       /// <summary>
       /// The DXF or DWG version number to output.  Defaults to Release 2004.
       /// </summary>
       public Format Format { get { return m_Format; } set { m_Format = value; } }

       /// <summary>
       /// Forces a photo, which is usually output into the DXF or DWG file as part of the view,
       /// to be written out as an external XREF instead.
       /// Normally, only a photo on the first view of a 3D model as seen in MicroStation will be exported
       /// because photos usually represent sheet (ie: borders, labels, other annotations).
       /// To photos on other views or 2D models, the Raster elements must be put on level 1
       /// with a line width of -1.
       /// </summary>
       public bool ForcePhotosToXrefs { get { return m_ForcePhotosToXrefs; } set { m_ForcePhotosToXrefs = value; } }

       /// <summary>
       /// Any XREFs that appear as a result of photos being forced to XREFs with the
       /// ForcePhotosToXrefs property, or XREFs being retained due to the WhenXrefFileExists property,
       /// are bound into the DXF or DWG file, rather than retained as XREFs.
       /// </summary>
       public bool BindXrefs { get { return m_BindXrefs; } set { m_BindXrefs = value; } }

       /// <summary>
       /// Normally, MicroStation colours are translated to AutoCAD colours using a fixed
       /// palette.  Setting UseRGB to true causes the MicroStation RGB value to be used instead.
	   /// Note: Setting this to true, in older versions of AutoCAD, will cause the colours to be wrong for non-
	   /// true colour adapters.
       /// </summary>
       public bool UseRGB { get { return m_UseRGB; } set { m_UseRGB = value; } }

       /// <summary>
       /// MicroStation LineStyles, Cells and TextStyles can be made up of multiple
       /// phases.  When exporting a view to DXF or DWG, normally only the last phase is exported
       /// on the assumption that the last phase more accurately represents the preferred
       /// appearance.  Setting ExportInvisiblePhases to true will export all phases, including
       /// those that are not usually visible during rendering.
       /// </summary>
       public bool ExportInvisiblePhases { get { return m_ExportInvisiblePhases; } set { m_ExportInvisiblePhases = value; } }

       /// <summary>
       /// Controls whether dimension lay-outs should be translated
       /// into DXF Dimension entities.
       /// </summary>
       public bool WriteDimensions { get { return m_WriteDimensions; } set { m_WriteDimensions = value; } }

       /// <summary>
       /// Controls how the pen style mappings defined in MicroStation are used when 
       /// a view is exported to DXF or DWG.
       /// </summary>
       public StyleMapping StyleMapping { get { return m_StyleMapping; } set { m_StyleMapping = value; } }

       /// <summary>
       /// Controls how one or more entities should be translated into DXF or
       /// DWG entities..
       /// </summary>
       public EntityMapping EntityMapping { get { return m_EntityMapping; } set { m_EntityMapping = value; } }

       /// <summary>
       /// Header variables to be written into the DXF or DWG file.
       /// </summary>
       public HeaderVariables HeaderVariables { get { return m_HeaderVariables; } set { m_HeaderVariables = value; } }

       /// <summary>
       /// Controls how the linetypes defined in MicroStation are written out when 
       /// a view is exported to DXF or DWG.
       /// </summary>
       public Linetypes Linetypes { get { return m_Linetypes; } set { m_Linetypes = value; } }

       /// <summary>
       /// Controls how the cell and text styles defined in MicroStation are written out when 
       /// a view is exported to DXF or DWG.
       /// </summary>
       public Chartypes Chartypes { get { return m_Chartypes; } set { m_Chartypes = value; } }

       /// <summary>
       /// Name of a layer in the DXF or DWG file to create Vieport entities in.
       /// A Vieport entity is used to create the viewport in AutoCAD,
       /// so you can specify the region of the external design file's model to include in your file.
       /// Viewport entities are written only if this value is set and the file is being written
       /// from MicroStation.
       /// </summary>
       public string ViewportLayer { get { return m_ViewportLayer; } set { m_ViewportLayer = value; } }

       /// <summary>
       /// Controls whether and XREF file is treated as an XREF or as a regular view.
       /// </summary>
       public WhenXrefFileExists WhenXrefFileExists { get { return m_WhenXrefFileExists; } set { m_WhenXrefFileExists = value; } }

       /// <summary>
       /// If the file being exported is a DGN file, controls which 2D/3D model view to
       /// use as the current view.
       /// </summary>
       public WhichView WhichView { get { return m_WhichView; } set { m_WhichView = value; } }

       /// <summary>
       /// Controls how the _USTN_PAPERUNITS header variable is written into the
       /// DXF or DWG output.
       /// </summary>
       public PaperSpaceUnits PaperSpaceUnits { get { return m_PaperSpaceUnits; } set { m_PaperSpaceUnits = value; } }

       /// <summary>
       /// Controls what units the DXF or DWG file is written out in and, incidentally,
       /// how the ModelSpaceScale property is interpreted because it is a bit nonsensical
       /// to specify a scale of metres when images are to be inserted in millimetres, for example.
       /// </summary>
       public InsertionUnits InsertionUnits { get { return m_InsertionUnits; } set { m_InsertionUnits = value; } }

       /// <summary>
       /// Controls whether Raster elements are written into the DXF or DWG file
       /// with an explicit reference to the path to where the files reside, or are
       /// relative to the pathname of the DXF or DWG file being created.
       /// </summary>
       public RasterPaths RasterPaths { get { return m_RasterPaths; } set { m_RasterPaths = value; } }

       /// <summary>
       /// Every DXF and DWG file has a property value called $MODELSPACESCALE.
       /// The purpose of this property is to relate the scale implied by positions and sizes
       /// in Model Space and displayed view sizes in MicroStation to sizes used in Model Space
       /// in the DXF or DWG.  In other words, if you specify a value of 100, objects in your
       /// external design file that are drawn at a scale of 1:1 millimetre in MicroStation
       /// to start with, will actually be drawn in Model Space at a scale of 1:100, giving
       /// a scale of 1:10,000 as you zoom into 1:1 in MicroStation.
       /// Think of it as "the number of real millimetres (or inches) that things should be scaled down by, in DXF or DWG Model Space,
       /// when being displayed at a 1:1 scale, in the main MicroStation view".
       /// </summary>
       public double ModelSpaceScale { get { return m_ModelSpaceScale; } set { m_ModelSpaceScale = value; } }
       
       /// <summary>
       /// Indicates the "Code page" to use when converting fonts - should not be relied upon to work.
       /// </summary>
       public string Codepage { get { return m_Codepage; } set { m_Codepage = value; } }
       
       /// <summary>
       /// Specify a folder to copy fonts into, which may be referenced in the DXF/DWG file by their original names.
       /// </summary>
       public string FontFolder { get { return m_FontFolder; } set { m_FontFolder = value; } }
       
       /// <summary>
       /// If Vancouver rendering is in operation, all big fonts are mapped to use this font instead
       /// of whatever it happens to be in MicroStation.
       /// </summary>
       public string DefBigFont { get { return m_DefBigFont; } set { m_DefBigFont = value; } }
       
       /// <summary>
       /// If Vancouver rendering is in operation, all normal/TrueType fonts are mapped to use this font instead
       /// of whatever it happens to be in MicroStation.
       /// </summary>
       public string DefNormalFont { get { return m_DefNormalFont; } set { m_DefNormalFont = value; } }
       
       /// <summary>
       /// Used to undershoot dimension lines by this much (in paperspace mm) within AutoCAD.
       /// </summary>
       public double DimUnderShoot { get { return m_DimUnderShoot; } set { m_DimUnderShoot = value; } }

       /// <summary>
       /// Used to overshoot dimension lines by this much (in paperspace mm) within AutoCAD.
       /// </summary>
       public double DimOverShoot { get { return m_DimOverShoot; } set { m_DimOverShoot = value; } }

       /// <summary>
       /// A new array is returned on each call, so callers cannot alter the shared list. A new
       /// concrete subclass of any of the five mapping bases must be added here, or serializing or
       /// reading an object that holds it fails.
       /// </summary>
       protected static Type[] ExtraTypesStatic { get { return new Type[] { typeof(EntityMappingExplode), typeof(ChartypesFile), typeof(LinetypesFile), typeof(HeaderVariablesFile), typeof(EntityMappingFile), typeof(StyleMappingFile) }; } }
       /// <summary>
       /// Xml() uses this override and Create uses the static form, so both directions see the same
       /// type list.
       /// </summary>
       protected override Type[] ExtraTypes { get { return ExtraTypesStatic; } }
   }
}
