using System;
using System.Xml;
namespace Dravarel.MGDS.Export.ImageFileEx
{
    /// <summary>
    /// Colour Mapping option.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "ImageFileEx.ColourMapping")]
    public enum ColourMapping
    { Rgb, Adc }
}
