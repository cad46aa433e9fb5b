using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Export.ImageFileEx
{
    /// <summary>
    /// Class that holds parameters that control the export of a view to image formats.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="ImageFileEx.Options")]
   public abstract class Options : Dravarel.MGDS.Export.PageImageBase.Options
   {
       /// <summary>
       /// There is no initializer, so this defaults to Rgb, the enum value 0.
       /// </summary>
       private ColourMapping m_ColourMapping;

       public ColourMapping ColourMapping { get { return m_ColourMapping; } set { m_ColourMapping = value; } }
   }
}
