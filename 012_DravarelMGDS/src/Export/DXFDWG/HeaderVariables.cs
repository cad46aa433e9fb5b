using System.Xml.Serialization;
using System.ComponentModel;

namespace Dravarel.MGDS.Export.DXFDWG
{
    /// <summary>
    /// Controls how the header variables defined in MicroStation are written out when 
    /// a view is exported to DXF or DWG.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class HeaderVariables
    {
        /// <summary>
        /// A protected constructor restricts instances to concrete subclasses such as
        /// HeaderVariablesFile.
        /// </summary>
        protected HeaderVariables()
        {
        }
    }

    /// <summary>
    /// The header variables defined in MicroStation are written out when
    /// a view is exported to DXF or DWG.
    /// </summary>
    public class HeaderVariablesFile : HeaderVariables
    {
        /// <summary>
        /// A null filename is not written to the XML and comes back as null.
        /// </summary>
        private string m_Filename;

        /// <summary>
        /// The filename of the header variable specification file.
        /// </summary>
        public string Filename
        {
            get
            {
                return m_Filename;
            }

            set
            {
                m_Filename = value;
            }
        }

        /// <summary>
        /// Constructs the object.
        /// </summary>
        public HeaderVariablesFile() 
        {
        }
    }
}
