using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    /// <summary>
    /// This is a value type, so each assignment copies it. To change a stored copy, write the whole
    /// struct back.
    /// </summary>
    internal struct iGFooterRowData
    {
        internal const int cDefaultHeight = 17;
        internal const bool cDefaultVisible = true;

        public int Height;
        public bool Visible;

        public iGFooterRowData(int height, bool visible)
        {
            Height = height;
            Visible = visible;
        }
    }

    /// <summary>
    /// Represents header row pattern that can be used when adding a new header row.
    /// </summary>
    public class iGHdrRowPattern
    {
        // *************************
        // ** PUBLIC CONSTRUCTORS **
        // *************************     
        #region (constructors)
        internal iGHdrRowData fData;

        /// <summary>
        /// Default constructor.
        /// <para></para>
        /// <para>
        /// <b>clsHeader Example -</b><para></para>
        /// This example demonstrates how to create new object of the iGHdrRowPattern class.<para></para>
        /// In Visual Basic<para></para>
        /// <code lang="VB">
        /// Dim rp As New EvteRio.Windows.iGridLib.iGHdrRowPattern
        /// </code>
        /// <para></para>
        /// In C#<para></para>
        /// <code lang="CS">
        /// EvteRio.Windows.iGridLib.iGHdrRowPattern rp = new EvteRio.Windows.iGridLib.iGHdrRowPattern();
        /// </code>
        /// </para>
        /// </summary>
        public iGHdrRowPattern()
        {
            // The default constructor sets 19 here and does not validate it. This differs from
            // iGFooterRowData.cDefaultHeight (17), so header and footer rows start at different
            // heights.
            fData.Height = iGrid.cDefaultRowHeight;
            fData.Visible = true;
        }

        /// <summary>
        /// Constructs new row pattern with given properties.
        /// <para></para>
        /// <para>
        /// <b>clsHeader Example -</b><para></para>
        /// This example demonstrates how to create new object of the iGHdrRowPattern class with given properties.<para></para>
        /// In Visual Basic<para></para>
        /// <code lang="VB">
        /// Dim rp As New EvteRio.Windows.iGridLib.iGHdrRowPattern(20, True)
        /// </code>
        /// <para></para>
        /// In C#<para></para>
        /// <code lang="CS">
        /// EvteRio.Windows.iGridLib.iGHdrRowPattern rp = new EvteRio.Windows.iGridLib.iGHdrRowPattern(20, true);
        /// </code>
        /// </para>
        /// </summary>
        /// <param name="height">Height of the row.</param>
        /// <param name="visible">Visibility of the row.</param>
        public iGHdrRowPattern(int height, bool visible)
        {
            // This constructor stores the height without calling iGrid.CheckRowHeight. A value
            // that the Height setter would reject can still get in this way.
            fData.Height = height;
            fData.Visible = visible;
        }

        internal iGHdrRowPattern(iGHdrRowData data)
        {
            // The pattern keeps a copy of the struct. Later changes through Height or Visible
            // affect only this pattern, not the data it was built from.
            fData = data;
        }
        #endregion
        // *********************
        // ** PUBLIC PROPERTIES **
        // *********************
        #region Properties

        /// <summary>
        /// <para>Gets or sets height of the row.</para> 
        /// <para>
        /// <b>clsHeader Example -</b><para></para>
        /// This example demonstrates how to set the height of a row pattern.<para></para>
        /// In Visual Basic<para></para>
        /// <code lang="VB">
        /// Dim rp As New EvteRio.Windows.iGridLib.iGHdrRowPattern
        /// rp.Height = 20
        /// </code>
        /// <para></para>
        /// In C#<para></para>
        /// <code lang="CS">
        /// EvteRio.Windows.iGridLib.iGHdrRowPattern rp = new EvteRio.Windows.iGridLib.iGHdrRowPattern();
        /// rp.Height = 20;
        /// </code>
        /// </para>
        /// </summary>
        public int Height
        {
            get { return fData.Height; }
            set
            {
                // The height is validated before it is stored, so a rejected value leaves the
                // pattern's previous height unchanged.
                iGrid.CheckRowHeight(value);
                fData.Height = value;
            }
        }

        /// <summary>
        /// <para>Gets or sets visibility for the row.</para> 
        /// <para>
        /// <b>clsHeader Example -</b><para></para>
        /// This example demonstrates how to set the visibility of a row pattern.<para></para>
        /// In Visual Basic<para></para>
        /// <code lang="VB">
        /// Dim rp As New EvteRio.Windows.iGridLib.iGHdrRowPattern
        /// rp.Visible = True
        /// </code>
        /// <para></para>
        /// In C#<para></para>
        /// <code lang="CS">
        /// EvteRio.Windows.iGridLib.iGHdrRowPattern rp = new EvteRio.Windows.iGridLib.iGHdrRowPattern();
        /// rp.Visible = true;
        /// </code>
        /// </para>
        /// </summary>
        public bool Visible
        {
            get { return fData.Visible; }
            set { fData.Visible = value; }
        }

        #endregion
    }

    /// <summary>
    /// This is a value type, so copies do not share Height-like fields. Value, AuxValue and Style
    /// are still references, and copies share the objects they point to.
    /// </summary>
    internal struct iGColHdrData
    {
        /// <summary>
        /// -1 is the image index used when no index is given. It is outside the valid range of 0
        /// and up.
        /// </summary>
        internal const int cDefaultImageIndex = -1;

        public object Value;
        public object AuxValue;
        public int ImageIndex;
        public iGColHdrStyle Style;

        /// <summary>
        /// This is the shortest form. AuxValue and Style are null and ImageIndex is the default.
        /// The longer overloads fill in more fields, and only the four-argument one sets AuxValue.
        /// </summary>
        public iGColHdrData(object value)
        {
            Value = value;
            AuxValue = null;
            Style = null;
            ImageIndex = cDefaultImageIndex;
        }

        public iGColHdrData(object value, int imageIndex)
        {
            Value = value;
            AuxValue = null;
            Style = null;
            ImageIndex = imageIndex;
        }

        public iGColHdrData(object value, int imageIndex, iGColHdrStyle style)
        {
            Value = value;
            AuxValue = null;
            Style = style;
            ImageIndex = imageIndex;
        }

        public iGColHdrData(object value, object auxValue, int imageIndex, iGColHdrStyle style)
        {
            Value = value;
            AuxValue = auxValue;
            Style = style;
            ImageIndex = imageIndex;
        }
    }
}
