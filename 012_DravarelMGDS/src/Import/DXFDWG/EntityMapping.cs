using System.Xml.Serialization;
using System.ComponentModel;

namespace Dravarel.MGDS.Import.DXFDWG
{
    /// <summary>
    /// Specifies the entities that a DXF or DWG file should be created from.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class EntityMapping
    {
        /// <summary>
        /// A protected constructor limits instances to concrete subclasses; the import side has
        /// only EntityMappingFile.
        /// </summary>
        protected EntityMapping()
        {
        }
    }

    /// <summary>
    /// If a DXF or DWG file is created from a file that has a entity mapping associated with it,
    /// then the entity mapping is applied to convert the entities into those of a DXF or DWG file.
    /// </summary>
    public class EntityMappingFile : EntityMapping
    {
        /// <summary>
        /// A null filename is not written to the XML and comes back as null.
        /// </summary>
        private string m_Filename;

        /// <summary>
        /// Name of the entity mapping file.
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
        public EntityMappingFile()
        {
        }
    }
}
