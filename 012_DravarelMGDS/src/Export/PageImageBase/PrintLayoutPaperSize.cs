using System.ComponentModel;

namespace Dravarel.MGDS.Export.PageImageBase
{
    /// <summary>
    /// Allows paper size to be specified.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]    
    public class PrintLayoutPaperSize
    {
        /// <summary>
        /// Unlike the 2D/3D Enlargement, this one is not nullable and cannot be unset; its default
        /// is 1.0.
        /// </summary>
        private double m_Enlargement = 1.0;
        /// <summary>
        /// The paper sizes default to null; the property comments tie clipping to a value other
        /// than 0.
        /// </summary>
        private double? m_PaperWidth;
        private double? m_PaperHeight;

        /// <summary>
        /// Enlargement factor applied when the model's
        /// USTN_PAPERUNITS header variable is set to Printer.
        /// </summary>
        public double Enlargement { get { return m_Enlargement; } set { m_Enlargement = value; } }

        /// <summary>
        /// Paper width in paper-space millimetres, used when the model's
        /// USTN_PAPERUNITS header variable is set to Printer.
        /// Setting this to a value other than 0 will cause the PageImage
        /// to be clipped to the page.  You may also want to specify the
        /// enlargement parameter to get as large an image as possible
        /// printed onto the page.
        /// </summary>
        public double? PaperWidth { get { return m_PaperWidth; } set { m_PaperWidth = value; } }

        /// <summary>
        /// Paper height in paper-space millimetres, used when the model's
        /// USTN_PAPERUNITS header variable is set to Printer.
        /// Setting this to a value other than 0 will cause the PageImage
        /// to be clipped to the page.  You may also want to specify the
        /// enlargement parameter to get as large an image as possible
        /// printed onto the page.
        /// </summary>
        public double? PaperHeight { get { return m_PaperHeight; } set { m_PaperHeight = value; } }
    }
}
