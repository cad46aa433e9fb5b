using System;
using System.Xml;
namespace Dravarel.MGDS.Export.PageImage
{
    /// <summary>
    /// Line type fidelity measure.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "PageImage.LinestyleFidelity")]
    public enum LinestyleFidelity
    { Appearance, Geometry }

    /// <summary>
    /// Colour Mode.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "PageImage.ColourMode")]
    public enum ColourMode
    { FromView = 0, Coloured = 1, Monochrome = 2 }
}
