using System;
using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Import.DXFDWG
{
    /// <summary>
    /// Class that holds parameters that control the import from DXF or DWG.
    /// <para>
    /// DXF and DWG files may contain information that cannot be represented in
    /// MicroStation.  For this reason, paper 360 conversion, cell libraries, pen translation
    /// tables and user defined scripts are not applicable to DXF and DWG formats
    /// when produced by MicroStation.  This imposes some limitations on the flexibility
    /// that Option class for DXF and DWG provides.
    /// </para>
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="DXFDWG.Options")]
   public abstract class Options : Dravarel.MGDS.ImportExport.Options
   {
       /// <summary>
       /// Fields with initializers default to those values both when newly constructed and when the
       /// element is absent from the XML; the rest default to false, null or enum value 0.
       /// </summary>
       private bool m_HandlesToAttributes;
       private bool m_IgnoreXrefs;
       private bool m_DimShowUnits;
       /// <summary>
       /// There is no initializer, so this defaults to Unspecified, the enum value 0.
       /// </summary>
       private Units m_Units;
       private StyleMapping m_StyleMapping;
       private EntityMapping m_EntityMapping;
       private string m_XrefFallbackSearchPath;
       private string m_PhotoLayerSuffix;
       /// <summary>
       /// Assemblies, dimension intelligent text and plot style files all default to true.
       /// </summary>
       private bool m_CreateAssemblies = true;
       private bool m_DimIntelligentText = true;
       private bool m_UsePlotStyleFiles = true;
       /// <summary>
       /// The facet count defaults to 32 and is stored without range checks, so zero or a negative
       /// value is accepted here.
       /// </summary>
       private int m_NumFacet = 32;
       /// <summary>
       /// Despite the XYZ wording in its comment, this is a single double applied as one value,
       /// with a default of 1.0.
       /// </summary>
       private double m_AxesScale = 1.0;
       /// <summary>
       /// The default chain is "DIM"; the property comment names "ISO" as the other choice.
       /// </summary>
       private string m_DimlstyleChain = "DIM";

       /// <summary>
       /// Each DXF or DWG entity has a handle embedded within it.
       /// Normally, this is lost upon importing into MicroStation.
       /// However, by setting this option to true, the handle is embedded
       /// as a standard text type internal attribute that is visible when
       /// the element is selected.  Attribute URLs are therefore recreated
       /// in MicroStation from the original data.
       /// </summary>
       public bool HandlesToAttributes { get { return m_HandlesToAttributes; } set { m_HandlesToAttributes = value; } }

       /// <summary>
       /// Controls whether a set of related elements, when imported from DXF or DWG,
       /// should be grouped within an assembly.  This effectively means that they will
       /// appear as a unit during selection.
       /// </summary>
       public bool CreateAssemblies { get { return m_CreateAssemblies; } set { m_CreateAssemblies = value; } }
       
       /// <summary>
       /// Controls whether XREFs should be ignored or converted as cells.
       /// </summary>
       public bool IgnoreXrefs { get { return m_IgnoreXrefs; } set { m_IgnoreXrefs = value; } }

       /// <summary>
       /// If true, DIM Shows units is enabled in the _USTN_DIMSTYLESTACK headervariable.
       /// </summary>
       public bool DimShowUnits { get { return m_DimShowUnits; } set { m_DimShowUnits = value; } }

       /// <summary>
       /// If true, DIM Intelligent Text is enabled in the _USTN_DIMSTYLESTACK headervariable.
       /// </summary>
       public bool DimIntelligentText { get { return m_DimIntelligentText; } set { m_DimIntelligentText = value; } }

       /// <summary>
       /// If true, structures the content of the created DGN file based on the content
       /// of .CTB and .STB files in the same folder as the created DGN, by applying
       /// export format mask settings.
       /// </summary>
       public bool UsePlotStyleFiles { get { return m_UsePlotStyleFiles; } set { m_UsePlotStyleFiles = value; } }

       /// <summary>
       /// Number of facets to set as the curved surface quality setting.
       /// </summary>
       public int NumFacet { get { return m_NumFacet; } set { m_NumFacet = value; } }

       /// <summary>
       /// Controls what MicroStation units are assigned to the DXF or DWG when it is
       /// imported using the external design file name.
       /// </summary>
       public Units Units { get { return m_Units; } set { m_Units = value; } }

       /// <summary>
       /// The figures drawn by AutoCAD may not be equal in size to those of MicroStation.  For example,
       /// the checkmark used in the MicroStation tutorial exercise is 2 inches long in MicroStation,
       /// but in AutoCAD, it is 4 inches long.  This typically is less about a difference in the way
       /// inches or metres are interpreted.  If you are using metres, the design cube specified in
       /// MicroStation should be made into the same values in AutoCAD.  This only seems to be necssary
       /// with inches - all other unit settings produce results consistent with MicroStation.
       /// Specify coordinate scalings for XYZ.  Normally this is (1, 1, 1).
       /// To correct a problem that only seems to be noticed with inches as the design unit,
       /// you should specify (2, 2, 1).
       /// </summary>
       public double AxesScale { get { return m_AxesScale; } set { m_AxesScale = value; } }

       /// <summary>
       /// Controls the chain of Dimstyles that gets applied to the created DGN file, using either "DIM"
       /// for ANSI and "ISO" for ISO.  Defaults to DIM.
       /// </summary>
       public string DimlstyleChain { get { return m_DimlstyleChain; } set { m_DimlstyleChain = value; } }

       /// <summary>
       /// Controls how the pen style mappings defined in MicroStation are used when 
       /// a view is exported to DXF or DWG.
       /// </summary>
       public StyleMapping StyleMapping { get { return m_StyleMapping; } set { m_StyleMapping = value; } }

       /// <summary>
       /// Controls how one or more entities should be translated into MicroStation
       /// entities..
       /// </summary>
       public EntityMapping EntityMapping { get { return m_EntityMapping; } set { m_EntityMapping = value; } }

       /// <summary>
       /// These are the import-side mapping types, which are distinct from the export-side classes
       /// of the same names; a new concrete mapping subclass must be added here.
       /// </summary>
       protected static Type[] ExtraTypesStatic { get { return new Type[] { typeof(EntityMappingFile), typeof(StyleMappingFile) }; } }
       /// <summary>
       /// Xml() and the DXF and DWG Create methods share this list, so writing and reading agree.
       /// </summary>
       protected override Type[] ExtraTypes { get { return ExtraTypesStatic; } }
    
       /// <summary>
       /// This Gets or Sets a semi-colon separated search path by which XREFs may be
       /// found if the first path where MicroStation tries to find them does not exist.
       /// The external design file's holder folder, and the XYZ sub-folders are searched
       /// first, after which the fallback path is searched.
       /// </summary>
       public string XrefFallbackSearchPath { get { return m_XrefFallbackSearchPath; } set { m_XrefFallbackSearchPath = value; } }
       
       /// <summary>
       /// Photos are usually put on a separate layer in the created DWG or DXF file.
       /// This Gets or Sets a string that is placed after the xref name when generating the name
       /// of the photo layer.  For example, if a level with the symbology Level 8/White is 
       /// found in an XREF called Photos.dgn, then it would be imported into a DXF or DWG on 
       /// color White, level Level 8, the external file name "Photos".
       /// If this value was set to the default of empty string (just pressing Enter in the Variables dialog)
       /// then all photo level names found in this format would be prefixed with "Photos_".
       /// </summary>
       public string PhotoLayerSuffix { get { return m_PhotoLayerSuffix; } set { m_PhotoLayerSuffix = value; } }
    
    }
}
