/*
 * Handles mouse-driven resizing of a grid row from its header edge, left-button clicks on row
 * level areas in otherwise empty space, and the related settings and events. A left press records
 * the row, anchor point, starting height and vertical scroll value in fMouseData, with the resize
 * record kept in its Tag. Pressed moves then compute a clamped height and either apply it at once
 * or move an on-screen guide line. Release or StopResizingRow ends the drag, and a divider
 * double-click can auto-size the row instead. Each notification goes through a private Do* helper
 * that builds the event args and calls a protected virtual On* method, which invokes the stored
 * delegate only when handlers are attached.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel.Design.Serialization;
using System.Drawing.Imaging;

namespace EvteRio.Windows.iGridLib
{
    #region iGrid
    public partial class iGrid : Control, ISupportInitialize
    {
        #region Methods Comands

        #region Rows
        #region Resizing

        #region Methods
        /// <summary>
        /// Only the left button starts a resize. The press point is stored both as the current
        /// position and as the anchor that later moves measure from. The row's present height
        /// becomes both the base and the new height, so an immediate release leaves the row
        /// unchanged.
        /// </summary>
        private void ProcessRowResizeAreaMouseDown(int x, int y, MouseButtons button)
        {
            if (button != MouseButtons.Left)
                return;

            fMouseData.State = iGControlState.Pressed;
            fMouseData.Button = button;
            fMouseData.MousePos = new Point(x, y);
            fMouseData.MouseDownMousePos = fMouseData.MousePos;

            // Tag must already hold an iGResizeRowData. Moves read its MinHeight and MaxHeight, so
            // those need to be set before the drag.
            iGResizeRowData resizeData = (iGResizeRowData)fMouseData.Tag;
            resizeData.BaseRowHeight = resizeData.NewRowHeight = GetRowDataInternal(fMouseData.RowIndex).Height;
            // The scroll value at press time lets later moves detect how far the grid has scrolled
            // during the drag.
            resizeData.BaseVScrollBarValue = fVScrollBar.Value;

            // The updated record is written back to Tag so the move and release handlers read
            // these values.
            fMouseData.Tag = resizeData;

            if (!fImmediateRowResizing)
            {
                // This draw is matched by a later draw at NewRowHeight, either on the first
                // changed move or on release.
                DrawHResizeLine(fMouseData.Bounds.Y + resizeData.BaseRowHeight - 1);
            }
        }

        /// <summary>
        /// Runs for each mouse move while the button is held over a row resize area. The new height
        /// is the base height plus the vertical distance from the anchor point, clamped and then
        /// applied or shown as a guide line.
        /// </summary>
        private void ProcessRowResizeAreaMouseMovePressed(int x, int y)
        {
            iGResizeRowData resizeData = (iGResizeRowData)fMouseData.Tag;

            // Only the first pressed move raises the start event and sets fIsRowResizing. A press
            // released without moving never raises the start or end events.
            if (!fIsRowResizing)
            {
                DoRowHeightStartChange(resizeData.BaseRowHeight);
                fIsRowResizing = true;
            }

            // Example: base 20, anchor Y 100, pointer Y 112 gives 32. With MaxHeight 30 the result
            // is 30. A negative limit means no limit. MinHeight is applied last, so it wins if it
            // exceeds MaxHeight.
            int newHeight = resizeData.BaseRowHeight + (y - fMouseData.MouseDownMousePos.Y);
            if (newHeight < 0) newHeight = 0;
            if (resizeData.MaxHeight >= 0 && newHeight > resizeData.MaxHeight)
                newHeight = resizeData.MaxHeight;
            if (resizeData.MinHeight >= 0 && newHeight < resizeData.MinHeight)
                newHeight = resizeData.MinHeight;

            if (fImmediateRowResizing)
            {
                //Because when dragging the mouse with button Button1 beyond of the grid area the grid will automatic scroll
                //down we need to calculate vertical scrolling difference between mouse down and current mouse move to
                //compensate the vertical scrolling during the automatically scrolling.
                int verticalScrollDiff = resizeData.BaseVScrollBarValue - fVScrollBar.Value;
                // A positive difference means the grid has scrolled up since the press. Only
                // growth beyond the row's current height is reduced, by at most that difference.
                // The result is therefore never smaller than the current height.
                if (verticalScrollDiff > 0)
                {
                    // Example: base scroll 10, current 4, so the difference is 6. Current height
                    // 20 and newHeight 30 give growth 10, so h is 6. Base scroll becomes 4, the
                    // anchor moves down 6, and newHeight becomes 24.
                    int growth = newHeight - GetRowDataInternal(fMouseData.RowIndex).Height;
                    if (growth > 0)
                    {
                        int h;
                        if (growth > verticalScrollDiff)
                            h = verticalScrollDiff;
                        else
                            h = growth;
                        resizeData.BaseVScrollBarValue -= h;
                        // Moving the anchor and the base scroll by the same amount uses up that
                        // scroll offset. Later moves then compare against the shifted values and
                        // do not subtract it again.
                        fMouseData.MouseDownMousePos = new Point(fMouseData.MouseDownMousePos.X, fMouseData.MouseDownMousePos.Y + h);
                        newHeight -= h;
                    }
                }

                // In immediate mode the row is resized live. NewRowHeight follows it so the end
                // event reports the last applied height.
                SetRowHeight(fMouseData.RowIndex, newHeight, true);
                resizeData.NewRowHeight = newHeight;
            }
            else if (newHeight != resizeData.NewRowHeight)
            {
                // The line at the old height is drawn again to erase it before the line at the new
                // height is drawn. This keeps exactly one guide line on screen.
                DrawHResizeLine(fMouseData.Bounds.Y + resizeData.NewRowHeight - 1);
                resizeData.NewRowHeight = newHeight;
                DrawHResizeLine(fMouseData.Bounds.Y + resizeData.NewRowHeight - 1);
            }
            fMouseData.Tag = resizeData;
            // Raised on every pressed move, including moves that leave the clamped height
            // unchanged.
            DoRowHeightChanging(newHeight);
        }

        /// <summary>
        /// Returns true only if a drag was under way, after ending it. The apply flag matters only
        /// in guide-line mode, because immediate mode has already set the height during the moves.
        /// </summary>
        private bool StopResizingRow(bool apply)
        {
            if (fIsRowResizing)
            {
                iGResizeRowData resizeData = (iGResizeRowData)fMouseData.Tag;

                if (!fImmediateRowResizing)
                {
                    // Erases the guide line left by the last draw, whether or not the height is
                    // applied.
                    DrawHResizeLine(fMouseData.Bounds.Y + resizeData.NewRowHeight - 1);
                    if (apply)
                        SetRowHeight(fMouseData.RowIndex, resizeData.NewRowHeight, true);
                }

                fMouseData.State = iGControlState.Normal;
                fMouseData.Button = MouseButtons.None;
                // The header bounds are read again because the row's height may have changed its
                // rectangle.
                fMouseData.Bounds = GetRowHdrBounds(fMouseData.RowIndex);

                // The end event carries NewRowHeight even when apply is false.
                DoRowHeightEndChange(resizeData.NewRowHeight);
                fIsRowResizing = false;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// A release that follows a drag is completed by StopResizingRow with the new height
        /// applied.
        /// </summary>
        private void ProcessRowResizeAreaMouseUp(int x, int y, MouseButtons button)
        {
            if (button != MouseButtons.Left)
                return;
            if (StopResizingRow(true))
                return;

            // A press without any drag only needs the guide line drawn on mouse down erased and the
            // pressed state cleared.
            if (!fImmediateRowResizing)
                DrawHResizeLine(fMouseData.Bounds.Y + ((iGResizeRowData)fMouseData.Tag).NewRowHeight - 1);
            fMouseData.State = iGControlState.Normal;
            fMouseData.Button = MouseButtons.None;
        }

        /// <summary>
        /// Handlers may clear DoDefault to suppress auto-sizing. Otherwise the row is auto-sized
        /// and framed by start and end events, then the mouse data is cleared.
        /// </summary>
        private void ProcessRowResizeAreaDoubleClick()
        {
            if (DoRowDividerDoubleClick())
            {
                // A handler of the double-click event can leave the mouse data empty, in which
                // case there is no row left to resize.
                if (fMouseData.IsEmpty)
                    return;

                int r = fMouseData.RowIndex;
                iGResizeRowData resizeData = (iGResizeRowData)fMouseData.Tag;
                DoRowHeightStartChange(resizeData.BaseRowHeight);
                // The end event receives the height returned by AutoHeightRow rather than a
                // dragged value.
                DoRowHeightEndChange(AutoHeightRow(r));
                EmptyMouse();
            }
        }

        /// <summary>
        /// Leaving the area drops the hot state of the tracked cell and resets the cursor set for
        /// resizing.
        /// </summary>
        private void DoRowResizeAreaMouseLeave()
        {
            InvalidateMouseDataCellOnHotChangedIfRequired();
            SetCursor(null);
        }

        private void DoRowResizeMouseEnter()
        {
            InvalidateMouseDataCellOnHotChangedIfRequired();
        }

        /// <summary>
        /// Lets handlers veto the resize and supply limits for the given row. The move code treats
        /// a negative limit as no limit.
        /// </summary>
        private bool DoRequestRowResize(int rowIndex, out int minHeight, out int maxHeight)
        {
            iGRequestRowResizeEventArgs e = new iGRequestRowResizeEventArgs(rowIndex);
            OnRequestRowResize(e);
            minHeight = e.MinHeight;
            maxHeight = e.MaxHeight;
            return e.AllowResizing;
        }

        /// <summary>
        /// The start, end and changing helpers always report fMouseData.RowIndex, so fMouseData
        /// must still describe the resized row when they are called.
        /// </summary>
        private void DoRowHeightStartChange(int height)
        {
            iGRowHeightEventArgs e = new iGRowHeightEventArgs(fMouseData.RowIndex, height);
            OnRowHeightStartChange(e);
        }

        private void DoRowHeightEndChange(int height)
        {
            iGRowHeightEventArgs e = new iGRowHeightEventArgs(fMouseData.RowIndex, height);
            OnRowHeightEndChange(e);
        }

        private void DoRowHeightChanging(int height)
        {
            iGRowHeightEventArgs e = new iGRowHeightEventArgs(fMouseData.RowIndex, height);
            OnRowHeightChanging(e);
        }

        /// <summary>
        /// The returned DoDefault decides whether ProcessRowResizeAreaDoubleClick auto-sizes the
        /// row.
        /// </summary>
        private bool DoRowDividerDoubleClick()
        {
            iGRowDividerDoubleClickEventArgs e = new iGRowDividerDoubleClickEventArgs(fMouseData.RowIndex);
            OnRowDividerDoubleClick(e);
            return e.DoDefault;
        }

        /// <summary>
        /// The On* methods are protected virtual so derived grids can intercept notifications. Each
        /// calls its delegate only when it is not null.
        /// </summary>
        protected virtual void OnRequestRowResize(iGRequestRowResizeEventArgs e)
        {
            if (fRequestRowResize != null)
                fRequestRowResize(this, e);
        }

        protected virtual void OnRowHeightStartChange(iGRowHeightEventArgs e)
        {
            if (fRowHeightStartChange != null)
                fRowHeightStartChange(this, e);
        }

        protected virtual void OnRowHeightChanging(iGRowHeightEventArgs e)
        {
            if (fRowHeightChanging != null)
                fRowHeightChanging(this, e);
        }

        protected virtual void OnRowHeightEndChange(iGRowHeightEventArgs e)
        {
            if (fRowHeightEndChange != null)
                fRowHeightEndChange(this, e);
        }

        protected virtual void OnRowDividerDoubleClick(iGRowDividerDoubleClickEventArgs e)
        {
            if (fRowDividerDoubleClick != null)
                fRowDividerDoubleClick(this, e);
        }
        #endregion
        #endregion

        #endregion

        #region Empty

        #region Methods
        /// <summary>
        /// Only the left button is handled, and only when the point lies over a row level area. The
        /// modifier keys held at press time shape the selection change.
        /// </summary>
        private void ProcessEmptyAreaMouseDown(int x, int y, MouseButtons button)
        {
            if (button != MouseButtons.Left)
                return;
            int rowLevel;
            if (IsPointOverRowLevelArea(x, y, out rowLevel))
                ChangeSelectionAndCurCellOnLevelAreaMouseDown(rowLevel, Control.ModifierKeys);
        }

        /// <summary>
        /// Completes the selection started by the matching left press over a row level area.
        /// </summary>
        private void ProcessEmptyAreaMouseUp(int x, int y, MouseButtons button)
        {
            if (button != MouseButtons.Left)
                return;
            int rowLevel;
            if (IsPointOverRowLevelArea(x, y, out rowLevel))
                ChangeSelectionOnLevelAreaMouseUp(rowLevel);
        }
        #endregion
        #endregion

        #endregion

        #region Properties
        #region Behavior
        #region Rows
        #region Resizing
        /// <summary>
        /// Read on every press, move and release of a row resize. It chooses between live resizing
        /// and a guide line applied on release.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("Determines whether a row should be resized immediately as the user is dragging the edge of the rows's header.")]
        public bool ImmediateRowResizing
        {
            get { return fImmediateRowResizing; }
            set { fImmediateRowResizing = value; }
        }

        /// <summary>
        /// Only stored here. The handlers above do not read it.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(iGRowResizeMode.RowHdr)]
        [Description("Determines the areas of the grid where rows can be resized by using the mouse.")]
        public iGRowResizeMode RowResizeMode
        {
            get { return fRowResizeMode; }
            set { fRowResizeMode = value; }
        }
        #endregion
        #endregion
        #endregion

        #region Actions
        #region Header
        #region Columns
        /// <summary>
        /// Each event stores its handlers in a private delegate field that the matching On* method
        /// or raising code invokes.
        /// </summary>
        [Category("Column Header Action"), Description("Occurs when a column header is clicked.")]
        public event iGColHdrClickEventHandler ColHdrClick
        {
            add { fColHdrClick += value; }
            remove { fColHdrClick -= value; }
        }
        [Category("Column Header Action"), Description("Occurs when a column header is double-clicked.")]
        public event iGColHdrDoubleClickEventHandler ColHdrDoubleClick
        {
            add { fColHdrDoubleClick += value; }
            remove { fColHdrDoubleClick -= value; }
        }

        [Category("Column Header Mouse"), Description("Occurs when the mouse pointer is over a column header and " +
            "a mouse button is pressed. Using this event you can prohibit sorting of a column and indication of the pressed " +
            "state of the column's header.")]
        public event iGColHdrMouseDownEventHandler ColHdrMouseDown
        {
            add { fColHdrMouseDown += value; }
            remove { fColHdrMouseDown -= value; }
        }
        [Category("Column Header Mouse"), Description("Occurs when the mouse pointer is over a column header and " +
            "a mouse button is released.")]
        public event iGColHdrMouseUpEventHandler ColHdrMouseUp
        {
            add { fColHdrMouseUp += value; }
            remove { fColHdrMouseUp -= value; }
        }
        [Category("Column Header Mouse"), Description("Occurs when the mouse pointer enters a column header.")]
        public event iGColHdrMouseEnterLeaveEventHandler ColHdrMouseEnter
        {
            add { fColHdrMouseEnter += value; }
            remove { fColHdrMouseEnter -= value; }
        }
        [Category("Column Header Mouse"), Description("Occurs when the mouse pointer leaves a column header.")]
        public event iGColHdrMouseEnterLeaveEventHandler ColHdrMouseLeave
        {
            add { fColHdrMouseLeave += value; }
            remove { fColHdrMouseLeave -= value; }
        }
        [Category("Column Header Mouse"), Description("Occurs when the mouse pointer moves over a column header.")]
        public event iGColHdrMouseMoveEventHandler ColHdrMouseMove
        {
            add { fColHdrMouseMove += value; }
            remove { fColHdrMouseMove -= value; }
        }

        [Category("Column Header Action"), Description("Occurs when the divider of a column header is double-clicked. " +
            "The default action is adjusting of the column's width.")]
        public event iGColDividerDoubleClickEventHandler ColDividerDoubleClick
        {
            add { fColDividerDoubleClick += value; }
            remove { fColDividerDoubleClick -= value; }
        }

        [Category("Columns"), Description("Occurs when the user starts column resizing.")]
        public event iGColWidthEventHandler ColWidthStartChange
        {
            add { fColWidthStartChange += value; }
            remove { fColWidthStartChange -= value; }
        }
        [Category("Columns"), Description("Occurs when the user has finished column resizing.")]
        public event iGColWidthEventHandler ColWidthEndChange
        {
            add { fColWidthEndChange += value; }
            remove { fColWidthEndChange -= value; }
        }
        [Category("Columns"), Description("Occurs while the user resizes a column.")]
        public event iGColWidthEventHandler ColWidthChanging
        {
            add { fColWidthChanging += value; }
            remove { fColWidthChanging -= value; }
        }

        [Category("Column Header Action"), Description("Occurs when the user starts to drag a column header.")]
        public event iGColHdrStartDragEventHandler ColHdrStartDrag
        {
            add { fColHdrStartDrag += value; }
            remove { fColHdrStartDrag -= value; }
        }
        [Category("Column Header Action"), Description("Occurs when column header dragging has been finished. " +
            "The default action is column grouping or moving.")]
        public event iGColHdrEndDragEventHandler ColHdrEndDrag
        {
            add { fColHdrEndDrag += value; }
            remove { fColHdrEndDrag -= value; }
        }
        /// <summary>
        /// Shares the handler type of ColHdrEndDrag, so subscribers receive the same argument type
        /// while dragging and at the end of a drag.
        /// </summary>
        [Category("Column Header Action"), Description("Occurs while dragging a column header. " +
            "Use this event to limit legal positions of the column.")]
        public event iGColHdrEndDragEventHandler ColHdrDragging
        {
            add { fColHdrDragging += value; }
            remove { fColHdrDragging -= value; }
        }
        #endregion
        #endregion

        #region Footer
        /// <summary>
        /// The footer mouse events follow the same pattern, storing handlers in private delegate
        /// fields.
        /// </summary>
        [Category("Footer Mouse"), Description("Occurs when the mouse pointer moves over a footer cell.")]
        public event iGFooterCellMouseMoveEventHandler FooterCellMouseMove
        {
            add { fFooterCellMouseMove += value; }
            remove { fFooterCellMouseMove -= value; }
        }
        [Category("Footer Mouse"), Description("Occurs when the mouse pointer is over a footer cell and a mouse button " +
            "is pressed.")]
        public event iGFooterCellMouseDownEventHandler FooterCellMouseDown
        {
            add { fFooterCellMouseDown += value; }
            remove { fFooterCellMouseDown -= value; }
        }
        [Category("Footer Mouse"), Description("Occurs when the mouse pointer is over a footer cell and a mouse button is released.")]
        public event iGFooterCellMouseUpEventHandler FooterCellMouseUp
        {
            add { fFooterCellMouseUp += value; }
            remove { fFooterCellMouseUp -= value; }
        }
        [Category("Footer Mouse"), Description("Occurs when the mouse pointer enters a footer cell.")]
        public event iGFooterCellMouseEnterLeaveEventHandler FooterCellMouseEnter
        {
            add { fFooterCellMouseEnter += value; }
            remove { fFooterCellMouseEnter -= value; }
        }
        [Category("Footer Mouse"), Description("Occurs when the mouse pointer leaves a footer cell.")]
        public event iGFooterCellMouseEnterLeaveEventHandler FooterCellMouseLeave
        {
            add { fFooterCellMouseLeave += value; }
            remove { fFooterCellMouseLeave -= value; }
        }
        #endregion
        #endregion
        #endregion
    }
    #endregion
}
