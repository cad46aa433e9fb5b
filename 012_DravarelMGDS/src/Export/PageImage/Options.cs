using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Export.PageImage
{
    /// <summary>
    /// Class that holds parameters that control the export of a view to a page image.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="PageImage.Options")]
    public abstract class Options : Dravarel.MGDS.Export.PageImageBase.Options
    {
        /// <summary>
        /// This defaults to false, meaning the original photo resolution is kept.
        /// </summary>
        private bool m_DownsampleImages;
        private LinestyleFidelity m_LinestyleFidelity = LinestyleFidelity.Appearance;
        /// <summary>
        /// FromView, the value 0, is the default; the output mode is then taken from the view being
        /// processed.
        /// </summary>
        private ColourMode m_ColourMode = ColourMode.FromView;

        /// <summary>
        /// Control whether AutoCAD should downsample or attempt to retain the original
        /// scan resolution of the photos it contains (default - set this value to false)
        /// </summary>
        public bool DownsampleImages { get { return m_DownsampleImages; } set { m_DownsampleImages = value; } }

        /// <summary>
        /// Setting this to Geometry causes line styles to be set to Simplex SHP in order to preserve
        /// geometry.  Setting it to Appearance leaves line styles as they are found in the DGN file.
        /// </summary>
        public LinestyleFidelity LinestyleFidelity { get { return m_LinestyleFidelity; } set { m_LinestyleFidelity = value; } }

        /// <summary>
        /// Controls the colour (or monochromatic) mode of the created image.  By default this uses the
        /// view attribute in the view that is being processed to determine whether the output is
        /// coloured.
        /// </summary>
        public ColourMode ColourMode { get { return m_ColourMode; } set { m_ColourMode = value; } }
    }
}
