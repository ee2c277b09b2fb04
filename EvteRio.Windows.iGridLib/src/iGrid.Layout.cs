using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid : Control, ISupportInitialize
    {
        #region Layout

        /// <summary>
        /// Called after anything that changes sizes or the visible rows and columns.
        /// </summary>
        internal void RecalcLayout()
        {
            if (fRedraw && !fInitializing)
            {
                UpdateLayout();
                Invalidate();
            }
        }

        private int GetBorderSize()
        {
            return 0;
        }

        /// <summary>
        /// The client area below the column header: the cells and the row header.
        /// </summary>
        private Rectangle GetCellsAndRowHeaderAreaBounds(bool includeScrolledOut)
        {
            int border = GetBorderSize();
            int top = border + (fHeader.Visible ? fHeader.Height : 0);
            int right = Width - border - (fVScrollBarShown ? fVScrollBar.Width : 0);
            int bottom = Height - border - (fHScrollBarShown ? fHScrollBar.Height : 0);
            return new Rectangle(border, top, Math.Max(0, right - border), Math.Max(0, bottom - top));
        }

        /// <summary>
        /// The client y of a row's top edge (hidden rows take no room).
        /// </summary>
        private int GetRowTop(int rowIndex)
        {
            int y = GetCellsAndRowHeaderAreaBounds(true).Y - fVScrollBar.Value;
            for (int r = 0; r < rowIndex; r++)
                if (fRows[r].Visible)
                    y += fRows[r].Height;
            return y;
        }

        private Rectangle GetRowHdrBounds(int rowIndex)
        {
            if (rowIndex < 0 || rowIndex >= fRows.Count || !fRows[rowIndex].Visible)
                return Rectangle.Empty;
            return new Rectangle(GetRowHeaderAreaLeft(), GetRowTop(rowIndex), fRowHeader.EffectiveWidth(), fRows[rowIndex].Height);
        }

        private Rectangle GetCellBounds(int rowIndex, int colIndex)
        {
            if (rowIndex < 0 || rowIndex >= fRows.Count || colIndex < 0 || colIndex >= fCols.Count || !fRows[rowIndex].Visible || !fCols[colIndex].Visible)
                return Rectangle.Empty;
            int x = GetBorderSize() + fRowHeader.EffectiveWidth() - fHScrollBar.Value;
            for (int c = 0; c < colIndex; c++)
                if (fCols[c].Visible)
                    x += fCols[c].Width;
            return new Rectangle(x, GetRowTop(rowIndex), fCols[colIndex].Width, fRows[rowIndex].Height);
        }

        /// <summary>
        /// Columns are shown in index order.
        /// </summary>
        private int GetColOrder(int colIndex)
        {
            return colIndex;
        }

        #endregion Layout

        #region Invalidation

        internal void InvalidateRow(int rowIndex)
        {
            if (fRedraw && rowIndex >= 0 && rowIndex < fRows.Count && fRows[rowIndex].Visible)
                Invalidate(new Rectangle(0, GetRowTop(rowIndex), Width, fRows[rowIndex].Height));
        }

        internal void InvalidateCell(int rowIndex, int colIndex)
        {
            if (fRedraw)
                Invalidate(GetCellBounds(rowIndex, colIndex));
        }

        private void InvalidateSelected()
        {
            if (fRedraw)
                Invalidate();
        }

        /// <summary>
        /// Repaints the cell under the mouse, whose hot state has changed.
        /// </summary>
        private void InvalidateMouseDataCellOnHotChangedIfRequired()
        {
            if (!fMouseData.IsEmpty)
                InvalidateCell(fMouseData.RowIndex, fMouseData.ColIndex);
        }

        #endregion Invalidation

        #region Mouse helpers

        /// <summary>
        /// Called when the mouse comes over a row's resize area. If RequestRowResize allows it, the
        /// mouse data takes the row, its header bounds and the resize data with the handlers'
        /// limits, which the ProcessRowResizeArea* methods then use.
        /// </summary>
        private bool EnterRowResizeArea(int rowIndex)
        {
            int minHeight, maxHeight;
            if (!DoRequestRowResize(rowIndex, out minHeight, out maxHeight))
                return false;
            iGResizeRowData resizeData = new iGResizeRowData();
            resizeData.MinHeight = minHeight;
            resizeData.MaxHeight = maxHeight;
            fMouseData = iGMouseData.Empty;
            fMouseData.RowIndex = rowIndex;
            fMouseData.Bounds = GetRowHdrBounds(rowIndex);
            fMouseData.Tag = resizeData;
            DoRowResizeMouseEnter();
            return true;
        }

        private void EmptyMouse()
        {
            fMouseData = iGMouseData.Empty;
        }

        /// <summary>
        /// null restores the default cursor.
        /// </summary>
        private void SetCursor(Cursor cursor)
        {
            Cursor = cursor ?? Cursors.Default;
        }

        /// <summary>
        /// Draws a reversible horizontal line across the grid at client y; drawing it again at the
        /// same y erases it.
        /// </summary>
        private void DrawHResizeLine(int y)
        {
            Point left = PointToScreen(new Point(0, y));
            Point right = PointToScreen(new Point(Width, y));
            ControlPaint.DrawReversibleLine(left, right, BackColor);
        }

        /// <summary>
        /// No grid here has a level indent area (no TreeCol), so no point is over one.
        /// </summary>
        private bool IsPointOverRowLevelArea(int x, int y, out int rowLevel)
        {
            rowLevel = -1;
            return false;
        }

        private void ChangeSelectionAndCurCellOnLevelAreaMouseDown(int rowLevel, Keys modifiers)
        {
        }

        private void ChangeSelectionOnLevelAreaMouseUp(int rowLevel)
        {
        }

        #endregion Mouse helpers
    }
}
