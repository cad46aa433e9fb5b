using System;
using System.Xml;
using Dravarel.MGDS.ImportExport;
namespace Dravarel.MGDS.Export.PageImageBase
{
    /// <summary>
    /// Class that holds parameters that control the export of a view to a page image.
    /// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="PageImageBase.Options")]
    public abstract class Options : Dravarel.MGDS.ImportExport.Options
    {
        /// <summary>
        /// Both paper size objects are created up front, so a new options object never holds null
        /// for them, though a setter or XML can still replace them.
        /// </summary>
        private TwoDThreeDPaperSize m_TwoDThreeDPaperSize = new TwoDThreeDPaperSize();
        private PrintLayoutPaperSize m_PrintLayoutPaperSize = new PrintLayoutPaperSize();
        /// <summary>
        /// The default resolution is 600 dots per inch.
        /// </summary>
        private double m_ResolutionDPI = 600.0;
        /// <summary>
        /// The default minimum line thickness is 0.18 mm, so thinner lines are widened unless this
        /// is set to 0.0.
        /// </summary>
        private double m_LineThickness = 0.18;
        private bool m_ExportScreenOnlyPhases;

        /// <summary>
        /// Allows 2D/3D paper size to be specified.
        /// </summary>
        public TwoDThreeDPaperSize TwoDThreeDPaperSize { get { return m_TwoDThreeDPaperSize; } set { m_TwoDThreeDPaperSize = value; } }

        /// <summary>
        /// Allows Print Layout paper size to be specified.
        /// </summary>
        public PrintLayoutPaperSize PrintLayoutPaperSize { get { return m_PrintLayoutPaperSize; } set { m_PrintLayoutPaperSize = value; } }

        /// <summary>
        /// Resolution of the created image.  Default 600 dots per inch physical.
        /// This is converted to dots per AutoDATWG internal unit, which AutoDATWG
        /// can convert to the world coordinates specified in the DGN file.
        /// When converting printed styles (i.e. MicroStation colour tables), 
        /// the current DGN file is scanned for a file of the appropriate type and,
        /// where DGN element's printed style does not appear to be used, a standard
        /// default printed style is used.
        /// </summary>
        public double ResolutionDPI { get { return m_ResolutionDPI; } set { m_ResolutionDPI = value; } }

        /// <summary>
        /// When true, only phases marked as visible on screen in MicroStation
        /// will be visible when the image is printed using AutoDATWG.EXE
        /// (which is the usual and recommended way to render images using
        /// MGDS).
        /// </summary>
        public bool ExportScreenOnlyPhases { get { return m_ExportScreenOnlyPhases; } set { m_ExportScreenOnlyPhases = value; } }

        /// <summary>
        /// Widens all elements to at least a certain thickness in millimetres.
        /// If an element is originally drawn with a line thickness &lt; this value then the line will be 
		/// thickened to at least this many millimetres.
		/// Set to 0.0 to remove this behaviour.
        /// </summary>
        public double LineThickness { get { return m_LineThickness; } set { m_LineThickness = value; } }

        /// <summary>
        /// A new empty array is returned on each call; the page image families have no
        /// abstract-typed members that need extra serializer types.
        /// </summary>
        protected static Type[] ExtraTypesStatic { get { return new Type[] { }; } }
        /// <summary>
        /// Xml() uses this override; the concrete Create methods pass the static form.
        /// </summary>
        protected override Type[] ExtraTypes { get { return ExtraTypesStatic; } }
    }
    
}
