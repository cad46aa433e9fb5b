using System;
using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Import.SingleUserFile
{
    /// <summary>
    /// Class that holds parameters that control the import from MAN or XML.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="SingleUserFile.Options")]
   public abstract class Options : Dravarel.MGDS.ImportExport.Options
   {
       /// <summary>
       /// There are no initializers, so both behaviours default to Halt, the enum value 0, and both
       /// paths to null.
       /// </summary>
       private WhenFileMissing m_WhenReferenceFileMissing;
       private WhenFileMissing m_WhenRasterFileMissing;
       private string m_ReferenceFileFallbackPath;
       private string m_RasterFileFallbackPath;

       /// <summary>
       /// Specifies what MicroStation should do when an XREF file cannot be found in its
       /// normal place.
       /// </summary>
       public WhenFileMissing WhenReferenceFileMissing { get { return m_WhenReferenceFileMissing; } set { m_WhenReferenceFileMissing = value; } }

       /// <summary>
       /// Specifies what MicroStation should do when a photo file cannot be found in its
       /// normal place.
       /// If you are missing 30 m satellite imagery and wish to use 2 m imagery instead, you can specify
       /// this value as Substitute and set RasterFileFallbackPath to the folder where the 2 m imagery is.
       /// </summary>
       public WhenFileMissing WhenRasterFileMissing { get { return m_WhenRasterFileMissing; } set { m_WhenRasterFileMissing = value; } }

       /// <summary>
       /// Allows you to specify a fallback search path for XREF files.  MicroStation first checks
       /// the folder that the external design file is in, then its X, Y, Z sub-folders, and then
       /// sees if the XREF is on the path specified here.
       /// </summary>
       public string ReferenceFileFallbackPath { get { return m_ReferenceFileFallbackPath; } set { m_ReferenceFileFallbackPath = value; } }

       /// <summary>
       /// Allows you to specify a fallback search path for photo files.  MicroStation first tries
       /// to find photo files using the name specified in the DXF or DWG file, then checks
       /// the folder that the external design file is in, then its X, Y, Z sub-folders, and then
       /// sees if the photo is on the path specified here.
       /// </summary>
       public string RasterFileFallbackPath { get { return m_RasterFileFallbackPath; } set { m_RasterFileFallbackPath = value; } }

       /// <summary>
       /// A new empty array is returned on each call; only enum and string members exist here.
       /// </summary>
       protected static Type[] ExtraTypesStatic { get { return new Type[] { }; } }
       protected override Type[] ExtraTypes { get { return ExtraTypesStatic; } }
   }
}
