using System;
using System.Xml;
namespace Dravarel.MGDS.Export.PDF
{
    /// <summary>
    /// PDF Format
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "PDF.Format")]
    public enum Format
    { PDF_1_5 = 5, PDF_1_6 = 6 }

    /// <summary>
    /// Layer Creation
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "PDF.LayerCreation")]
    public enum LayerCreation
    { All = 0, RasterLevelsOnly = 1, None = 2 }
}
