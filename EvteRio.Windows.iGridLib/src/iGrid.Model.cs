/*
 * Holds the grid's data model and its public wrappers. Rows are stored as iGRowItem objects in the
 * grid's fRows, and each one keeps one iGCellItem per column, while columns are stored as the
 * iGCol objects themselves in fCols. iGRow and iGCell are thin views built anew on every indexer
 * or enumerator step, and they keep references to the stored items, so they read the current Index
 * instead of a number fixed when they were made. iGCellStyle keeps each setting as a nullable or
 * marker value that FillNotSetFrom merges level by level. Setters that change sizes call
 * RecalcLayout, and those that change only looks invalidate.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    #region Storage

    /// <summary>
    /// One row of the grid as it is stored. The public iGRow and iGCell objects point at it, so
    /// they stay on their row when rows are sorted or moved. Index is renumbered after every move.
    /// </summary>
    internal class iGRowItem
    {
        /// <summary>
        /// iGRow.Index and iGCell.RowIndex read this field instead of caching a number, so a
        /// wrapper made before a sort or MoveRow reports where its row is now.
        /// </summary>
        public int Index;
        public string Key;
        public object Tag;
        /// <summary>
        /// A hidden row stays in fRows, but HitTest, GetRowTop and GetCellBounds skip it, so it
        /// takes no vertical room and gets Empty bounds.
        /// </summary>
        public bool Visible = true;
        /// <summary>
        /// No initializer here. GetRowTop and HitTest add up the Height of the visible rows above a
        /// row to place its top edge.
        /// </summary>
        public int Height;
        public int Level;
        public iGTreeButtonState TreeButton;
        /// <summary>
        /// The row-mode selection flag. The grid's SetRowSelected changes it (through
        /// iGRow.Selected and SelectCellByUser) so that the grid can update its own selection state
        /// too.
        /// </summary>
        public bool Selected;
        public iGRowType Type;
        /// <summary>
        /// Each row starts with its own empty style, but iGRow.CellStyle stores whatever reference
        /// it is given. Assigning one style object to several rows means a change to it shows in
        /// all of them.
        /// </summary>
        public iGCellStyle CellStyle = new iGCellStyle();
        /// <summary>The cells in column index order.</summary>
        public List<iGCellItem> Cells = new List<iGCellItem>();
    }

    /// <summary>
    /// One per column, held in the row's Cells list. iGCell finds it by column index, so the list
    /// position must match the iGCol's Index.
    /// </summary>
    internal class iGCellItem
    {
        public object Value;
        public object AuxValue;
        /// <summary>
        /// Starts at -1, which lies outside the non-negative index range of any ImageList.
        /// </summary>
        public int ImageIndex = -1;
        public ImageList ImageList;
        /// <summary>
        /// The cell-mode selection flag, changed through the grid's SetCellSelected.
        /// </summary>
        public bool Selected;
        /// <summary>The cell's own settings; NotSet ones come from the row, column and grid.</summary>
        public iGCellStyle Style = new iGCellStyle();
    }

    #endregion

    #region Styles

    /// <summary>
    /// Cell settings of a cell, row or column. A setting that is not set (null, Color.Empty,
    /// iGBool.NotSet) is taken from the next level: cell, then row, then column, then grid.
    /// </summary>
    public class iGCellStyle
    {
        /// <summary>
        /// A null value means not set. The public getters fold null into a default, so only these
        /// raw fields tell whether this level set a value, and FillNotSetFrom reads the fields for
        /// that reason.
        /// </summary>
        internal iGCellType? fType;
        internal iGContentAlignment? fTextAlign;
        internal iGContentAlignment? fImageAlign;
        internal iGCustomDrawFlags? fCustomDrawFlags;
        internal iGCellFlags? fFlags;
        /// <summary>
        /// Color.Empty is the not-set marker here. The BackColor getter returns it as is, so
        /// callers must resolve it against the other levels themselves.
        /// </summary>
        internal Color fBackColor = Color.Empty;
        /// <summary>
        /// iGBool.NotSet is the marker for both flags. The getters return it unchanged instead of
        /// picking a default.
        /// </summary>
        internal iGBool fReadOnly = iGBool.NotSet;
        internal iGBool fSelectable = iGBool.NotSet;
        /// <summary>
        /// null means not set. This field and fDropDownControl are references that merging and
        /// Clone share instead of copying.
        /// </summary>
        internal Font fFont;
        internal iGDropDownList fDropDownControl;

        /// <summary>
        /// Every field keeps its initializer, so a new style has no settings at all. Clone depends
        /// on that.
        /// </summary>
        public iGCellStyle()
        {
        }

        /// <summary>
        /// The designers pass True; every setting starts not set either way.
        /// </summary>
        public iGCellStyle(bool emptyAsNotSet)
        {
        }

        [Description(iGPropGridDescriptions.cCellStyleType)]
        public iGCellType Type
        {
            // A style that never set a type reads as Text. After Type = Check it reads Check, and
            // a style that later takes its not-set settings from this one gets Check as well.
            get { return fType ?? iGCellType.Text; }
            // The property is not nullable, so once this is set it cannot go back to not set
            // through this setter.
            set { fType = value; }
        }

        [Description(iGPropGridDescriptions.cStyleTextAlign)]
        public iGContentAlignment TextAlign
        {
            // Reads MiddleLeft until it is set; FillNotSetFrom still treats the field as empty.
            get { return fTextAlign ?? iGContentAlignment.MiddleLeft; }
            set { fTextAlign = value; }
        }

        [Description(iGPropGridDescriptions.cStyleImageAlign)]
        public iGContentAlignment ImageAlign
        {
            get { return fImageAlign ?? iGContentAlignment.MiddleLeft; }
            set { fImageAlign = value; }
        }

        [Description(iGPropGridDescriptions.cStyleCustomDrawFlags)]
        public iGCustomDrawFlags CustomDrawFlags
        {
            get { return fCustomDrawFlags ?? iGCustomDrawFlags.None; }
            set { fCustomDrawFlags = value; }
        }

        [Description(iGPropGridDescriptions.cCellStyleFlags)]
        public iGCellFlags Flags
        {
            // With nothing set, both the text and the image are displayed.
            get { return fFlags ?? (iGCellFlags.DisplayText | iGCellFlags.DisplayImage); }
            set { fFlags = value; }
        }

        [Description(iGPropGridDescriptions.cStyleBackColor)]
        public Color BackColor
        {
            get { return fBackColor; }
            set { fBackColor = value; }
        }

        [Description(iGPropGridDescriptions.cCellStyleReadOnly)]
        public iGBool ReadOnly
        {
            get { return fReadOnly; }
            set { fReadOnly = value; }
        }

        [Description(iGPropGridDescriptions.cCellStyleSelectable)]
        public iGBool Selectable
        {
            get { return fSelectable; }
            set { fSelectable = value; }
        }

        [Description(iGPropGridDescriptions.cStyleFont)]
        public Font Font
        {
            get { return fFont; }
            set { fFont = value; }
        }

        [Description(iGPropGridDescriptions.cStyleDropDownControl)]
        public iGDropDownList DropDownControl
        {
            get { return fDropDownControl; }
            set { fDropDownControl = value; }
        }

        /// <summary>
        /// Takes every setting this style leaves not set from the given style.
        /// </summary>
        internal void FillNotSetFrom(iGCellStyle s)
        {
            // A missing level leaves this style unchanged, so callers can pass a null row, column
            // or grid style.
            if (s == null)
                return;
            // ?? keeps this style's own value and takes s's only where this one is null. If this
            // style has fType Check and s has Text, it stays Check. If fTextAlign is null and s
            // has MiddleRight, it becomes MiddleRight.
            fType = fType ?? s.fType;
            fTextAlign = fTextAlign ?? s.fTextAlign;
            fImageAlign = fImageAlign ?? s.fImageAlign;
            fCustomDrawFlags = fCustomDrawFlags ?? s.fCustomDrawFlags;
            fFlags = fFlags ?? s.fFlags;
            // IsEmpty is true only for Color.Empty, so a real color set here, even a transparent
            // one, is kept.
            if (fBackColor.IsEmpty) fBackColor = s.fBackColor;
            if (fReadOnly == iGBool.NotSet) fReadOnly = s.fReadOnly;
            if (fSelectable == iGBool.NotSet) fSelectable = s.fSelectable;
            // The Font and iGDropDownList objects are shared with s, not copied.
            fFont = fFont ?? s.fFont;
            fDropDownControl = fDropDownControl ?? s.fDropDownControl;
        }

        /// <summary>
        /// A new style has nothing set, so merging this one into it copies every setting. Changing
        /// a value type setting on the copy leaves the original as it was, but Font and
        /// DropDownControl stay the same objects.
        /// </summary>
        internal iGCellStyle Clone()
        {
            iGCellStyle s = new iGCellStyle();
            s.FillNotSetFrom(this);
            return s;
        }
    }

    /// <summary>
    /// Column header settings. Only TextAlign has a not-set state, through null. SortInfoVisible
    /// uses iGBool.NotSet, and TextFormatFlags has no marker.
    /// </summary>
    public class iGColHdrStyle
    {
        internal iGContentAlignment? fTextAlign;
        /// <summary>
        /// No marker exists, so this starts at the enum's default value and always counts as set.
        /// </summary>
        internal iGStringFormatFlags fTextFormatFlags;
        internal iGBool fSortInfoVisible = iGBool.NotSet;
        internal Font fFont;

        public iGColHdrStyle()
        {
        }

        /// <summary>
        /// The designers pass True; every setting starts not set either way.
        /// </summary>
        public iGColHdrStyle(bool emptyAsNotSet)
        {
        }

        [Description(iGPropGridDescriptions.cStyleTextAlign)]
        public iGContentAlignment TextAlign
        {
            get { return fTextAlign ?? iGContentAlignment.MiddleLeft; }
            set { fTextAlign = value; }
        }

        [Description(iGPropGridDescriptions.cStyleTextFormatFlags)]
        public iGStringFormatFlags TextFormatFlags
        {
            get { return fTextFormatFlags; }
            set { fTextFormatFlags = value; }
        }

        [Description(iGPropGridDescriptions.cColHdrStyleSortInfoVisible)]
        public iGBool SortInfoVisible
        {
            get { return fSortInfoVisible; }
            set { fSortInfoVisible = value; }
        }

        [Description(iGPropGridDescriptions.cStyleFont)]
        public Font Font
        {
            get { return fFont; }
            set { fFont = value; }
        }

        internal iGColHdrStyle Clone()
        {
            // MemberwiseClone is a shallow copy, so the clone and the pattern share one Font
            // object.
            return (iGColHdrStyle)MemberwiseClone();
        }
    }

    #endregion

    #region Rows, columns and cells

    /// <summary>
    /// A view of one stored row. The indexer and the enumerator make a new iGRow on every call, so
    /// two views of one row are different objects.
    /// </summary>
    public class iGRow
    {
        internal readonly iGrid fGrid;
        internal readonly iGRowItem fItem;

        internal iGRow(iGrid grid, int rowIndex)
        {
            fGrid = grid;
            // The row item is taken once, here. The view keeps that item through later moves and
            // sorts, and its Index follows them.
            fItem = grid.fRows[rowIndex];
        }

        /// <summary>
        /// Setting the index moves the row there; the rows in between shift by one.
        /// </summary>
        public int Index
        {
            get { return fItem.Index; }
            // Moves the row from where it is now, read from the item, to the given index.
            set { fGrid.MoveRow(fItem.Index, value); }
        }

        [Description(iGPropGridDescriptions.cRowPatternKey)]
        public string Key
        {
            get { return fItem.Key; }
            set { fItem.Key = value; }
        }

        public object Tag
        {
            get { return fItem.Tag; }
            set { fItem.Tag = value; }
        }

        /// <summary>
        /// A hidden row keeps its index and is still counted and enumerated.
        /// </summary>
        [Description(iGPropGridDescriptions.cRowPatternVisible)]
        public bool Visible
        {
            get { return fItem.Visible; }
            set
            {
                fItem.Visible = value;
                // RecalcLayout lays the grid out again only while redraw is on and no
                // initialization is running. Otherwise the change shows at the next layout.
                fGrid.RecalcLayout();
            }
        }

        [Description(iGPropGridDescriptions.cRowPatternLevel)]
        public int Level
        {
            get { return fItem.Level; }
            // Level and TreeButton are stored without relayout or repaint.
            set { fItem.Level = value; }
        }

        [Description(iGPropGridDescriptions.cRowPatternTreeButton)]
        public iGTreeButtonState TreeButton
        {
            get { return fItem.TreeButton; }
            set { fItem.TreeButton = value; }
        }

        public bool Selected
        {
            get { return fItem.Selected; }
            // Goes through the grid instead of writing the flag, so the grid's selection state
            // stays in step.
            set { fGrid.SetRowSelected(fItem, value); }
        }

        [Description(iGPropGridDescriptions.cRowPatternCellStyle)]
        public iGCellStyle CellStyle
        {
            get { return fItem.CellStyle; }
            set { fItem.CellStyle = value; }
        }

        public iGRowCellCollection Cells
        {
            // A new collection on every read, tied to this row view.
            get { return new iGRowCellCollection(this); }
        }
    }

    /// <summary>
    /// A column as it is stored; Cols holds these objects themselves.
    /// </summary>
    public class iGCol
    {
        internal readonly iGrid fGrid;
        /// <summary>
        /// Index exposes this read-only. The grid keeps it equal to the column's place in fCols,
        /// which GetColAt returns as a hit column.
        /// </summary>
        internal int fIndex;
        internal iGColHdrData fHdrData;
        private string fKey;
        private object fTag;
        private int fWidth;
        private bool fVisible = true;
        private bool fAllowSizing = true;
        private bool fAllowMoving = true;
        private bool fAllowGrouping = true;
        /// <summary>
        /// ByValue by default, so a header click sorts by any column unless SortType is set to
        /// None.
        /// </summary>
        private iGSortType fSortType = iGSortType.ByValue;
        private object fDefaultCellValue;
        private iGCellStyle fCellStyle;

        /// <summary>
        /// The width is stored as given, and the column starts visible and sizable.
        /// </summary>
        internal iGCol(iGrid grid, int index, string key, string text, int width)
        {
            fGrid = grid;
            fIndex = index;
            fKey = key;
            fWidth = width;
            // The designers share their DefaultCol style objects between grids, so every column
            // gets its own copies.
            fCellStyle = grid.DefaultCol.CellStyle.Clone();
            // The header text and a shallow copy of DefaultCol's header style go into the header
            // data. The copy's Font is shared with the pattern.
            fHdrData = new iGColHdrData(text, iGColHdrData.cDefaultImageIndex, grid.DefaultCol.ColHdrStyle.Clone());
        }

        public int Index { get { return fIndex; } }

        [Description(iGPropGridDescriptions.cColPatternKey)]
        public string Key
        {
            get { return fKey; }
            set { fKey = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternText)]
        public string Text
        {
            // A null header value shows as "".
            get { return fHdrData.Value == null ? "" : fHdrData.Value.ToString(); }
            set
            {
                fHdrData.Value = value;
                // Header text can change the header's height (AutoHeight relies on the layout for
                // it), so the layout is recomputed.
                fGrid.RecalcLayout();
            }
        }

        public object Tag
        {
            get { return fTag; }
            set { fTag = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternWidth)]
        public int Width
        {
            get { return fWidth; }
            set
            {
                // GetCellBounds, GetColAt and HitTest add up the widths of visible columns, so
                // every column to the right moves with this one.
                fWidth = value;
                fGrid.RecalcLayout();
            }
        }

        [Description(iGPropGridDescriptions.cColPatternVisible)]
        public bool Visible
        {
            get { return fVisible; }
            set
            {
                // A hidden column is skipped by GetColAt and GetCellBounds, so the columns after
                // it close up.
                fVisible = value;
                fGrid.RecalcLayout();
            }
        }

        [Description(iGPropGridDescriptions.cColPatternAllowSizing)]
        public bool AllowSizing
        {
            get { return fAllowSizing; }
            set { fAllowSizing = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternAllowMoving)]
        public bool AllowMoving
        {
            get { return fAllowMoving; }
            set { fAllowMoving = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternAllowGrouping)]
        public bool AllowGrouping
        {
            get { return fAllowGrouping; }
            set { fAllowGrouping = value; }
        }

        /// <summary>
        /// A column sorts by its cell values unless this is None.
        /// </summary>
        [Description(iGPropGridDescriptions.cColPatternSortType)]
        public iGSortType SortType
        {
            get { return fSortType; }
            set { fSortType = value; }
        }

        /// <summary>
        /// The Value of the cells of rows added later.
        /// </summary>
        [Description(iGPropGridDescriptions.cColPatternDefaultCellValue)]
        public object DefaultCellValue
        {
            get { return fDefaultCellValue; }
            set { fDefaultCellValue = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternCellStyle)]
        public iGCellStyle CellStyle
        {
            get { return fCellStyle; }
            set
            {
                fCellStyle = value;
                // Unlike the constructor, this stores the given object itself with no copy. The
                // whole grid is invalidated because any cell of the column may look different.
                fGrid.Invalidate();
            }
        }

        [Description(iGPropGridDescriptions.cColPatternColHdrStyle)]
        public iGColHdrStyle ColHdrStyle
        {
            get { return fHdrData.Style; }
            set
            {
                fHdrData.Style = value;
                // The header style can change header text size, so the layout is recomputed
                // instead of only repainting.
                fGrid.RecalcLayout();
            }
        }

        public iGColCellCollection Cells
        {
            // A new collection on every read, bound to this column object.
            get { return new iGColCellCollection(this); }
        }

        /// <summary>
        /// Fits the width to the header text (the widest of its lines) and to the cell contents.
        /// </summary>
        public void AutoWidth()
        {
            // Width becomes the widest header line or cell plus padding on both sides. Header
            // lines of 30 and 35 pixels and a widest cell of 50 give 50 + 2 * cCellTextPadding.
            int width = 0;
            // With no header font of its own, the grid's Font is used for measuring.
            Font hdrFont = ColHdrStyle.Font ?? fGrid.Font;
            // Splits on CRLF and on LF. A lone CR does not start a new line.
            foreach (string line in Text.Split(new string[] { "\r\n", "\n" }, StringSplitOptions.None))
                width = Math.Max(width, TextRenderer.MeasureText(line, hdrFont).Width);
            // Every row in fRows is measured, hidden ones included.
            for (int r = 0; r < fGrid.fRows.Count; r++)
                width = Math.Max(width, fGrid.GetCellContentWidth(r, fIndex));
            // Setting Width, not the field, also calls RecalcLayout.
            Width = width + 2 * iGrid.cCellTextPadding;
        }
    }

    /// <summary>
    /// A cell, found through its row object and its column object.
    /// </summary>
    public class iGCell
    {
        /// <summary>
        /// All four are set in the constructor. The row item and the column object follow moves,
        /// and the cell item keeps its data.
        /// </summary>
        internal readonly iGrid fGrid;
        internal readonly iGRowItem fRow;
        internal readonly iGCol fCol;
        internal readonly iGCellItem fItem;

        internal iGCell(iGrid grid, int rowIndex, int colIndex)
        {
            fGrid = grid;
            fRow = grid.fRows[rowIndex];
            fCol = grid.fCols[colIndex];
            // The cell item is found by column index at creation, so the view keeps pointing at
            // the same data after later sorts.
            fItem = fRow.Cells[colIndex];
        }

        /// <summary>
        /// Read from the row item and the column object, so both follow moves made after this view
        /// was created.
        /// </summary>
        public int RowIndex { get { return fRow.Index; } }
        public int ColIndex { get { return fCol.Index; } }
        /// <summary>
        /// A new row view on every read, looked up by the row's current index.
        /// </summary>
        public iGRow Row { get { return new iGRow(fGrid, fRow.Index); } }
        public iGCol Col { get { return fCol; } }

        public object Value
        {
            get { return fItem.Value; }
            set
            {
                fItem.Value = value;
                Invalidate();
            }
        }

        public object AuxValue
        {
            get { return fItem.AuxValue; }
            set { fItem.AuxValue = value; }
        }

        /// <summary>
        /// The text the cell shows for its value; "" for an empty cell.
        /// </summary>
        public string Text
        {
            // Convert.ToString formats with the current culture, so a number or a date can show
            // differently on another machine.
            get { return fItem.Value == null ? "" : Convert.ToString(fItem.Value); }
        }

        [Description(iGPropGridDescriptions.cCellType)]
        public iGCellType Type
        {
            // The getter resolves the type through the grid's effective style, but the setter
            // writes only this cell's own style. A cell with no type of its own can read as the
            // row's or column's type.
            get { return fGrid.GetEffectiveCellStyle(RowIndex, ColIndex).Type; }
            set
            {
                fItem.Style.Type = value;
                Invalidate();
            }
        }

        /// <summary>
        /// The cell's own setting; NotSet means the row, column or grid decides.
        /// </summary>
        [Description(iGPropGridDescriptions.cCellReadOnly)]
        public iGBool ReadOnly
        {
            // Unlike Type, this returns the cell's raw setting, NotSet included, not the resolved
            // one.
            get { return fItem.Style.ReadOnly; }
            set { fItem.Style.ReadOnly = value; }
        }

        /// <summary>
        /// The cell's own setting; NotSet means the row, column or grid decides.
        /// </summary>
        [Description(iGPropGridDescriptions.cCellSelectable)]
        public iGBool Selectable
        {
            get { return fItem.Style.Selectable; }
            set { fItem.Style.Selectable = value; }
        }

        [Description(iGPropGridDescriptions.cCellFlags)]
        public iGCellFlags Flags
        {
            get { return fGrid.GetEffectiveCellStyle(RowIndex, ColIndex).Flags; }
            set
            {
                fItem.Style.Flags = value;
                Invalidate();
            }
        }

        /// <summary>
        /// The cell's own font; null when it uses the row's, column's or grid's.
        /// </summary>
        [Description(iGPropGridDescriptions.cCellFont)]
        public Font Font
        {
            // The raw cell font. The effective font is resolved elsewhere.
            get { return fItem.Style.Font; }
            set
            {
                fItem.Style.Font = value;
                Invalidate();
            }
        }

        [Description(iGPropGridDescriptions.cCellImageIndex)]
        public int ImageIndex
        {
            get { return fItem.ImageIndex; }
            set
            {
                fItem.ImageIndex = value;
                Invalidate();
            }
        }

        [Description(iGPropGridDescriptions.cCellImageList)]
        public ImageList ImageList
        {
            get { return fItem.ImageList; }
            set
            {
                fItem.ImageList = value;
                Invalidate();
            }
        }

        public bool Selected
        {
            get { return fItem.Selected; }
            // Goes through the grid so that its selection state is updated together with the flag.
            set { fGrid.SetCellSelected(fRow, fCol, value); }
        }

        /// <summary>
        /// Uses the current indices, so the repaint lands where the cell is now. InvalidateCell
        /// does nothing while redraw is off.
        /// </summary>
        private void Invalidate()
        {
            fGrid.InvalidateCell(RowIndex, ColIndex);
        }
    }

    /// <summary>
    /// Stores plain indices, not item references, so unlike iGRow and iGCell it does not follow
    /// rows or columns when they move.
    /// </summary>
    public class iGColHdr
    {
        internal readonly iGrid fGrid;
        internal readonly int fRowIndex;
        internal readonly int fColIndex;

        internal iGColHdr(iGrid grid, int rowIndex, int colIndex)
        {
            fGrid = grid;
            fRowIndex = rowIndex;
            fColIndex = colIndex;
        }
    }

    #endregion

    #region Collections

    public class iGRowCollection : IEnumerable
    {
        private readonly iGrid fGrid;

        internal iGRowCollection(iGrid grid)
        {
            fGrid = grid;
        }

        /// <summary>Hidden rows included.</summary>
        public int Count { get { return fGrid.fRows.Count; } }

        public iGRow this[int index]
        {
            // A new view on every access, built from the row at that index right now.
            get { return new iGRow(fGrid, index); }
        }

        public iGRow Add()
        {
            // The value AddRows returns is taken as the index of the new row.
            return new iGRow(fGrid, fGrid.AddRows(1));
        }

        public void AddRange(int count)
        {
            // Adds the rows without making views of them.
            fGrid.AddRows(count);
        }

        public void Clear()
        {
            fGrid.ClearRows();
        }

        /// <summary>
        /// Passes false as the second argument, where the indexers pass true, and counts any index
        /// of 0 or more as found.
        /// </summary>
        public bool KeyExists(string key)
        {
            return fGrid.GetRowIndexByKey(key, false) >= 0;
        }

        public IEnumerator GetEnumerator()
        {
            // Count is read again on each step, and every yield makes a fresh view of the row at
            // that index.
            for (int i = 0; i < fGrid.fRows.Count; i++)
                yield return new iGRow(fGrid, i);
        }
    }

    public class iGColCollection : IEnumerable
    {
        private readonly iGrid fGrid;

        internal iGColCollection(iGrid grid)
        {
            fGrid = grid;
        }

        public int Count { get { return fGrid.fCols.Count; } }

        public iGCol this[int index]
        {
            // Returns the stored iGCol itself, so every access gives the same object, unlike rows.
            get { return fGrid.fCols[index]; }
        }

        /// <summary>Column keys are matched without regard to case.</summary>
        public iGCol this[string key]
        {
            get { return fGrid.fCols[fGrid.GetColIndexByKey(key, true)]; }
        }

        public iGCol Add()
        {
            // No key or text, and the default column width.
            return Add(null, null, iGrid.cDefaultColWidth);
        }

        public iGCol Add(string key, string text)
        {
            return Add(key, text, iGrid.cDefaultColWidth);
        }

        public iGCol Add(string key, string text, int width)
        {
            return fGrid.AddCol(key, text, width);
        }

        public void AddRange(int count)
        {
            // Adds count columns one by one through Add(), so each gets its own copies of the
            // DefaultCol styles. Zero or a negative count adds none.
            for (int i = 0; i < count; i++)
                Add();
        }

        public void Clear()
        {
            fGrid.ClearCols();
        }

        public bool KeyExists(string key)
        {
            return fGrid.GetColIndexByKey(key, false) >= 0;
        }

        public IEnumerator GetEnumerator()
        {
            // Enumerates a snapshot from ToArray, so adding or removing columns during the loop
            // does not disturb it.
            return fGrid.fCols.ToArray().GetEnumerator();
        }
    }

    /// <summary>
    /// grid.Cells: a cell by row and column, each given by index or key; enumerates every cell row
    /// by row.
    /// </summary>
    public class iGCellCollection : IEnumerable
    {
        private readonly iGrid fGrid;

        internal iGCellCollection(iGrid grid)
        {
            fGrid = grid;
        }

        public iGCell this[int rowIndex, int colIndex]
        {
            get { return new iGCell(fGrid, rowIndex, colIndex); }
        }

        public iGCell this[int rowIndex, string colKey]
        {
            get { return new iGCell(fGrid, rowIndex, fGrid.GetColIndexByKey(colKey, true)); }
        }

        public iGCell this[string rowKey, string colKey]
        {
            // Both keys are resolved with true passed, as the other key indexers do.
            get { return new iGCell(fGrid, fGrid.GetRowIndexByKey(rowKey, true), fGrid.GetColIndexByKey(colKey, true)); }
        }

        public IEnumerator GetEnumerator()
        {
            // Row by row, then column by column, hidden rows and columns included. Both counts are
            // read again on each step.
            for (int r = 0; r < fGrid.fRows.Count; r++)
                for (int c = 0; c < fGrid.fCols.Count; c++)
                    yield return new iGCell(fGrid, r, c);
        }
    }

    /// <summary>row.Cells: the row's cell in a column given by key or index.</summary>
    public class iGRowCellCollection
    {
        private readonly iGRow fRow;

        internal iGRowCellCollection(iGRow row)
        {
            fRow = row;
        }

        public iGCell this[string colKey]
        {
            // Uses the row view's current Index, so it follows the row if it moved.
            get { return new iGCell(fRow.fGrid, fRow.Index, fRow.fGrid.GetColIndexByKey(colKey, true)); }
        }
    }

    /// <summary>col.Cells: the column's cell in a row given by key; enumerates the column's cells.</summary>
    public class iGColCellCollection : IEnumerable
    {
        private readonly iGCol fCol;

        internal iGColCellCollection(iGCol col)
        {
            fCol = col;
        }

        public iGCell this[string rowKey]
        {
            // The row is found by key and the column by its current Index.
            get { return new iGCell(fCol.fGrid, fCol.fGrid.GetRowIndexByKey(rowKey, true), fCol.Index); }
        }

        public IEnumerator GetEnumerator()
        {
            for (int r = 0; r < fCol.fGrid.fRows.Count; r++)
                yield return new iGCell(fCol.fGrid, r, fCol.Index);
        }
    }

    /// <summary>
    /// The selected cells in row, then column order.
    /// </summary>
    public class iGSelectedCellsCollection
    {
        private readonly iGrid fGrid;
        private readonly List<iGCell> fList;

        internal iGSelectedCellsCollection(iGrid grid, List<iGCell> list)
        {
            fGrid = grid;
            fList = list;
        }

        public int Count
        {
            get
            {
                // The grid brings the shared list up to date before Count is read. fList is the
                // grid's own list, held by reference.
                fGrid.AdjustSelectedCellsCollection();
                return fList.Count;
            }
        }

        public iGCell this[int index]
        {
            get
            {
                // The same refresh comes before indexing, so an index is checked against the
                // updated list.
                fGrid.AdjustSelectedCellsCollection();
                return fList[index];
            }
        }
    }

    /// <summary>
    /// The selected rows in index order.
    /// </summary>
    public class iGSelectedRowsCollection
    {
        private readonly iGrid fGrid;
        private readonly List<iGRow> fList;

        internal iGSelectedRowsCollection(iGrid grid, List<iGRow> list)
        {
            fGrid = grid;
            fList = list;
        }

        public int Count
        {
            get
            {
                fGrid.AdjustSelectedRowsCollection();
                return fList.Count;
            }
        }

        public iGRow this[int index]
        {
            get
            {
                fGrid.AdjustSelectedRowsCollection();
                return fList[index];
            }
        }
    }

    #endregion

    #region Sorting

    /// <summary>
    /// The sort keys used by iGrid.Sort: column keys in order (primary first), each with its order.
    /// </summary>
    public class iGSortObject
    {
        /// <summary>
        /// Kept in priority order. SortByColHdr reads this list directly to decide whether a header
        /// click reverses the order. Duplicate keys are not checked here.
        /// </summary>
        internal readonly List<KeyValuePair<string, iGSortOrder>> fItems = new List<KeyValuePair<string, iGSortOrder>>();

        public void Clear()
        {
            fItems.Clear();
        }

        public void Add(string colKey)
        {
            // Ascending is the order when none is given.
            Add(colKey, iGSortOrder.Ascending);
        }

        public void Add(string colKey, iGSortOrder order)
        {
            fItems.Add(new KeyValuePair<string, iGSortOrder>(colKey, order));
        }
    }

    #endregion

    #region Patterns and parts

    /// <summary>
    /// DefaultRow and DefaultAutoGroupRow: the settings of the rows added later.
    /// </summary>
    public class iGRowPattern
    {
        private int fHeight = iGrid.cDefaultRowHeight;
        private int fNormalCellHeight = iGrid.cDefaultRowHeight;

        [DefaultValue(iGrid.cDefaultRowHeight)]
        [Description(iGPropGridDescriptions.cRowPatternHeight)]
        public int Height
        {
            get { return fHeight; }
            set
            {
                // iGrid.CheckRowHeight runs before the value is stored, so every new height passes
                // the same check as Header.Height.
                iGrid.CheckRowHeight(value);
                fHeight = value;
            }
        }

        [DefaultValue(iGrid.cDefaultRowHeight)]
        [Description(iGPropGridDescriptions.cRowPatternNormalCellHeight)]
        public int NormalCellHeight
        {
            get { return fNormalCellHeight; }
            set
            {
                iGrid.CheckRowHeight(value);
                fNormalCellHeight = value;
            }
        }
    }

    /// <summary>
    /// DefaultCol and RowTextCol. Cols.Add copies these styles into the new column.
    /// </summary>
    public class iGColPattern
    {
        /// <summary>
        /// The iGCol constructor clones these, so changing a DefaultCol style later affects only
        /// columns added after the change.
        /// </summary>
        private iGCellStyle fCellStyle = new iGCellStyle();
        private iGColHdrStyle fColHdrStyle = new iGColHdrStyle();

        [Description(iGPropGridDescriptions.cColPatternCellStyle)]
        public iGCellStyle CellStyle
        {
            get { return fCellStyle; }
            set { fCellStyle = value; }
        }

        [Description(iGPropGridDescriptions.cColPatternColHdrStyle)]
        public iGColHdrStyle ColHdrStyle
        {
            get { return fColHdrStyle; }
            set { fColHdrStyle = value; }
        }
    }

    /// <summary>
    /// The column header (one header row).
    /// </summary>
    public class iGHeader
    {
        private readonly iGrid fGrid;
        internal iGHdrRowData fData;

        internal iGHeader(iGrid grid)
        {
            fGrid = grid;
            // The header starts visible at the default row height.
            fData.Height = iGrid.cDefaultRowHeight;
            fData.Visible = true;
        }

        [DefaultValue(iGrid.cDefaultRowHeight)]
        [Description(iGPropGridDescriptions.cHeaderHeight)]
        public int Height
        {
            get { return fData.Height; }
            set
            {
                // The same height check as the row patterns, followed by relayout.
                iGrid.CheckRowHeight(value);
                fData.Height = value;
                fGrid.RecalcLayout();
            }
        }

        [DefaultValue(true)]
        [Description(iGPropGridDescriptions.cHeaderVisible)]
        public bool Visible
        {
            get { return fData.Visible; }
            set
            {
                fData.Visible = value;
                fGrid.RecalcLayout();
            }
        }

        /// <summary>
        /// Fits the header to its column texts: the layout grows it to them, and with no columns
        /// the height is kept.
        /// </summary>
        public void AutoHeight()
        {
            // Only triggers relayout. While redraw is off or initialization is running,
            // RecalcLayout does nothing, so the header is not fitted until a later layout.
            fGrid.RecalcLayout();
        }
    }

    public class iGTreeLines
    {
        private Color fColor = SystemColors.GrayText;

        [Description(iGPropGridDescriptions.cTreeLinesColor)]
        public Color Color
        {
            get { return fColor; }
            set { fColor = value; }
        }
    }

    public class iGGridLines
    {
        private readonly iGrid fGrid;
        /// <summary>
        /// Both is the default. The setter invalidates the whole grid, since every cell border may
        /// change.
        /// </summary>
        private iGGridLinesMode fMode = iGGridLinesMode.Both;

        internal iGGridLines(iGrid grid)
        {
            fGrid = grid;
        }

        [DefaultValue(iGGridLinesMode.Both)]
        [Description(iGPropGridDescriptions.cGridLinesMode)]
        public iGGridLinesMode Mode
        {
            get { return fMode; }
            set
            {
                fMode = value;
                fGrid.Invalidate();
            }
        }
    }

    /// <summary>
    /// The row header, at the near side of the cells. Hidden unless Visible is set.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class iGRowHeader
    {
        /// <summary>
        /// The header's fixed width. HitTest, GetCellBounds and GetRowHdrBounds all take it through
        /// EffectiveWidth.
        /// </summary>
        internal const int cDefaultWidth = 20;
        private readonly iGrid fGrid;
        /// <summary>
        /// Starts false, so the cells begin at the left edge of the area.
        /// </summary>
        private bool fVisible;

        internal iGRowHeader(iGrid grid)
        {
            fGrid = grid;
        }

        [DefaultValue(false)]
        [Description(iGPropGridDescriptions.cRowHdrVisible)]
        public bool Visible
        {
            get { return fVisible; }
            set
            {
                fVisible = value;
                fGrid.RecalcLayout();
            }
        }

        /// <summary>The cell control back color.</summary>
        internal Color EffectiveBackColor
        {
            // Read from the grid on every access, never stored.
            get { return fGrid.GetRowHdrParentBackColor(); }
        }

        /// <summary>0 while the header is hidden.</summary>
        internal int EffectiveWidth()
        {
            // When visible, cells begin 20 pixels right of the area's left edge, where HitTest's
            // cellsLeft sits. When hidden they begin at the edge itself.
            return fVisible ? cDefaultWidth : 0;
        }

        /// <summary>
        /// CurRow: a triangle pointing at the cells; Editing: a text caret.
        /// </summary>
        internal static void DrawRowHdrGlyph(Graphics g, iGRowHdrGlyph glyph, int x, int y, int width, int height, bool rightToLeft)
        {
            // Integer centre of the box: x 0, width 20 and height 17 give cx 10 and cy 8.
            int cx = x + width / 2, cy = y + height / 2;
            if (glyph == iGRowHdrGlyph.CurRow)
            {
                // With d 3 and centre (10, 8) the points are (7, 4), (13, 8) and (7, 12), a
                // triangle whose tip points right. With rightToLeft, d is -3, so the tip points
                // left.
                int d = rightToLeft ? -3 : 3;
                g.FillPolygon(SystemBrushes.ControlText, new Point[] { new Point(cx - d, cy - 4), new Point(cx + d, cy), new Point(cx - d, cy + 4) });
            }
            else if (glyph == iGRowHdrGlyph.Editing)
            {
                // A vertical stroke from cy - 5 to cy + 5 with 5-pixel bars across its ends, drawn
                // as an I-beam.
                g.DrawLine(SystemPens.ControlText, cx, cy - 5, cx, cy + 5);
                g.DrawLine(SystemPens.ControlText, cx - 2, cy - 5, cx + 2, cy - 5);
                g.DrawLine(SystemPens.ControlText, cx - 2, cy + 5, cx + 2, cy + 5);
            }
        }
    }

    /// <summary>
    /// The designer's ShouldSerialize and Reset for an object of settings with DefaultValue
    /// attributes.
    /// </summary>
    internal static class iGSerializeManager
    {
        public static bool ShouldSerialize(object o)
        {
            // Returns true as soon as any property wants serializing. For properties with a
            // DefaultValue attribute that means a value different from the default, so false means
            // every property is at its default.
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(o))
                if (p.ShouldSerializeValue(o))
                    return true;
            return false;
        }

        public static void Reset(object o)
        {
            // Resets only the properties the descriptor says it can reset, which for those with a
            // DefaultValue attribute means setting them back to it.
            foreach (PropertyDescriptor p in TypeDescriptor.GetProperties(o))
                if (p.CanResetValue(o))
                    p.ResetValue(o);
        }
    }

    /// <summary>
    /// Colors of the controls in the cells (check boxes, combo buttons).
    /// </summary>
    internal class iGControlPaintStyle
    {
        private readonly iGrid fGrid;

        public iGControlPaintStyle(iGrid grid)
        {
            fGrid = grid;
        }

        /// <summary>Not set on its own: the grid's BackColor.</summary>
        public Color BackColor
        {
            // Follows the grid's BackColor on every read; there is no separate setting.
            get { return fGrid.BackColor; }
        }
    }

    #endregion

    #region Drop-down list and hyperlink cells

    public class iGDropDownListItem
    {
        public iGDropDownListItem(object value, object text)
        {
            // Value is what a chosen item writes into the cell, and Text is the item's shown
            // label.
            Value = value;
            Text = text;
        }

        [Description(iGPropGridDescriptions.cDropDownListItemValue)]
        public object Value;
        public object Text;
    }

    public class iGDropDownListItemCollection : IEnumerable
    {
        private readonly List<iGDropDownListItem> fItems = new List<iGDropDownListItem>();

        public iGDropDownListItem Add(object value, object text)
        {
            iGDropDownListItem item = new iGDropDownListItem(value, text);
            fItems.Add(item);
            return item;
        }

        public IEnumerator GetEnumerator()
        {
            // A List enumerator, so adding an item during enumeration makes the next step throw
            // InvalidOperationException.
            return fItems.GetEnumerator();
        }
    }

    /// <summary>
    /// The list shown when a cell whose style has it as DropDownControl is edited; choosing an item
    /// sets the cell Value to the item's Value.
    /// </summary>
    public class iGDropDownList
    {
        /// <summary>
        /// The same collection for the whole life of the list, so items are added through Items,
        /// not by replacing it.
        /// </summary>
        private readonly iGDropDownListItemCollection fItems = new iGDropDownListItemCollection();

        [Description(iGPropGridDescriptions.cDropDownListItems)]
        public iGDropDownListItemCollection Items { get { return fItems; } }
    }

    /// <summary>
    /// No grid here has hyperlink cells, so attaching a grid changes nothing.
    /// </summary>
    public class iGHyperlinkCellManager
    {
        public void Attach(iGrid grid)
        {
        }
    }

    #endregion
}
