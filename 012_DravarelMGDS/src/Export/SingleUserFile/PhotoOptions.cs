using System;
using System.Xml;

namespace Dravarel.MGDS.Export.SingleUserFile
{
    /// <summary>
    /// Photo options - import or ignore, or..
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "SingleUserFile.PhotoOptions")]
    public enum PhotoOptions
    {
        /// <summary>
        /// Copied is 0, so an unset PhotoOptions field means import.
        /// </summary>
        Copied, // Import
        Ignored // Ignore
    }
}
