using System;
using System.Xml;
namespace Dravarel.MGDS.Import.DXFDWG
{
    /// <summary>
    /// Number of units in a metre or inch.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "DXFDWG.Units")]
    public enum Units
    {
        /// <summary>
        /// Unspecified is 0 and is the default for the Units property.
        /// </summary>
        Unspecified, // Unspecified
        Millimeters // If more exotic units are needed, you can always use Scale in the Microstation Preferences dialog...
    }
}
