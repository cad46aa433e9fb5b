using System.ComponentModel;

namespace Dravarel.MGDS.Export.PageImageBase
{
    /// <summary>
    /// Allows paper size to be specified.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]    
    public class TwoDThreeDPaperSize
    {
        /// <summary>
        /// Enlargement defaults to 1.0, while the nullable paper sizes default to null, meaning
        /// unset.
        /// </summary>
        private double? m_Enlargement = 1.0;
        private double? m_PaperWidth;
        private double? m_PaperHeight;
        /// <summary>
        /// The margins are non-nullable and default to 0. According to the property comments, left
        /// and right are measured from the left edge and top and bottom from the bottom edge, so
        /// the right margin is normally larger than the left.
        /// </summary>
        private double m_MarginLeft;
        private double m_MarginRight;
        private double m_MarginTop;
        private double m_MarginBottom;

        /// <summary>
        /// Enlargement factor applied when the view or model uses 2D
        /// or 3D paper size format.
        /// </summary>
        public double? Enlargement { get { return m_Enlargement; } set { m_Enlargement = value; } }

        /// <summary>
        /// Paper width in paper-space millimetres, used when the view or model uses 2D
        /// or 3D paper size format.
        /// </summary>
        public double? PaperWidth { get { return m_PaperWidth; } set { m_PaperWidth = value; } }

        /// <summary>
        /// Paper height in paper-space millimetres, used when the view or model uses 2D
        /// or 3D paper size format.
        /// </summary>
        public double? PaperHeight { get { return m_PaperHeight; } set { m_PaperHeight = value; } }

        /// <summary>
        /// Position of the left edge of the printed area of the created file - offset from the left edge of the paper.
        /// </summary>
        public double MarginLeft { get { return m_MarginLeft; } set { m_MarginLeft = value; } }

        /// <summary>
        /// Position of the right edge of the printed area of the created file - offset from the left edge of the paper.
        /// </summary>
        public double MarginRight { get { return m_MarginRight; } set { m_MarginRight = value; } }

        /// <summary>
        /// Position of the top edge of the printed area of the created file - offset from the bottom edge of the paper.
        /// </summary>
        public double MarginTop { get { return m_MarginTop; } set { m_MarginTop = value; } }

        /// <summary>
        /// Position of the bottom edge of the printed area of the created file - offset from the bottom edge of the paper.
        /// </summary>
        public double MarginBottom { get { return m_MarginBottom; } set { m_MarginBottom = value; } }
    }
}
