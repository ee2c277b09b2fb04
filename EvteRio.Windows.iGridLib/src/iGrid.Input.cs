using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid : Control, ISupportInitialize
    {
        #region Data Members

        /// <summary>The part of the grid a point is over.</summary>
        private enum iGArea { None, ColHdr, RowHdr, RowResize, Cell, Empty }

        /// <summary>Height of the strip at the bottom of a row header that resizes the row.</summary>
        private const int cRowResizeAreaHeight = 4;

        // The area fMouseData describes: the one under the mouse, or the one pressed.
        private iGArea fMouseArea;
        // Whether the pressed cell was already current, so that a click on it starts editing.
        private bool fMouseDownOnCurCell;

        #endregion Data Members

        #region Methods

        #region Hit testing

        /// <summary>
        /// Finds the column header, row header, row resize strip or cell at a client point. A point
        /// below the last row or right of the last column is Empty.
        /// </summary>
        private iGArea HitTest(int x, int y, out int rowIndex, out int colIndex)
        {
            rowIndex = colIndex = -1;
            Rectangle area = GetCellsAndRowHeaderAreaBounds(true);
            int cellsLeft = area.X + fRowHeader.EffectiveWidth();
            if (x < area.X || x >= area.Right || y >= area.Bottom)
                return iGArea.None;
            if (y < area.Y)
            {
                if (!fHeader.Visible || y < area.Y - fHeader.Height || x < cellsLeft)
                    return iGArea.None;
                colIndex = GetColAt(x - cellsLeft + fHScrollBar.Value);
                return colIndex < 0 ? iGArea.None : iGArea.ColHdr;
            }
            int top = area.Y - fVScrollBar.Value;
            for (int r = 0; r < fRows.Count; r++)
            {
                if (!fRows[r].Visible)
                    continue;
                if (y < top + fRows[r].Height)
                {
                    rowIndex = r;
                    break;
                }
                top += fRows[r].Height;
            }
            if (rowIndex < 0)
                return iGArea.Empty;
            if (x < cellsLeft)
                return fRowResizeMode == iGRowResizeMode.RowHdr && y >= top + fRows[rowIndex].Height - cRowResizeAreaHeight
                    ? iGArea.RowResize : iGArea.RowHdr;
            colIndex = GetColAt(x - cellsLeft + fHScrollBar.Value);
            if (colIndex >= 0)
                return iGArea.Cell;
            rowIndex = -1;
            return iGArea.Empty;
        }

        /// <summary>
        /// The visible column at an x measured from the left edge of the first column; -1 if none.
        /// </summary>
        private int GetColAt(int x)
        {
            foreach (iGCol col in fCols)
            {
                if (!col.Visible)
                    continue;
                if (x < col.Width)
                    return col.Index;
                x -= col.Width;
            }
            return -1;
        }

        /// <summary>
        /// Updates fMouseData to the area under the mouse, leaving the old area and entering the new
        /// one: the row resize strip (when RequestRowResize allows it) or a cell, which is then hot.
        /// </summary>
        private void SetMouseArea(int x, int y)
        {
            int r, c;
            iGArea area = HitTest(x, y, out r, out c);
            if (area == fMouseArea && r == fMouseData.RowIndex && c == fMouseData.ColIndex)
                return;

            if (fMouseArea == iGArea.RowResize)
                DoRowResizeAreaMouseLeave();
            else if (fMouseArea == iGArea.Cell)
            {
                InvalidateMouseDataCellOnHotChangedIfRequired();
                if (fCellMouseLeave != null)
                    fCellMouseLeave(this, new iGCellMouseEnterLeaveEventArgs(fMouseData.RowIndex, fMouseData.ColIndex));
            }

            fMouseArea = area;
            if (area == iGArea.RowResize)
            {
                if (EnterRowResizeArea(r))
                {
                    SetCursor(Cursors.HSplit);
                    return;
                }
                fMouseArea = iGArea.RowHdr;
            }
            fMouseData = iGMouseData.Empty;
            fMouseData.RowIndex = r;
            fMouseData.ColIndex = c;
            if (area == iGArea.Cell)
            {
                fMouseData.State = iGControlState.Hot;
                fMouseData.Bounds = GetCellBounds(r, c);
                InvalidateMouseDataCellOnHotChangedIfRequired();
                if (fCellMouseEnter != null)
                    fCellMouseEnter(this, new iGCellMouseEnterLeaveEventArgs(r, c));
            }
        }

        #endregion Hit testing

        #region Mouse

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            CommitEdit();
            if (CanFocus)
                Focus();
            SetMouseArea(e.X, e.Y);
            int r = fMouseData.RowIndex, c = fMouseData.ColIndex;
            switch (fMouseArea)
            {
                case iGArea.RowResize:
                    ProcessRowResizeAreaMouseDown(e.X, e.Y, e.Button);
                    break;
                case iGArea.Empty:
                    ProcessEmptyAreaMouseDown(e.X, e.Y, e.Button);
                    break;
                case iGArea.Cell:
                    fMouseData.State = iGControlState.Pressed;
                    fMouseData.Button = e.Button;
                    fMouseData.MouseDownMousePos = new Point(e.X, e.Y);
                    InvalidateCell(r, c);
                    if (fCellMouseDown != null)
                        fCellMouseDown(this, new iGCellMouseDownEventArgs(r, c));
                    fMouseDownOnCurCell = r == fCurCell.RowIndex && c == fCurCell.ColIndex;
                    SelectCellByUser(r, c, fSelectionMode == iGSelectionMode.MultiSimple);
                    break;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (fMouseData.State == iGControlState.Pressed)
            {
                if (fMouseArea == iGArea.RowResize)
                    ProcessRowResizeAreaMouseMovePressed(e.X, e.Y);
                return;
            }
            SetMouseArea(e.X, e.Y);
            if (fMouseArea == iGArea.Cell && fCellMouseMove != null)
                fCellMouseMove(this, new iGCellMouseMoveEventArgs(fMouseData.RowIndex, fMouseData.ColIndex));
        }

        /// <summary>
        /// A release over the pressed cell is a cell click: CellClick, then the check box toggle or
        /// the edit that the click starts (on any cell with SingleClickEdit, else on the current
        /// one). A release over the pressed column header sorts by that column.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            int r, c;
            iGArea upArea = HitTest(e.X, e.Y, out r, out c);
            bool click = e.Button == MouseButtons.Left && upArea == fMouseArea && r == fMouseData.RowIndex && c == fMouseData.ColIndex;
            r = fMouseData.RowIndex;
            c = fMouseData.ColIndex;
            switch (fMouseArea)
            {
                case iGArea.RowResize:
                    ProcessRowResizeAreaMouseUp(e.X, e.Y, e.Button);
                    break;
                case iGArea.Empty:
                    ProcessEmptyAreaMouseUp(e.X, e.Y, e.Button);
                    break;
                case iGArea.ColHdr:
                    if (click)
                        SortByColHdr(c);
                    break;
                case iGArea.Cell:
                    if (fMouseData.State != iGControlState.Pressed)
                        break;
                    fMouseData.State = iGControlState.Hot;
                    fMouseData.Button = MouseButtons.None;
                    InvalidateCell(r, c);
                    if (fCellMouseUp != null)
                        fCellMouseUp(this, new iGCellMouseUpEventArgs(r, c));
                    if (!click)
                        break;
                    OnCellClick(new iGCellClickEventArgs(r, c));
                    // The handler may have emptied the grid.
                    if (r >= fRows.Count || c >= fCols.Count || (!fSingleClickEdit && !fMouseDownOnCurCell))
                        break;
                    if (GetEffectiveCellStyle(r, c).Type != iGCellType.Check)
                        TryBeginEdit(r, c, null);
                    else if (GetCheckBoxBounds(Rectangle.Inflate(GetCellBounds(r, c), -cCellTextPadding, 0), GetEffectiveCellStyle(r, c)).Contains(e.X, e.Y))
                        TryToggleCheck(r, c);
                    break;
            }
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (fMouseArea == iGArea.RowResize)
            {
                ProcessRowResizeAreaDoubleClick();
                fMouseArea = iGArea.None;
            }
            else if (fMouseArea == iGArea.Cell)
            {
                if (fCellDoubleClick != null)
                    fCellDoubleClick(this, new iGCellDoubleClickEventArgs(fMouseData.RowIndex, fMouseData.ColIndex));
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (fMouseData.State != iGControlState.Pressed)
                SetMouseArea(-1, -1);
        }

        /// <summary>
        /// Sorts by a column whose SortType allows it: ascending, or descending when it already is
        /// the ascending sort key.
        /// </summary>
        private void SortByColHdr(int colIndex)
        {
            iGCol col = fCols[colIndex];
            if (col.SortType == iGSortType.None || !IsKeyValid(col.Key))
                return;
            bool ascending = fSortObject.fItems.Count != 1 || !string.Equals(fSortObject.fItems[0].Key, col.Key, StringComparison.OrdinalIgnoreCase)
                || fSortObject.fItems[0].Value == iGSortOrder.Descending;
            fSortObject.Clear();
            fSortObject.Add(col.Key, ascending ? iGSortOrder.Ascending : iGSortOrder.Descending);
            Sort();
        }

        #endregion Mouse

        #region Keyboard

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up:
                case Keys.Down:
                case Keys.Left:
                case Keys.Right:
                case Keys.Enter:
                    return true;
            }
            return base.IsInputKey(keyData);
        }

        /// <summary>
        /// After the KeyDown handlers (which can set Handled): arrows move the current cell, Enter
        /// (with ProcessEnter) edits it, Space toggles a check cell.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled)
                return;
            switch (e.KeyCode)
            {
                case Keys.Up:
                    MoveCurCell(-1, 0);
                    break;
                case Keys.Down:
                    MoveCurCell(1, 0);
                    break;
                case Keys.Left:
                    MoveCurCell(0, -1);
                    break;
                case Keys.Right:
                    MoveCurCell(0, 1);
                    break;
                case Keys.Enter:
                    if (fProcessEnter)
                        TryBeginEdit(fCurCell.RowIndex, fCurCell.ColIndex, null);
                    break;
                case Keys.Space:
                    if (!fCurCell.IsEmpty && GetEffectiveCellStyle(fCurCell.RowIndex, fCurCell.ColIndex).Type == iGCellType.Check)
                        TryToggleCheck(fCurCell.RowIndex, fCurCell.ColIndex);
                    break;
                default:
                    return;
            }
            e.Handled = true;
        }

        /// <summary>
        /// A typed character starts editing the current cell with that character as its text.
        /// </summary>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar) && e.KeyChar != ' ' && TryBeginEdit(fCurCell.RowIndex, fCurCell.ColIndex, e.KeyChar.ToString()))
                e.Handled = true;
        }

        /// <summary>
        /// Moves the current cell one step down or up (rows 1 or -1) or, in cell mode, right or left
        /// (cols 1 or -1), to the nearest visible cell the user can select; with no current cell, to
        /// the first one in the first visible column.
        /// </summary>
        private void MoveCurCell(int rows, int cols)
        {
            int r = fCurCell.RowIndex, c = fCurCell.ColIndex;
            if (r < 0)
            {
                c = fCols.FindIndex(col => col.Visible);
                rows = 1;
                cols = 0;
            }
            else if (fRowMode && rows == 0)
                return;
            for (r += rows, c += cols; r >= 0 && r < fRows.Count && c >= 0 && c < fCols.Count; r += rows, c += cols)
                if (fRows[r].Visible && fCols[c].Visible && IsCellSelectable(r, c))
                {
                    SelectCellByUser(r, c, false);
                    return;
                }
        }

        /// <summary>
        /// What a click or a key does to a cell the user can select: it becomes current (selected
        /// alone with SelectionMode One); with toggle (a MultiSimple click) its row or itself is
        /// also selected or deselected. A cell that is not Selectable is left alone.
        /// </summary>
        private void SelectCellByUser(int rowIndex, int colIndex, bool toggle)
        {
            if (!IsCellSelectable(rowIndex, colIndex))
                return;
            SetCurCell(rowIndex, colIndex);
            if (!toggle)
                return;
            if (fRowMode)
                SetRowSelected(fRows[rowIndex], !fRows[rowIndex].Selected);
            else
                SetCellSelected(fRows[rowIndex], fCols[colIndex], !fRows[rowIndex].Cells[colIndex].Selected);
        }

        #endregion Keyboard

        #endregion Methods
    }
}
