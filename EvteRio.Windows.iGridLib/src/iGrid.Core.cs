/*
 * Holds the grid's core state and the row, column, style, sorting, current-cell and selection
 * logic that the other iGrid parts call into. Rows live in fRows and columns in fCols, and each
 * row holds one cell item per column, so adding or clearing either list also adds or clears the
 * matching cells to keep row.Cells aligned with fCols. Most mutators finish with RecalcLayout. The
 * ones that reorder rows renumber them and mark the cached selected-cell and selected-row lists
 * stale, and the Adjust methods rebuild those lists only when asked. A cell's settings are
 * resolved by layering cell, row and column styles and then falling back to grid-wide values, and
 * the current cell, tracked by index in fCurCell, is moved with its row when rows are sorted or
 * moved.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid : Control, ISupportInitialize
    {
        #region Data Members

        #region Constants
        internal const int cDefaultRowHeight = 19;
        internal const int cDefaultColWidth = 60;
        /// <summary>Space between a cell's border and its text, on each side.</summary>
        internal const int cCellTextPadding = 2;

        /// <summary>
        /// The two focus rectangle colors; the constructor copies them into fFocusRectColor1 and
        /// fFocusRectColor2.
        /// </summary>
        private static readonly Color cDefaultFocusRectColor1 = Color.Black;
        private static readonly Color cDefaultFocusRectColor2 = Color.White;
        // The EmptyAsNotSet colours default to Empty (not set).
        private static readonly Color cDefaultCurCellForeColor = Color.Empty;
        private static readonly Color cDefaultCurCellBackColor = Color.Empty;
        private static readonly Color cDefaultCurCellForeColorNoFocus = Color.Empty;
        private static readonly Color cDefaultCurCellBackColorNoFocus = Color.Empty;
        private static readonly Color cDefaultSelCellsForeColor = Color.Empty;
        /// <summary>
        /// Unlike most neighbouring defaults, selected cells get a set back color: the system
        /// highlight with focus and the control color without it.
        /// </summary>
        private static readonly Color cDefaultSelCellsBackColor = SystemColors.Highlight;
        private static readonly Color cDefaultSelCellsForeColorNoFocus = Color.Empty;
        private static readonly Color cDefaultSelCellsBackColorNoFocus = SystemColors.Control;
        private static readonly Color cDefaultSelRowsForeColor = Color.Empty;
        private static readonly Color cDefaultSelRowsBackColor = Color.Empty;
        private static readonly Color cDefaultSelRowsForeColorNoFocus = Color.Empty;
        private static readonly Color cDefaultSelRowsBackColorNoFocus = Color.Empty;
        #endregion Constants

        #region Fields
        // Rows in index order; iGRowItem.Index is kept equal to the position here.
        internal readonly List<iGRowItem> fRows = new List<iGRowItem>();
        // Columns in index order; iGCol.fIndex is kept equal to the position here.
        internal readonly List<iGCol> fCols = new List<iGCol>();

        /// <summary>
        /// The public collection wrappers are created once in the constructor with a reference to
        /// this grid and are readonly, so Rows, Cols and Cells always return the same objects.
        /// </summary>
        private readonly iGRowCollection fRowsCollection;
        private readonly iGColCollection fColsCollection;
        private readonly iGCellCollection fCellsCollection;
        /// <summary>
        /// The row and column patterns are created inline and exposed without setters; AddRows
        /// takes each new row's height from fDefaultRow.
        /// </summary>
        private readonly iGRowPattern fDefaultRow = new iGRowPattern();
        private readonly iGRowPattern fDefaultAutoGroupRow = new iGRowPattern();
        private readonly iGColPattern fDefaultCol = new iGColPattern();
        private readonly iGColPattern fRowTextCol = new iGColPattern();
        private readonly iGHeader fHeader;
        private readonly iGTreeLines fTreeLines = new iGTreeLines();
        private readonly iGGridLines fGridLines;
        private readonly iGSortObject fSortObject = new iGSortObject();
        private iGCol fTreeCol;
        private ImageList fImageList;
        private bool fReadOnly;
        private bool fSingleClickEdit;
        private bool fAutoResizeCols;
        /// <summary>
        /// Initialized inline to true, matching the DefaultValue(true) on ProcessEnter.
        /// </summary>
        private bool fProcessEnter = true;
        private iGControlPaintAppearance fAppearance;
        /// <summary>
        /// Set by BeginInit and cleared by EndInit while the designer applies properties.
        /// </summary>
        private bool fInitializing;
        /// <summary>
        /// Read through IsEditing by GetRowHdrGlyph to choose the editing glyph for the current
        /// row.
        /// </summary>
        private bool fIsEditing;

        private iGRowHeader fRowHeader;
        private iGControlPaintStyle fCellControlPaintStyle;
        private VScrollBar fVScrollBar;
        private iGMouseData fMouseData;

        private bool fImmediateRowResizing;
        private bool fIsRowResizing;
        /// <summary>
        /// Cleared by the begin-update action and set again by the end-update action in
        /// PerformAction.
        /// </summary>
        private bool fRedraw;
        private bool fFocusRect;
        /// <summary>
        /// Decides whether SetCurCell selects the whole row or a single cell, and which of the two
        /// AdjustSelectionOnModeChanged keeps.
        /// </summary>
        private bool fRowMode;
        private bool fRowModeHasCurCell;
        private bool fHighlightSelCells;
        private bool fSelectInvisibleCells;
        private iGRowResizeMode fRowResizeMode;
        private iGSelectionMode fSelectionMode;
        private iGHighlightSelCellItems fHighlightSelCellItems;
        private iGRowSelectionInCellModeTypes fRowSelectionInCellMode;
        /// <summary>
        /// Holds the current cell by row and column index and starts Empty; an index alone does not
        /// follow a moved row, so code that reorders rows must adjust it.
        /// </summary>
        private iGCellNavigator fCurCell;
        private iGCellNavigator fBeginSelectWithShiftCell;
        private iGCellNavigator fColHdrDrawnHot;

        // Rebuilt from the Selected flags of the rows and cells when marked out of date.
        private readonly List<iGCell> fSelectedCells = new List<iGCell>();
        private readonly List<iGRow> fSelectedRows = new List<iGRow>();
        /// <summary>
        /// Both valid flags start false, so the first Adjust call builds each list;
        /// OnSelectionStorageChanged and the selection setters clear them again.
        /// </summary>
        private bool fSelectedCellsValid;
        private bool fSelectedRowsValid;
        private iGSelectedCellsCollection fSelectedCellsPublicCollection;
        private iGSelectedRowsCollection fSelectedRowsPublicCollection;

        private Color fFocusRectColor1;
        private Color fFocusRectColor2;
        private Color fCurCellForeColor;
        private Color fCurCellBackColor;
        private Color fCurCellForeColorNoFocus;
        private Color fCurCellBackColorNoFocus;
        private Color fSelCellsForeColor;
        private Color fSelCellsBackColor;
        private Color fSelCellsForeColorNoFocus;
        private Color fSelCellsBackColorNoFocus;
        private Color fSelRowsForeColor;
        private Color fSelRowsBackColor;
        private Color fSelRowsForeColorNoFocus;
        private Color fSelRowsBackColorNoFocus;
        #endregion Fields

        #region Event fields
        /// <summary>
        /// Backing delegates for the events with explicit add and remove accessors; each stays null
        /// until a handler subscribes, which is why the On methods test for null before invoking.
        /// </summary>
        private iGColHdrClickEventHandler fColHdrClick;
        private iGColHdrDoubleClickEventHandler fColHdrDoubleClick;
        private iGColHdrMouseDownEventHandler fColHdrMouseDown;
        private iGColHdrMouseUpEventHandler fColHdrMouseUp;
        private iGColHdrMouseEnterLeaveEventHandler fColHdrMouseEnter;
        private iGColHdrMouseEnterLeaveEventHandler fColHdrMouseLeave;
        private iGColHdrMouseMoveEventHandler fColHdrMouseMove;
        private iGColDividerDoubleClickEventHandler fColDividerDoubleClick;
        private iGColWidthEventHandler fColWidthStartChange;
        private iGColWidthEventHandler fColWidthEndChange;
        private iGColWidthEventHandler fColWidthChanging;
        private iGColHdrStartDragEventHandler fColHdrStartDrag;
        private iGColHdrEndDragEventHandler fColHdrEndDrag;
        private iGColHdrEndDragEventHandler fColHdrDragging;
        private iGFooterCellMouseMoveEventHandler fFooterCellMouseMove;
        private iGFooterCellMouseDownEventHandler fFooterCellMouseDown;
        private iGFooterCellMouseUpEventHandler fFooterCellMouseUp;
        private iGFooterCellMouseEnterLeaveEventHandler fFooterCellMouseEnter;
        private iGFooterCellMouseEnterLeaveEventHandler fFooterCellMouseLeave;
        private iGFooterCellClickEventHandler fFooterCellClick;
        private iGFooterCellDoubleClickEventHandler fFooterCellDoubleClick;
        private iGCellMouseDownEventHandler fCellMouseDown;
        private iGCellMouseUpEventHandler fCellMouseUp;
        private iGCellMouseEnterLeaveEventHandler fCellMouseEnter;
        private iGCellMouseEnterLeaveEventHandler fCellMouseLeave;
        private iGCellDoubleClickEventHandler fCellDoubleClick;
        private iGCellClickEventHandler fCellClick;
        private iGCellMouseMoveEventHandler fCellMouseMove;
        private iGEllipsisButtonClickEventHandler fCellEllipsisButtonClick;
        private iGRowHdrMouseDownEventHandler fRowHdrMouseDown;
        private iGRowHdrMouseUpEventHandler fRowHdrMouseUp;
        private iGRowHdrMouseEnterLeaveEventHandler fRowHdrMouseEnter;
        private iGRowHdrMouseEnterLeaveEventHandler fRowHdrMouseLeave;
        private iGRowHdrDoubleClickEventHandler fRowHdrDoubleClick;
        private iGRowHdrClickEventHandler fRowHdrClick;
        private iGRowHdrMouseMoveEventHandler fRowHdrMouseMove;
        private iGRequestRowResizeEventHandler fRequestRowResize;
        private iGRowHeightEventHandler fRowHeightStartChange;
        private iGRowHeightEventHandler fRowHeightEndChange;
        private iGRowHeightEventHandler fRowHeightChanging;
        private iGRowDividerDoubleClickEventHandler fRowDividerDoubleClick;
        private iGScrollBarCustomButtonMouseDownUpEventHandler fVScrollBarCustomButtonMouseUp;
        private iGScrollBarCustomButtonMouseEnterLeaveEventHandler fVScrollBarCustomButtonMouseEnter;
        private iGScrollBarCustomButtonMouseEnterLeaveEventHandler fVScrollBarCustomButtonMouseLeave;
        private iGScrollBarCustomButtonMouseMoveEventHandler fVScrollBarCustomButtonMouseMove;
        private iGScrollBarCustomButtonClickEventHandler fVScrollBarCustomButtonClick;
        private iGScrollBarCustomButtonDrawEventHandler fHScrollBarCustomButtonDrawForeground;
        private iGScrollBarCustomButtonDrawEventHandler fHScrollBarCustomButtonDrawBackground;
        private iGScrollBarCustomButtonMouseDownUpEventHandler fHScrollBarCustomButtonMouseDown;
        private iGScrollBarCustomButtonMouseDownUpEventHandler fHScrollBarCustomButtonMouseUp;
        private iGScrollBarCustomButtonMouseEnterLeaveEventHandler fHScrollBarCustomButtonMouseEnter;
        private iGScrollBarCustomButtonMouseEnterLeaveEventHandler fHScrollBarCustomButtonMouseLeave;
        private iGScrollBarCustomButtonMouseMoveEventHandler fHScrollBarCustomButtonMouseMove;
        private iGScrollBarCustomButtonClickEventHandler fHScrollBarCustomButtonClick;
        private iGCellDynamicContentsEventHandler fCellDynamicContents;
        private iGCustomDrawCellGetWidthEventHandler fCustomDrawCellGetWidth;
        private iGCustomDrawCellGetHeightEventHandler fCustomDrawCellGetHeight;
        private iGRequestCellToolTipTextEventHandler fRequestCellToolTipText;
        private iGRequestColHdrToolTipTextEventHandler fRequestColHdrToolTipText;
        private iGRequestFooterCellToolTipTextEventHandler fRequestFooterCellToolTipText;
        private iGRequestElemControlToolTipTextEventHandler fRequestCellElemControlToolTipText;
        private iGRequestElemControlToolTipTextEventHandler fRequestColHdrElemControlToolTipText;
        private iGCustomGroupValueEventHandler fCustomGroupValue;
        private iGRowHdrDynamicColorEventHandler fRowHdrDynamicBackColor;
        private iGRequestEditEventHandler fRequestEdit;
        private iGAfterCommitEditEventHandler fAfterCommitEdit;
        private iGCustomDrawCellEventHandler fCustomDrawCellForeground;
        #endregion Event fields

        #endregion Data Members

        #region Constructor and ISupportInitialize

        /// <summary>
        /// Builds the helper objects that take a reference to this grid, then sets the starting
        /// flags and colors; InitializeRowHeader and InitializePainting run last, after every field
        /// above has its starting value.
        /// </summary>
        public iGrid()
        {
            fRowsCollection = new iGRowCollection(this);
            fColsCollection = new iGColCollection(this);
            fCellsCollection = new iGCellCollection(this);
            fHeader = new iGHeader(this);
            fGridLines = new iGGridLines(this);
            fCellControlPaintStyle = new iGControlPaintStyle(this);
            fVScrollBar = new VScrollBar();

            // Starting values that differ from the field defaults: immediate row resizing,
            // resizing from the row header, a focus rectangle, single selection with highlighting,
            // and redraw on.
            fImmediateRowResizing = true;
            fRowResizeMode = iGRowResizeMode.RowHdr;
            fFocusRect = true;
            fSelectionMode = iGSelectionMode.One;
            fHighlightSelCells = true;
            fHighlightSelCellItems = iGHighlightSelCellItems.None;
            fRowSelectionInCellMode = iGRowSelectionInCellModeTypes.None;
            fRedraw = true;
            // The current cell, the shift-selection cell, the hot column header and the mouse data
            // all start Empty, so no cell is current until SetCurCell or SetCurCellCore assigns
            // one.
            fCurCell = iGCellNavigator.Empty;
            fBeginSelectWithShiftCell = iGCellNavigator.Empty;
            fColHdrDrawnHot = iGCellNavigator.Empty;
            fMouseData = iGMouseData.Empty;

            // Each working color is copied from its matching default constant, so the Empty ones
            // stay not set until a property assigns a color.
            fFocusRectColor1 = cDefaultFocusRectColor1;
            fFocusRectColor2 = cDefaultFocusRectColor2;
            fCurCellForeColor = cDefaultCurCellForeColor;
            fCurCellBackColor = cDefaultCurCellBackColor;
            fCurCellForeColorNoFocus = cDefaultCurCellForeColorNoFocus;
            fCurCellBackColorNoFocus = cDefaultCurCellBackColorNoFocus;
            fSelCellsForeColor = cDefaultSelCellsForeColor;
            fSelCellsBackColor = cDefaultSelCellsBackColor;
            fSelCellsForeColorNoFocus = cDefaultSelCellsForeColorNoFocus;
            fSelCellsBackColorNoFocus = cDefaultSelCellsBackColorNoFocus;
            fSelRowsForeColor = cDefaultSelRowsForeColor;
            fSelRowsBackColor = cDefaultSelRowsBackColor;
            fSelRowsForeColorNoFocus = cDefaultSelRowsForeColorNoFocus;
            fSelRowsBackColorNoFocus = cDefaultSelRowsBackColorNoFocus;

            InitializeRowHeader();
            InitializePainting();
        }

        public void BeginInit()
        {
            // Only raises the flag; EndInit clears it and lays the grid out.
            fInitializing = true;
        }

        /// <summary>
        /// Lays the grid out once the designer has set everything. The row heights the designer
        /// set are kept.
        /// </summary>
        public void EndInit()
        {
            // The flag is cleared first, so any code that checks fInitializing during the layout
            // pass below sees initialization as finished.
            fInitializing = false;
            RecalcLayout();
        }

        #endregion Constructor and ISupportInitialize

        #region Properties

        /// <summary>
        /// Hidden from the property grid and from designer serialization, so rows are not persisted
        /// by the designer.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description(iGPropGridDescriptions.cRows)]
        public iGRowCollection Rows { get { return fRowsCollection; } }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description(iGPropGridDescriptions.cCols)]
        public iGColCollection Cols { get { return fColsCollection; } }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public iGCellCollection Cells { get { return fCellsCollection; } }

        /// <summary>
        /// Serialized as content, so the designer writes the pattern's own properties instead of
        /// replacing the object, which has no setter.
        /// </summary>
        [Category("Behavior")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cDefaultRow)]
        public iGRowPattern DefaultRow { get { return fDefaultRow; } }

        [Category("Behavior")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cDefaultAutoGroupRow)]
        public iGRowPattern DefaultAutoGroupRow { get { return fDefaultAutoGroupRow; } }

        [Category("Behavior")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cDefaultCol)]
        public iGColPattern DefaultCol { get { return fDefaultCol; } }

        [Category("Appearance")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cRowTextCol)]
        public iGColPattern RowTextCol { get { return fRowTextCol; } }

        [Category("Appearance")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cHeader)]
        public iGHeader Header { get { return fHeader; } }

        /// <summary>
        /// Returns the object created by InitializeRowHeader; it is serialized as content like the
        /// other pattern objects.
        /// </summary>
        [Category("Appearance")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cRowHeader)]
        public iGRowHeader RowHeader { get { return fRowHeader; } }

        [Category("Appearance")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public iGTreeLines TreeLines { get { return fTreeLines; } }

        [Category("Appearance")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Description(iGPropGridDescriptions.cGridLines)]
        public iGGridLines GridLines { get { return fGridLines; } }

        [Browsable(false)]
        [Description(iGPropGridDescriptions.cTreeCol)]
        public iGCol TreeCol
        {
            get { return fTreeCol; }
            set { fTreeCol = value; }
        }

        [Category("Appearance")]
        [DefaultValue(null)]
        [Description(iGPropGridDescriptions.cImageList)]
        public ImageList ImageList
        {
            get { return fImageList; }
            // A new image list repaints the grid because a cell with no list of its own falls back
            // to this one (see GetCellContentWidth).
            set
            {
                fImageList = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Applies to every cell whose own, row or column ReadOnly setting is NotSet.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(false)]
        [Description(iGPropGridDescriptions.cReadOnly)]
        public bool ReadOnly
        {
            get { return fReadOnly; }
            // Only stores the value with no repaint; IsCellReadOnly reads it each time a cell's
            // effective setting is NotSet.
            set { fReadOnly = value; }
        }

        [Category("Behavior")]
        [DefaultValue(false)]
        [Description(iGPropGridDescriptions.cSingleClickEdit)]
        public bool SingleClickEdit
        {
            get { return fSingleClickEdit; }
            set { fSingleClickEdit = value; }
        }

        [Category("Behavior")]
        [DefaultValue(false)]
        [Description(iGPropGridDescriptions.cAutoResizeCols)]
        public bool AutoResizeCols
        {
            get { return fAutoResizeCols; }
            // Turning automatic column resizing on or off lays the grid out again at once.
            set
            {
                fAutoResizeCols = value;
                RecalcLayout();
            }
        }

        [Category("Behavior")]
        [DefaultValue(true)]
        [Description(iGPropGridDescriptions.cProcessEnter)]
        public bool ProcessEnter
        {
            get { return fProcessEnter; }
            set { fProcessEnter = value; }
        }

        [Category("Appearance")]
        [DefaultValue(iGControlPaintAppearance.Default)]
        [Description(iGPropGridDescriptions.cAppearance)]
        public iGControlPaintAppearance Appearance
        {
            get { return fAppearance; }
            set { fAppearance = value; }
        }

        [Browsable(false)]
        public iGSortObject SortObject { get { return fSortObject; } }

        /// <summary>True while a cell editor is open.</summary>
        internal bool IsEditing
        {
            // There is no setter, so fIsEditing can only be changed from inside iGrid.
            get { return fIsEditing; }
        }

        #endregion Properties

        #region Events

        [Category("Row Header Appearance"), Description(iGPropGridDescriptions.cRowHdrDynamicBackColor)]
        public event iGRowHdrDynamicColorEventHandler RowHdrDynamicBackColor
        {
            add { fRowHdrDynamicBackColor += value; }
            remove { fRowHdrDynamicBackColor -= value; }
        }

        [Category("Editing"), Description(iGPropGridDescriptions.cRequestEdit)]
        public event iGRequestEditEventHandler RequestEdit
        {
            add { fRequestEdit += value; }
            remove { fRequestEdit -= value; }
        }

        [Category("Editing"), Description(iGPropGridDescriptions.cAfterCommitEdit)]
        public event iGAfterCommitEditEventHandler AfterCommitEdit
        {
            add { fAfterCommitEdit += value; }
            remove { fAfterCommitEdit -= value; }
        }

        [Category("Cell Appearance"), Description(iGPropGridDescriptions.cCustomDrawCellForeground)]
        public event iGCustomDrawCellEventHandler CustomDrawCellForeground
        {
            add { fCustomDrawCellForeground += value; }
            remove { fCustomDrawCellForeground -= value; }
        }

        // Nothing in the program draws or sizes the row header itself: these leave the args as
        // they are, so the standard header is drawn.
        protected virtual void OnCustomDrawRowHdrBackground(iGCustomDrawRowHdrBackgroundEventArgs e)
        {
        }

        protected virtual void OnCustomDrawRowHdrForeground(iGCustomDrawRowHdrForegroundEventArgs e)
        {
        }

        protected virtual void OnCustomDrawRowHdrGetWidth(iGCustomDrawRowHdrGetWidthEventArgs e)
        {
        }

        protected virtual void OnCustomDrawRowHdrGetHeight(iGCustomDrawRowHdrGetHeightEventArgs e)
        {
        }

        /// <summary>
        /// Each On method raises its event only when a handler is attached; a subclass that
        /// overrides it can act before the handlers or replace them.
        /// </summary>
        protected virtual void OnRequestEdit(iGRequestEditEventArgs e)
        {
            if (fRequestEdit != null)
                fRequestEdit(this, e);
        }

        protected virtual void OnAfterCommitEdit(iGAfterCommitEditEventArgs e)
        {
            if (fAfterCommitEdit != null)
                fAfterCommitEdit(this, e);
        }

        protected virtual void OnCustomDrawCellForeground(iGCustomDrawCellEventArgs e)
        {
            if (fCustomDrawCellForeground != null)
                fCustomDrawCellForeground(this, e);
        }

        protected virtual void OnCellClick(iGCellClickEventArgs e)
        {
            if (fCellClick != null)
                fCellClick(this, e);
        }

        #endregion Events

        #region Methods

        #region Rows and columns

        /// <summary>
        /// iGRowData is filled field by field as a value type, so the caller gets a copy of height
        /// and type that later changes to the row do not alter; rowIndex must be in range or the
        /// list indexer throws.
        /// </summary>
        internal iGRowData GetRowDataInternal(int rowIndex)
        {
            iGRowItem row = fRows[rowIndex];
            iGRowData data;
            data.Height = row.Height;
            data.Type = row.Type;
            return data;
        }

        /// <summary>
        /// Throws for a height no row can have; 0 is allowed.
        /// </summary>
        internal static void CheckRowHeight(int height)
        {
            // Example: 0 passes and gives a row with no height, while -1 throws with the bad value
            // attached.
            if (height < 0)
                throw new ArgumentOutOfRangeException("height", height, "The row height cannot be negative.");
        }

        /// <summary>
        /// Sets a row's height and lays the grid out again if redraw is true.
        /// </summary>
        internal void SetRowHeight(int rowIndex, int height, bool redraw)
        {
            // The height is checked before it is stored, so a bad value leaves the row unchanged.
            CheckRowHeight(height);
            fRows[rowIndex].Height = height;
            // Passing false lets a caller change several rows and lay out only once at the end.
            if (redraw)
                RecalcLayout();
        }

        /// <summary>
        /// Fits a row to the tallest text in its cells and returns the new height.
        /// </summary>
        private int AutoHeightRow(int rowIndex)
        {
            // Starts from the grid font's height, so the row is never shorter than one line of the
            // grid font even if every cell uses a smaller font.
            int height = Font.Height;
            for (int c = 0; c < fCols.Count; c++)
            {
                // Each cell is measured in its effective font, falling back to the grid font when
                // the style sets none.
                Font font = GetEffectiveCellStyle(rowIndex, c).Font ?? Font;
                string text = new iGCell(this, rowIndex, c).Text;
                // Empty text is measured as a single space so an empty cell still counts one line
                // of its font. Example: line heights 15, 18 and 16 keep 18, and the padding below
                // makes the row 22.
                height = Math.Max(height, TextRenderer.MeasureText(text.Length == 0 ? " " : text, font).Height);
            }
            // Padding goes once above and once below the text.
            height += 2 * cCellTextPadding;
            // Stored with redraw true, so every call lays the grid out.
            SetRowHeight(rowIndex, height, true);
            return height;
        }

        /// <summary>
        /// The height of one line of text in the grid font plus the cell padding.
        /// </summary>
        public int GetPreferredRowHeight(bool includeCells, bool includeRowHdr)
        {
            // Example: a 15-pixel grid font gives 15 + 2 * 2 = 19.
            return Font.Height + 2 * cCellTextPadding;
        }

        /// <summary>
        /// The width a cell's contents need: its text, image and check box.
        /// </summary>
        internal int GetCellContentWidth(int rowIndex, int colIndex)
        {
            // The effective style decides which parts count, so settings inherited from the row or
            // column apply here too.
            iGCellStyle style = GetEffectiveCellStyle(rowIndex, colIndex);
            iGCell cell = new iGCell(this, rowIndex, colIndex);
            int width = 0;
            // A check cell adds the check box glyph and one padding, and its text is never added
            // below.
            if (style.Type == iGCellType.Check)
                width += CheckBoxRenderer.GetGlyphSize(null, System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal).Width + cCellTextPadding;
            // The cell's own image list takes precedence over the grid's; an image counts only
            // when images are displayed, a list exists and the index is not negative.
            ImageList images = cell.ImageList ?? fImageList;
            if ((style.Flags & iGCellFlags.DisplayImage) != 0 && images != null && cell.ImageIndex >= 0)
                width += images.ImageSize.Width + cCellTextPadding;
            // Text width is measured in the effective font. Example: with a 13-pixel glyph, a
            // check cell showing a 16-pixel image needs 13 + 2 + 16 + 2 = 33 pixels.
            if ((style.Flags & iGCellFlags.DisplayText) != 0 && style.Type != iGCellType.Check)
                width += TextRenderer.MeasureText(cell.Text, style.Font ?? Font).Width;
            return width;
        }

        /// <summary>
        /// Adds count rows at the end with a cell for every column and returns the first new index.
        /// </summary>
        internal int AddRows(int count)
        {
            // Captured before the loop, so it is the index of the first new row; with count 0 it
            // is simply the current count and no row is added.
            int first = fRows.Count;
            for (int i = 0; i < count; i++)
            {
                iGRowItem row = new iGRowItem();
                // Set before Add, so the index equals the position the row is about to take.
                row.Index = fRows.Count;
                row.Height = fDefaultRow.Height;
                // One cell per existing column keeps row.Cells aligned with fCols by index.
                foreach (iGCol col in fCols)
                    row.Cells.Add(NewCellItem(col));
                fRows.Add(row);
            }
            // Layout runs once after all rows are added, not once per row.
            RecalcLayout();
            return first;
        }

        /// <summary>
        /// Shared by AddRows and AddCol, so a cell gets the column's DefaultCellValue whichever way
        /// it is created.
        /// </summary>
        private static iGCellItem NewCellItem(iGCol col)
        {
            iGCellItem cell = new iGCellItem();
            cell.Value = col.DefaultCellValue;
            return cell;
        }

        internal void ClearRows()
        {
            // The current cell is handled while the rows still exist, before the list is emptied.
            CurCellOnRowsClear();
            fRows.Clear();
            // Clearing rows drops any selection they held, so both cached selection lists are
            // marked stale.
            OnSelectionStorageChanged();
            RecalcLayout();
        }

        /// <summary>
        /// Adds a column at the end, with a cell in every row, and returns it.
        /// </summary>
        internal iGCol AddCol(string key, string text, int width)
        {
            // The new column's index is the current count, which is its position after Add.
            iGCol col = new iGCol(this, fCols.Count, key, text, width);
            fCols.Add(col);
            // Appending a cell to every row keeps each row's cell list the same length as fCols.
            foreach (iGRowItem row in fRows)
                row.Cells.Add(NewCellItem(col));
            // Tells the current-cell logic that one column was inserted at the new index.
            CurCellOnColAdded(col.Index, 1);
            RecalcLayout();
            return col;
        }

        internal void ClearCols()
        {
            // Reported as removing the whole range from index 0, before the columns go, so the
            // current cell is updated while fCols still holds them.
            CurCellOnColRemoved(0, fCols.Count);
            fCols.Clear();
            // Rows are kept but lose all their cells, matching the now empty column list.
            foreach (iGRowItem row in fRows)
                row.Cells.Clear();
            OnSelectionStorageChanged();
            RecalcLayout();
        }

        /// <summary>
        /// The index of the first row with the key (-1 if none, or an exception if mustExist).
        /// </summary>
        internal int GetRowIndexByKey(string key, bool mustExist)
        {
            // A key that IsKeyValid rejects skips the search and goes straight to the not-found
            // handling; row keys are compared with ==, which is ordinal and case-sensitive, and
            // the first match wins.
            if (IsKeyValid(key))
                foreach (iGRowItem row in fRows)
                    if (row.Key == key)
                        return row.Index;
            // Example: a key with no match returns -1, or throws ArgumentException when mustExist
            // is true.
            if (mustExist)
                throw new ArgumentException("There is no row with the key \"" + key + "\".", "key");
            return -1;
        }

        /// <summary>
        /// As GetRowIndexByKey; column keys are compared without regard to case.
        /// </summary>
        internal int GetColIndexByKey(string key, bool mustExist)
        {
            // Example: a column keyed "Name" is found by "name" or "NAME"; the first match in
            // column order wins.
            if (IsKeyValid(key))
                foreach (iGCol col in fCols)
                    if (string.Equals(col.Key, key, StringComparison.OrdinalIgnoreCase))
                        return col.Index;
            if (mustExist)
                throw new ArgumentException("There is no column with the key \"" + key + "\".", "key");
            return -1;
        }

        /// <summary>
        /// Moves a row so that it ends up at newIndex; the rows in between shift by one and the
        /// current cell follows its row.
        /// </summary>
        internal void MoveRow(int oldIndex, int newIndex)
        {
            // oldIndex is expected to be in range; the fRows indexer below throws otherwise.
            if (newIndex < 0 || newIndex >= fRows.Count)
                throw new ArgumentOutOfRangeException("value", newIndex, "The row index is out of range.");
            if (newIndex == oldIndex)
                return;
            // Removing first and then inserting at newIndex puts the row exactly there. Example:
            // rows A B C D E, moving index 1 to 3 gives A C D B E, so C and D each move up one.
            iGRowItem row = fRows[oldIndex];
            fRows.RemoveAt(oldIndex);
            fRows.Insert(newIndex, row);
            // Indexes are renumbered before the current cell is adjusted, so each row's Index
            // already matches its new position.
            RenumberRows();
            // Reports one row moved from oldIndex to newIndex so the current cell can follow it.
            CurCellAfterRowsMove(oldIndex, 1, newIndex);
            RecalcLayout();
        }

        private void RenumberRows()
        {
            // Restores the rule that Index equals position; the selection caches hold index-based
            // items, so they are marked stale.
            for (int i = 0; i < fRows.Count; i++)
                fRows[i].Index = i;
            OnSelectionStorageChanged();
        }

        #endregion Rows and columns

        #region Styles

        /// <summary>
        /// A cell's settings with every level applied: the cell's own, then its row's, then its
        /// column's. Settings still not set take the grid's (see IsCellReadOnly, IsCellSelectable).
        /// </summary>
        internal iGCellStyle GetEffectiveCellStyle(int rowIndex, int colIndex)
        {
            // rowIndex and colIndex must be in range; list indexing throws otherwise.
            iGRowItem row = fRows[rowIndex];
            // The cell's stored style is cloned so filling in row and column values never writes
            // back into the cell.
            iGCellStyle style = row.Cells[colIndex].Style.Clone();
            style.FillNotSetFrom(row.CellStyle);
            style.FillNotSetFrom(fCols[colIndex].CellStyle);
            return style;
        }

        /// <summary>
        /// Whether the cell's value cannot be edited, check boxes included.
        /// </summary>
        private bool IsCellReadOnly(int rowIndex, int colIndex)
        {
            iGBool value = GetEffectiveCellStyle(rowIndex, colIndex).ReadOnly;
            // Only NotSet falls back to the grid's ReadOnly; an explicit True or False from the
            // effective style overrides it.
            return value == iGBool.NotSet ? fReadOnly : value == iGBool.True;
        }

        /// <summary>
        /// Whether the user can select the cell with the mouse or keyboard.
        /// </summary>
        private bool IsCellSelectable(int rowIndex, int colIndex)
        {
            // Only an explicit False blocks selection; NotSet counts as selectable, and there is
            // no grid-wide fallback here.
            return GetEffectiveCellStyle(rowIndex, colIndex).Selectable != iGBool.False;
        }

        #endregion Styles

        #region Sorting and actions

        /// <summary>
        /// Sorts the rows (hidden ones included) by the SortObject keys; columns whose SortType is
        /// None are skipped.
        /// </summary>
        public void Sort()
        {
            // Each SortObject entry becomes its column and order, in entry order, which sets key
            // priority.
            List<KeyValuePair<iGCol, iGSortOrder>> keys = new List<KeyValuePair<iGCol, iGSortOrder>>();
            foreach (KeyValuePair<string, iGSortOrder> item in fSortObject.fItems)
                keys.Add(new KeyValuePair<iGCol, iGSortOrder>(fCols[GetColIndexByKey(item.Key, true)], item.Value));
            SortRows(keys);
        }

        /// <summary>
        /// A stable sort by cell values. The current cell follows its row.
        /// </summary>
        private void SortRows(List<KeyValuePair<iGCol, iGSortOrder>> keys)
        {
            // The current row is remembered as an object because its index changes during the
            // sort.
            iGRowItem curRow = fCurCell.RowIndex >= 0 ? fRows[fCurCell.RowIndex] : null;
            // List.Sort is not stable on its own, so ties fall back to the old Index; Index still
            // holds the pre-sort position because RenumberRows runs only after the sort.
            fRows.Sort(delegate (iGRowItem a, iGRowItem b)
            {
                foreach (KeyValuePair<iGCol, iGSortOrder> key in keys)
                {
                    // A column whose SortType is None is skipped even when it is listed as a key.
                    if (key.Key.SortType == iGSortType.None)
                        continue;
                    // The first key that tells the rows apart decides, and Descending reverses
                    // only that key's result.
                    int result = CompareValues(a.Cells[key.Key.Index].Value, b.Cells[key.Key.Index].Value);
                    if (result != 0)
                        return key.Value == iGSortOrder.Descending ? -result : result;
                }
                // The tie-break on the old position keeps equal rows in their original order.
                return a.Index.CompareTo(b.Index);
            });
            RenumberRows();
            // The remembered row's renumbered Index gives the current cell's new row while the
            // column stays; SetCurCellCore raises no change events.
            if (curRow != null)
                SetCurCellCore(new iGCellNavigator(curRow.Index, fCurCell.ColIndex));
            RecalcLayout();
        }

        /// <summary>
        /// Nothing sorts first and equals Nothing; numbers compare as numbers whatever their type;
        /// other values of one type by their own comparison, the rest by their text.
        /// </summary>
        private static int CompareValues(object a, object b)
        {
            // Example: null against 5 gives 0 - 1 = -1, 5 against null gives 1, and two nulls give
            // 0, so nulls come first in ascending order.
            if (a == null || b == null)
                return (a == null ? 0 : 1) - (b == null ? 0 : 1);
            // Mixed numeric types are widened to double, so an int 3 and a decimal 2.5 compare as
            // 3.0 against 2.5.
            if (IsNumber(a) && IsNumber(b))
                return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b));
            // Values of one comparable type, such as two dates, use that type's own ordering.
            if (a.GetType() == b.GetType() && a is IComparable)
                return Comparer.Default.Compare(a, b);
            // Anything else, such as an int against a string, falls back to a culture-aware
            // comparison of the ToString results.
            return string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture);
        }

        private static bool IsNumber(object o)
        {
            // Only these built-in types count as numbers; other types fall through to the later
            // comparisons.
            return o is int || o is long || o is short || o is byte || o is double || o is float || o is decimal;
        }

        public void PerformAction(iGActions action)
        {
            // Actions not handled here leave the grid unchanged.
            switch (action)
            {
                case iGActions.iGaBeginUpdate:
                    // Begin update only clears fRedraw; end update sets it again and lays out
                    // once.
                    fRedraw = false;
                    break;
                case iGActions.iGaEndUpdate:
                    fRedraw = true;
                    RecalcLayout();
                    break;
                case iGActions.SortAscending:
                    // By the current cell's column, else by the first visible column.
                    iGCol col = fCurCell.ColIndex >= 0 ? fCols[fCurCell.ColIndex] : fCols.Find(c => c.Visible);
                    // With no current column and no visible column, col is null and nothing is
                    // sorted.
                    if (col != null)
                        SortRows(new List<KeyValuePair<iGCol, iGSortOrder>> { new KeyValuePair<iGCol, iGSortOrder>(col, iGSortOrder.Ascending) });
                    break;
            }
        }

        #endregion Sorting and actions

        #region Current cell and selection

        /// <summary>
        /// Sets the current cell without raising events.
        /// </summary>
        private void SetCurCellCore(iGCellNavigator cell)
        {
            // Invalidated before and after the assignment so both the old and the new current
            // cell, or row, are repainted.
            InvalidateCurrentCellOrRowIfNecessary();
            fCurCell = cell;
            InvalidateCurrentCellOrRowIfNecessary();
        }

        /// <summary>
        /// Makes a cell current ((-1, -1) clears). With SelectionMode One the new current cell, or
        /// its row in row mode, becomes the only selection. Raises CurCellChanged, and CurRowChanged
        /// when the row changes.
        /// </summary>
        private void SetCurCell(int rowIndex, int colIndex)
        {
            // Setting the same cell again returns early, so no events are raised.
            if (rowIndex == fCurCell.RowIndex && colIndex == fCurCell.ColIndex)
                return;
            // The previous row is captured so CurRowChanged is raised only when the row really
            // changes.
            int prevRow = fCurCell.RowIndex;
            // Any negative row index clears the current cell to Empty whatever the column.
            SetCurCellCore(rowIndex < 0 ? iGCellNavigator.Empty : new iGCellNavigator(rowIndex, colIndex));
            ScrollRowIntoView(rowIndex);
            // In single selection the new current cell, or its row, is also selected, which clears
            // the previous selection.
            if (rowIndex >= 0 && fSelectionMode == iGSelectionMode.One)
            {
                if (fRowMode)
                    SetRowSelected(fRows[rowIndex], true);
                else
                    SetCellSelected(fRows[rowIndex], fCols[colIndex], true);
            }
            // CurCellChanged always comes first. Example: moving from (2, 1) to (2, 3) raises only
            // CurCellChanged, while moving on to (4, 3) raises both events.
            DoCurCellChanged();
            if (prevRow != fCurCell.RowIndex)
                DoCurRowChanged();
        }

        /// <summary>
        /// Makes a row current, keeping the current column (else the first visible one); -1 clears.
        /// </summary>
        private void SetCurRow(int rowIndex)
        {
            if (rowIndex < 0)
            {
                SetCurCell(-1, -1);
                return;
            }
            // The current column is kept; if there is none, the first visible column is used, or
            // column 0 when none is visible.
            int colIndex = fCurCell.ColIndex;
            if (colIndex < 0)
            {
                iGCol col = fCols.Find(c => c.Visible);
                colIndex = col != null ? col.Index : 0;
            }
            SetCurCell(rowIndex, colIndex);
        }

        internal void SetRowSelected(iGRowItem row, bool selected)
        {
            // In single selection everything is cleared first, which also resets row.Selected, so
            // reselecting an already selected row passes the check below and still raises
            // SelectionChanged.
            if (selected && fSelectionMode == iGSelectionMode.One)
                ClearSelection();
            // Otherwise an unchanged flag returns without repainting or raising events.
            if (row.Selected == selected)
                return;
            row.Selected = selected;
            // Only the row cache is marked stale here; the cell cache is also stale only when
            // ClearSelection ran above.
            fSelectedRowsValid = false;
            InvalidateRow(row.Index);
            DoSelectionChanged();
        }

        internal void SetCellSelected(iGRowItem row, iGCol col, bool selected)
        {
            // Same flow as SetRowSelected, applied to the cell item at the column's index.
            iGCellItem cell = row.Cells[col.Index];
            if (selected && fSelectionMode == iGSelectionMode.One)
                ClearSelection();
            if (cell.Selected == selected)
                return;
            cell.Selected = selected;
            fSelectedCellsValid = false;
            InvalidateCell(row.Index, col.Index);
            DoSelectionChanged();
        }

        /// <summary>
        /// Deselects every row and cell (no event).
        /// </summary>
        private void ClearSelection()
        {
            // Every row and every cell of each row is reset, whatever the current mode.
            foreach (iGRowItem row in fRows)
            {
                row.Selected = false;
                foreach (iGCellItem cell in row.Cells)
                    cell.Selected = false;
            }
            // Both caches are marked stale and the selected items repainted; any SelectionChanged
            // is left to the caller.
            OnSelectionStorageChanged();
            InvalidateSelected();
        }

        /// <summary>
        /// After RowMode, SelectionMode or RowSelectionInCellMode changes: row mode keeps only
        /// selected rows, cell mode only selected cells, and SelectionMode One at most one of them.
        /// </summary>
        private void AdjustSelectionOnModeChanged()
        {
            // keptOne records whether any selected row or cell has survived so far, walking rows
            // in order and each row's cells after the row.
            bool keptOne = false;
            foreach (iGRowItem row in fRows)
            {
                // A row stays selected only in row mode and, under single selection, only if
                // nothing was kept before it.
                row.Selected &= fRowMode && !(keptOne && fSelectionMode == iGSelectionMode.One);
                keptOne |= row.Selected;
                foreach (iGCellItem cell in row.Cells)
                {
                    // Cells follow the opposite rule and are kept only in cell mode. Example: in
                    // cell mode with SelectionMode One and cells (0,2) and (3,1) selected, (0,2)
                    // is kept and (3,1) is cleared.
                    cell.Selected &= !fRowMode && !(keptOne && fSelectionMode == iGSelectionMode.One);
                    keptOne |= cell.Selected;
                }
            }
            // Flags are changed directly, so nothing is repainted and no SelectionChanged is
            // raised here; only the caches are marked stale.
            OnSelectionStorageChanged();
        }

        /// <summary>
        /// Marks the selected lists out of date after rows or columns were added, removed or moved.
        /// </summary>
        private void OnSelectionStorageChanged()
        {
            // The cached lists hold index-based items, so changes to rows, columns or selection
            // flags go through here or clear the flags directly.
            fSelectedCellsValid = false;
            fSelectedRowsValid = false;
        }

        internal void AdjustSelectedCellsCollection()
        {
            // Rebuilds only when stale; otherwise the cached list is reused as it is.
            if (fSelectedCellsValid)
                return;
            fSelectedCells.Clear();
            // Walks rows in index order and each row's cells in column order, so the list runs row
            // first, then column.
            foreach (iGRowItem row in fRows)
                for (int c = 0; c < row.Cells.Count; c++)
                    if (row.Cells[c].Selected)
                        fSelectedCells.Add(new iGCell(this, row.Index, c));
            fSelectedCellsValid = true;
        }

        internal void AdjustSelectedRowsCollection()
        {
            if (fSelectedRowsValid)
                return;
            // Same lazy rebuild for rows, in row index order.
            fSelectedRows.Clear();
            foreach (iGRowItem row in fRows)
                if (row.Selected)
                    fSelectedRows.Add(new iGRow(this, row.Index));
            fSelectedRowsValid = true;
        }

        #endregion Current cell and selection

        #endregion Methods
    }
}
