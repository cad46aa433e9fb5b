using System;
using System.Xml;

namespace Dravarel.MGDS.Export.DXFDWG
{
   /// <summary>
   /// How to display a different view of a DGN file that contains 2D and 3D models.
   /// </summary>
   [Serializable]
   [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.WhichView")]
   public enum WhichView
   {
       /// <summary>
       /// Values are explicit, and the XML writes the names, so renaming a member breaks stored XML
       /// while renumbering changes only the integer values. Current is 0 and is the default.
       /// </summary>
       Current = 0,
       FirstDGN = 1,
       FirstXref = 2,
       /// <summary>
       /// From this value onward, the option falls back to the current view when the requested one
       /// is not found, according to the names.
       /// </summary>
       FirstOrCurrent = 3,
       SecondOrCurrent = 4,
       ThirdOrCurrent = 5,
       FourthOrCurrent = 6,
       FifthOrCurrent = 7,
       SixthOrCurrent = 8,
       SeventhOrCurrent = 9,
       EighthOrCurrent = 10
   };

    /// <summary>
    /// Controls how the _USTN_PAPERUNITS header variable is written into the
    /// DXF or DWG output.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.PaperSpaceUnits")]
    public enum PaperSpaceUnits
    {
        /// <summary>
        /// Auto is 0, so a PaperSpaceUnits field that is never set reads as Auto.
        /// </summary>
        Auto = 0, 
        Drawing = 1, 
        Printer = 2 
    }

    /// <summary>
    /// Controls whether views in external design files called Xrefs are used or ignored.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.WhenXrefFileExists")]
    public enum WhenXrefFileExists
    {
        /// <summary>
        /// Values are implicit, starting at 0 with Use, which is also the property default.
        /// </summary>
        Use, // Use
        Bind, // Bind
        Ignore // Ignore
    };

    /// <summary>
    /// Controls what units the DXF or DWG file is written out in and, incidentally,
    /// how the ModelSpaceScale property is interpreted because it is a bit nonsensical
    /// to specify a scale of metres when images are to be inserted in millimetres, for example.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.InsertionUnits")]
    public enum InsertionUnits
    {
        /// <summary>
        /// Millimetres is 0 and the default. Metres still works at a 1:1 millimetre scale and is
        /// only presented as metres.
        /// </summary>
        Millimetres, // 1:1 millimetre
        Inches, // 1:1 inch
        Metres // 1:1 millimetre, presented as a metre
    }

    /// <summary>
    /// Controls whether Raster elements are written into the DXF or DWG file
    /// with an explicit reference to the path to where the files reside, or are
    /// relative to the pathname of the DXF or DWG file being created.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.RasterPaths")]
    public enum RasterPaths
    {
        /// <summary>
        /// Absolute is 0 and is the property default.
        /// </summary>
        Absolute, // Absolute file paths
        Relative // Relative file paths
    }

   /// <summary>
   /// Controls the version number written into a DXF or DWG document.
   /// Selecting a version that AutoCAD does not support will cause AutoCAD to refuse to read the file.
   /// </summary>
   [Serializable]
   [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.Format")]
   public enum Format
   {
       /// <summary>
       /// Auto_Detect is fixed at 0 and the releases follow in order from 1, so inserting a member
       /// would shift every later integer value.
       /// </summary>
       Auto_Detect = 0,
       Release_11, // AutoCAD release 11
       Release_12, // AutoCAD release 12
       Release_13, // AutoCAD release 13
       Release_14, // AutoCAD release 14
       Release_2000, // AutoCAD release 15.0
       Release_2004, // AutoCAD release 16.0
       Release_2007, // AutoCAD release 17.0
       Release_2010, // AutoCAD release 18.0
       Release_2013 // AutoCAD release 19.0
   };
}
