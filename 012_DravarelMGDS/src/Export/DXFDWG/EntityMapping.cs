using System.Xml.Serialization;
using System.ComponentModel;

namespace Dravarel.MGDS.Export.DXFDWG
{
    /// <summary>
    /// Specifies the entities that a DXF or DWG file should be created from.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class EntityMapping
    {
        /// <summary>
        /// The base is abstract, so an EntityMapping property holds either null or one of the
        /// concrete kinds below, each of which must be registered as an extra serializer type.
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
        /// A null filename is not written to the XML and stays null on reading.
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

    /// <summary>
    /// If no entity mapping is specified when a DXF or DWG file is created, then
    /// any components that are marked as exportable are exploded into roughly the component parts
    /// that made them up.  For example, text will be translated into lines.
    /// To allow a minimum amount of control over the process, you can restrict
    /// exploding via the OCD wild card.
    /// </summary>
    public class EntityMappingExplode : EntityMapping
    {
        /// <summary>
        /// The default pattern "**" is the starting value for a new object and for XML in which the
        /// element is absent.
        /// </summary>
        private string m_ExplodeOCDWild = "**";

        /// <summary>
        /// Only elements whose OCD matches this wild card expression will be exploded.
        /// </summary>
        public string ExplodeOCDWild
        {
            get
            {
                return m_ExplodeOCDWild;
            }

            set
            {
                // No pattern check is made here; the value is stored exactly as given, including
                // null or empty.
                m_ExplodeOCDWild = value;
            }
        }

        /// <summary>
        /// Constructs the object.
        /// </summary>
        public EntityMappingExplode()
        {
        }
    }
}
