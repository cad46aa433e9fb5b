using System.Xml.Serialization;
using System.ComponentModel;


namespace Dravarel.MGDS.Import.DXFDWG
{
    /// <summary>
    /// Controls how the pen style mappings defined in MicroStation are used when 
    /// a view is exported to DXF or DWG.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class StyleMapping
    {
        /// <summary>
        /// A protected constructor limits instances to concrete subclasses, which must be
        /// registered as extra serializer types.
        /// </summary>
        protected StyleMapping()
        {
        }
    }

    /// <summary>
    /// The pen style mappings defined in MicroStation are used when
    /// a view is exported to DXF or DWG.
    /// </summary>
    public class StyleMappingFile : StyleMapping
    {
        /// <summary>
        /// A null filename is not written to the XML and comes back as null.
        /// </summary>
        private string m_Filename;

        /// <summary>
        /// The filename of the pen style mapping.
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
        public StyleMappingFile() 
        {
        }
    }
}
