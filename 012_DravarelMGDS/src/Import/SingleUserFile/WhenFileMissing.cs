using System;
using System.Xml;

namespace Dravarel.MGDS.Import.SingleUserFile
{
    /// <summary>
    /// Behaviour where the Raster or Reference file cannot be found
    /// for some reason.
    /// </summary>
    [Serializable]
    [System.Xml.Serialization.XmlType(TypeName = "SingleUserFile.WhenFileMissing")]
    public enum WhenFileMissing
    {
        /// <summary>
        /// Halt is 0, so both missing-file settings default to halting.
        /// </summary>
        Halt, // Halt and Inform
        Substitute, // Continue with Substitutes
        Ignore // Continue anyway
    }
}
