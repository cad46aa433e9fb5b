using System.Xml.Serialization;
using System.ComponentModel;

namespace Dravarel.MGDS.Export.DXFDWG
{
    /// <summary>
    /// Controls how the cell and text styles defined in MicroStation are written out when 
    /// a view is exported to DXF or DWG.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public abstract class Chartypes
    {
        /// <summary>
        /// A protected constructor restricts instances to concrete subclasses such as
        /// ChartypesFile.
        /// </summary>
        protected Chartypes()
        {
        }
    }

    /// <summary>
    /// The cell and text styles defined in MicroStation are written out when
    /// a view is exported to DXF or DWG.
    /// </summary>
    public class ChartypesFile : Chartypes
    {
        /// <summary>
        /// A null filename is not written to the XML and comes back as null.
        /// </summary>
        private string m_Filename;

        /// <summary>
        /// The filename of the cell and text style definition file.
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
        public ChartypesFile() 
        {
        }
    }
}
