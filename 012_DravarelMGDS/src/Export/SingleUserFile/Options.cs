using System;
using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Export.SingleUserFile
{
    /// <summary>
    /// Class that holds parameters that control the export of a view to MAN or XML.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="SingleUserFile.Options")]
   public abstract class Options : Dravarel.MGDS.ImportExport.Options
   {
       /// <summary>
       /// Internal photos default to Copied. External photos have no initializer and so take the
       /// value 0, which is also Copied.
       /// </summary>
       private PhotoOptions m_InternalPhotos = PhotoOptions.Copied;
       private PhotoOptions m_ExternalPhotos;
       
       /// <summary>
       /// Controls how photos on level 1 or default level are written out.  Typically,
       /// they are part of a sheet and assembly-converted with the rest of the sheet,
       /// but they can also be written out as photos.
       /// </summary>
       public PhotoOptions InternalPhotos { get { return m_InternalPhotos; } set { m_InternalPhotos = value; } }

       /// <summary>
       /// Controls how photos with a line width of -1 are output.  Typically, these are
       /// treated as electronic overlays that are independent
       /// of the design and so are output as photos.  Optionally, you can choose to ignore
       /// them in the output.
       /// </summary>
       public PhotoOptions ExternalPhotos { get { return m_ExternalPhotos; } set { m_ExternalPhotos = value; } }

       /// <summary>
       /// A new empty array is returned on each call; MAN and XML options hold only enum members.
       /// </summary>
       protected static Type[] ExtraTypesStatic { get { return new Type[] { }; } }
       protected override Type[] ExtraTypes { get { return ExtraTypesStatic; } }
   }
}
