using System.Xml.Serialization;
using System.ComponentModel;


namespace Dravarel.MGDS.Export.DXFDWG
{
    /// <summary>
    /// Controls how the pen style mappings defined in MicroStation are used when 
    /// a view is exported to DXF or DWG.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class StyleMapping
    {
        /// <summary>
        /// The constructor is protected so that only the concrete mapping kinds can be created and
        /// listed as extra serializer types.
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
        /// A null filename is left out of the serialized XML and comes back as null after
        /// deserialization.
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
