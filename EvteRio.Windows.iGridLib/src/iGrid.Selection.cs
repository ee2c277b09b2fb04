/*
 * Holds the grid's colour settings for the focus rectangle, the current cell and the selected
 * cells and rows, and keeps track of the current cell as columns and rows are added, removed or
 * moved. Each property setter returns early when the value is unchanged, stores the new value in
 * its backing field, and then repaints. Some setters repaint only the current cell or row through
 * InvalidateCurrentCellOrRowIfNecessary; others repaint the whole control, and these are gated by
 * fRedraw. The current cell lives in the fCurCell navigator, and the column and row handlers shift
 * it or clear it. The column handlers and the rows-clear handler also reset the Shift-selection
 * anchor fBeginSelectWithShiftCell. The mode properties call AdjustSelectionOnModeChanged before
 * repainting, and the public wrapper objects and selection collections are built on demand.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Text;
using System.Resources;
using System.Security.Permissions;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;


namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid: Control, ISupportInitialize
	{
		#region FocusRect

		[DefaultValue(true)]
		[Category("Appearance")]
		[Description("Determines whether to display the focus rectangle.")]
		public bool FocusRect{
			get{
				return fFocusRect;
			}
			set{
				if (fFocusRect == value)
					return;

				fFocusRect = value;
				// No fRedraw check is needed here, because the helper itself returns when
				// redrawing is off or there is no current cell.
				InvalidateCurrentCellOrRowIfNecessary();
			}
		}

		[Category("Appearance")]
		[Description("The first color of the focus rectangle.")]
		public Color FocusRectColor1{
			get{
				return fFocusRectColor1;
			}
			set{
				if (value == fFocusRectColor1)
					return;

				fFocusRectColor1 = value;
				InvalidateCurrentCellOrRowIfNecessary();
			}
		}
		/// <summary>
		/// The Windows Forms designer finds ShouldSerializeX and ResetX by name through reflection.
		/// The colour is written to designer code only when it differs from the constant default,
		/// and Reset restores that default without repainting.
		/// </summary>
		private bool ShouldSerializeFocusRectColor1(){
			return (fFocusRectColor1 != cDefaultFocusRectColor1);
		}
		private void ResetFocusRectColor1(){
			fFocusRectColor1 = cDefaultFocusRectColor1;
		}

		[Category("Appearance")]
		[Description("The second color of the focus rectangle.")]
		public Color FocusRectColor2{
			get{
				return fFocusRectColor2;
			}
			set{
				if (value == fFocusRectColor2)
					return;

				fFocusRectColor2 = value;
				InvalidateCurrentCellOrRowIfNecessary();
			}
		}
		private bool ShouldSerializeFocusRectColor2(){
			return (fFocusRectColor2 != cDefaultFocusRectColor2);
		}
		private void ResetFocusRectColor2(){
			fFocusRectColor2 = cDefaultFocusRectColor2;
		}

		[Category("Appearance")]
		[Description("The color of the text in the current cell.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color CurCellForeColor{
			get{
				return fCurCellForeColor;
			}
			set{
				if (fCurCellForeColor == value)
					return;

				fCurCellForeColor = value;
				// Unlike CurCellBackColor, which repaints only the current cell or row, a change
				// of the text colour repaints the whole control.
				if(fRedraw)
					Invalidate();
			}
		}
		/// <summary>
		/// Only a ShouldSerialize method accompanies this property, so designer code is emitted
		/// only when the value differs from cDefaultCurCellForeColor.
		/// </summary>
		private bool ShouldSerializeCurCellForeColor(){
			return (fCurCellForeColor != cDefaultCurCellForeColor);
		}

		[Category("Appearance")]
		[Description("The background color of the current cell.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color CurCellBackColor{
			get{
				return fCurCellBackColor;
			}
			set{
				if (value == fCurCellBackColor)
					return;

				fCurCellBackColor = value;
				if(fRedraw)
					InvalidateCurrentCellOrRowIfNecessary();
			}
		}
		private bool ShouldSerializeCurCellBackColor(){
			return (fCurCellBackColor != cDefaultCurCellBackColor);
		}

		[Category("Appearance")]
		[Description("The color of the text in the current cell when the grid does not have focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color CurCellForeColorNoFocus{
			get{
				return fCurCellForeColorNoFocus;
			}
			set{
				if (fCurCellForeColorNoFocus == value)
					return;

				fCurCellForeColorNoFocus = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeCurCellForeColorNoFocus(){
			return (fCurCellForeColorNoFocus != cDefaultCurCellForeColorNoFocus);
		}

		[Category("Appearance")]
		[Description("The background color of the current cell when the grid does not have focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color CurCellBackColorNoFocus{
			get{
				return fCurCellBackColorNoFocus;
			}
			set{
				if (value == fCurCellBackColorNoFocus)
					return;

				fCurCellBackColorNoFocus = value;
				if(fRedraw)
					InvalidateCurrentCellOrRowIfNecessary();
			}
		}
		private bool ShouldSerializeCurCellBackColorNoFocus(){
			return (fCurCellBackColorNoFocus != cDefaultCurCellBackColorNoFocus);
		}

		[Category("Appearance")]
		[Description("The background color of the selected cells when the grid has focus.")]
		public Color SelCellsBackColor{
			get{
				return fSelCellsBackColor;
			}
			set{
				if (value == fSelCellsBackColor)
					return;

				fSelCellsBackColor = value;
				// All selection colours repaint the whole control, because selected cells or rows
				// can be anywhere in the grid.
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelCellsBackColor(){
			return (fSelCellsBackColor != cDefaultSelCellsBackColor);
		}
		private void ResetSelCellsBackColor(){
			fSelCellsBackColor = cDefaultSelCellsBackColor;
		}
		
		[Category("Appearance")]
		[Description("The color of the text in the selected cells when the grid has focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelCellsForeColor{
			get{
				return fSelCellsForeColor;
			}
			set{
				if (value == fSelCellsForeColor)
					return;

				fSelCellsForeColor = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelCellsForeColor(){
			return (fSelCellsForeColor != cDefaultSelCellsForeColor);
		}
		private void ResetSelCellsForeColor(){
			fSelCellsForeColor = cDefaultSelCellsForeColor;
		}

		[Category("Appearance")]
		[Description("The color of the text in the selected cells when the grid does not have focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelCellsForeColorNoFocus{
			get{
				return fSelCellsForeColorNoFocus;
			}
			set{
				if (value == fSelCellsForeColorNoFocus)
					return;

				fSelCellsForeColorNoFocus = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelCellsForeColorNoFocus(){
			return (fSelCellsForeColorNoFocus != cDefaultSelCellsForeColorNoFocus);
		}
		private void ResetSelCellsForeColorNoFocus(){
			fSelCellsForeColorNoFocus = cDefaultSelCellsForeColorNoFocus;
		}

        [Category("Appearance")]
		[Description("The background color of the selected cells when the grid does not have focus.")]
		public Color SelCellsBackColorNoFocus{
			get{
				return fSelCellsBackColorNoFocus;
			}
			set{
				if (value == fSelCellsBackColorNoFocus)
					return;

				fSelCellsBackColorNoFocus = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelCellsBackColorNoFocus(){
			return (fSelCellsBackColorNoFocus != cDefaultSelCellsBackColorNoFocus);
		}
		private void ResetSelCellsBackColorNoFocus(){
			fSelCellsBackColorNoFocus = cDefaultSelCellsBackColorNoFocus;
		}
		
		[Category("Appearance")]
		[Description("The background color of the selected rows when the grid has focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelRowsBackColor{
			get{
				return fSelRowsBackColor;
			}
			set{
				if (value == fSelRowsBackColor)
					return;

				fSelRowsBackColor = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelRowsBackColor(){
			return (fSelRowsBackColor != cDefaultSelRowsBackColor);
		}
		private void ResetSelRowsBackColor(){
			fSelRowsBackColor = cDefaultSelRowsBackColor;
		}
		
		[Category("Appearance")]
		[Description("The color of the text in the selected rows when the grid has focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelRowsForeColor{
			get{
				return fSelRowsForeColor;
			}
			set{
				if (value == fSelRowsForeColor)
					return;

				fSelRowsForeColor = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelRowsForeColor(){
			return (fSelRowsForeColor != cDefaultSelRowsForeColor);
		}
		private void ResetSelRowsForeColor(){
			fSelRowsForeColor = cDefaultSelRowsForeColor;
		}

		[Category("Appearance")]
		[Description("The color of the text in the selected rows when the grid does not have focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelRowsForeColorNoFocus{
			get{
				return fSelRowsForeColorNoFocus;
			}
			set{
				if (value == fSelRowsForeColorNoFocus)
					return;

				fSelRowsForeColorNoFocus = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelRowsForeColorNoFocus(){
			return (fSelRowsForeColorNoFocus != cDefaultSelRowsForeColorNoFocus);
		}
		private void ResetSelRowsForeColorNoFocus(){
			fSelRowsForeColorNoFocus = cDefaultSelRowsForeColorNoFocus;
		}

        [Category("Appearance")]
		[Description("The background color of the selected rows when the grid does not have focus.")]
		[TypeConverter("EvteRio.Windows.iGridLib.Design.iGColorEmptyAsNotSetConverter, EvteRio.Windows.iGridLib.iGrid.Design.v5.0, Version=5.0.0.0")]
		public Color SelRowsBackColorNoFocus{
			get{
				return fSelRowsBackColorNoFocus;
			}
			set{
				if (value == fSelRowsBackColorNoFocus)
					return;

				fSelRowsBackColorNoFocus = value;
				if(fRedraw)
					Invalidate();
			}
		}
		private bool ShouldSerializeSelRowsBackColorNoFocus(){
			return (fSelRowsBackColorNoFocus != cDefaultSelRowsBackColorNoFocus);
		}
		private void ResetSelRowsBackColorNoFocus(){
			fSelRowsBackColorNoFocus = cDefaultSelRowsBackColorNoFocus;
		}		
		#endregion FocusRect

		#region Current cell and row support

		/// <summary>
		/// CurColHdr reports the column header that is currently drawn hot (fColHdrDrawnHot), not
		/// the header of the current cell. Each read builds a new iGColHdr wrapper, and the result
		/// is null when no header is hot.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public iGColHdr CurColHdr{
			get{
				if (! fColHdrDrawnHot.IsEmpty)
					return new iGColHdr(this, fColHdrDrawnHot.RowIndex,fColHdrDrawnHot.ColIndex);
				return null;
			}
		}
		
		/// <summary>
		/// Adjusts the current cell after count columns starting at colIndex are removed. Columns
		/// before colIndex are untouched. If the current column falls inside the removed range, or
		/// shifting it would go below zero, the current cell is cleared and events are raised.
		/// Otherwise it moves left by count. For example, current column 5 with 2 columns removed
		/// at 2 becomes column 3; with 2 removed at 4, column 5 lies in [4,6) and is cleared.
		/// </summary>
		private void CurCellOnColRemoved(int colIndex, int count){
			if (fCurCell.ColIndex >= colIndex)
			{
				if (fCurCell.ColIndex < colIndex + count || fCurCell.ColIndex - count < 0)
				{
					// The row is captured before clearing so that CurRowChanged fires only when
					// clearing actually changes the row index. CurCellChanged always fires on this
					// path, but a plain shift raises no events.
					int prevCurRow = fCurCell.RowIndex;
					SetCurCellCore(iGCellNavigator.Empty);
					DoCurCellChanged();
					if (prevCurRow != fCurCell.RowIndex)
						DoCurRowChanged();
				}
				else
					SetCurCellCore(new iGCellNavigator(fCurCell.RowIndex, fCurCell.ColIndex - count));
			}
			// The Shift-selection anchor is dropped on every column removal, whether or not the
			// current cell moved, because its column index may no longer be valid.
			fBeginSelectWithShiftCell = iGCellNavigator.Empty;
		}

		/// <summary>
		/// After count columns are inserted at colIndex, a current column at or after that position
		/// moves right by count, with no events raised. For example, column 3 with 2 columns
		/// inserted at 3 becomes column 5.
		/// </summary>
		private void CurCellOnColAdded(int colIndex, int count){
			if (fCurCell.ColIndex >= colIndex)
				SetCurCellCore(new iGCellNavigator(fCurCell.RowIndex, fCurCell.ColIndex + count));
			fBeginSelectWithShiftCell = iGCellNavigator.Empty;
		}

		private void CurCellOnRowsClear(){
			SetCurCellCore(iGCellNavigator.Empty);
			fBeginSelectWithShiftCell = iGCellNavigator.Empty;
		}

		/// <summary>
		/// Remaps the current row after a block of count rows moves from srcIndex so that its first
		/// row lands at dstIndex. No events are raised and the Shift anchor is kept. A row inside
		/// the block keeps its offset: with srcIndex 2, count 3 and dstIndex 6, row 3 becomes 7.
		/// </summary>
		private void CurCellAfterRowsMove(int srcIndex, int count, int dstIndex){
			if (!fCurCell.IsEmpty)
			{
				if (fCurCell.RowIndex >= srcIndex && fCurCell.RowIndex < srcIndex + count)
				{
					SetCurCellCore(new iGCellNavigator(dstIndex + fCurCell.RowIndex - srcIndex, fCurCell.ColIndex));
					return;
				}
				// When the block moves down, rows between it and its new end shift up by count.
				// With srcIndex 2, count 3 and dstIndex 6, row 8 satisfies 8 > 2 and 8 < 9, so it
				// becomes 5.
				if (srcIndex < dstIndex)
				{
					if (fCurCell.RowIndex > srcIndex && fCurCell.RowIndex < dstIndex + count)
					{
						SetCurCellCore(new iGCellNavigator(fCurCell.RowIndex - count, fCurCell.ColIndex));
						return;
					}
				}
				else
					if (fCurCell.RowIndex < srcIndex && fCurCell.RowIndex >= dstIndex)
						SetCurCellCore(new iGCellNavigator(fCurCell.RowIndex + count, fCurCell.ColIndex));
			}
		}

		/// <summary>
		/// Repaints only what shows the current position: the row header of the current row when
		/// row headers are visible, then the whole row in row mode or the single cell otherwise. It
		/// does nothing when redrawing is suspended or there is no current cell.
		/// </summary>
		private void InvalidateCurrentCellOrRowIfNecessary(){
			if (!fRedraw || fCurCell.IsEmpty)
				return;

			if (fRowHeader.Visible)
				Invalidate(GetRowHdrBounds(fCurCell.RowIndex));

			if (fRowMode)
				InvalidateRow(fCurCell.RowIndex);
			else
				InvalidateCell(fCurCell.RowIndex, fCurCell.ColIndex);
		}

		/// <summary>
		/// Returns -1 when there is no current cell; otherwise it returns the display order of the
		/// current column from GetColOrder, which may differ from its index.
		/// </summary>
		private int GetCurCellColOrder(){
			if (fCurCell.IsEmpty)
				return -1;
			return GetColOrder(fCurCell.ColIndex);
		}

        [Description("Determines whether to highlight the current cell in row mode.")]
        [DefaultValue(false)]
        [Category("Behavior")]
        public bool RowModeHasCurCell
        {
            get
            {
                return fRowModeHasCurCell;
            }
            set
            {
                if (fRowModeHasCurCell == value)
                    return;
                fRowModeHasCurCell = value;
                // This flag only affects painting in row mode, so in cell mode the change is
                // stored without a repaint.
                if (fRedraw && fRowMode)
                    Invalidate();
            }
        }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public iGCell CurCell{
			get{
				if (!fCurCell.IsEmpty)
					return new iGCell(this, fCurCell.RowIndex, fCurCell.ColIndex);
				return null;
			}
			set{
				if (value == null)
					SetCurCell(-1,-1);
				else
					SetCurCell(value.RowIndex, value.ColIndex);
			}
		}
		
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public iGRow CurRow{
			get{
				if (!fCurCell.IsEmpty)
					return new iGRow(this, fCurCell.RowIndex);
				return null;
			}
			set{
				if (value == null)
					SetCurRow(-1);
				else
					SetCurRow(value.Index);
			}
		}
		
		[Category("Behavior")]
		[Description("Determines whether to select by row or by cell.")]
		[DefaultValue(false)]
		public bool RowMode{
			get{
				return fRowMode;
			}
			set{
				if (value == fRowMode)
					return;

				// The field is stored before AdjustSelectionOnModeChanged runs, so the selection
				// is adjusted for the new mode; the same order holds in SelectionMode and
				// RowSelectionInCellMode.
				fRowMode = value;
				AdjustSelectionOnModeChanged();				

				if(fRedraw)
					Invalidate();
			}
		}

		[Category("Behavior")]
		[Description("The method in which cells are selected in the grid.")]
		[DefaultValue(iGSelectionMode.One)]
		public iGSelectionMode SelectionMode{
			get{
				return fSelectionMode;
			}
			set{
				if (fSelectionMode == value)
					return;

				fSelectionMode = value;
				AdjustSelectionOnModeChanged();				
				if(fRedraw)
					Invalidate();
			}
		}

		[Category("Appearance")]
		[Description("Determines whether the selected cells should be highlighted.")]
		[DefaultValue(true)]
		public bool HighlightSelCells{
			get{
				return fHighlightSelCells;
			}
			set{
				if (value == fHighlightSelCells)
					return;
				
				// Only the selected cells need repainting, since highlighting affects nothing
				// else.
				fHighlightSelCells = value;
				if(fRedraw)
					InvalidateSelected();
			}
		}

		[Category("Appearance")]
		[Description("Determines whether the images and controls in the selected cells should be highlighted.")]
		[DefaultValue(iGHighlightSelCellItems.None)]
		public iGHighlightSelCellItems HighlightSelCellItems{
			get{
				return fHighlightSelCellItems;
			}
			set{
				if (value == fHighlightSelCellItems)
					return;

				fHighlightSelCellItems = value;
				if(fRedraw)
					InvalidateSelected();
			}
		}

		[Category("Behavior")]
		[Description("Determines whether and how rows can be selected in cell mode.")]
		[DefaultValue(iGRowSelectionInCellModeTypes.None)]
		public iGRowSelectionInCellModeTypes RowSelectionInCellMode{
			get{
				return fRowSelectionInCellMode;
			}
			set{
				if (value == fRowSelectionInCellMode)
					return;

				fRowSelectionInCellMode = value;
				AdjustSelectionOnModeChanged();				
				if(fRedraw)
					Invalidate();
			}
		}

		[Category("Behavior")]
		[Description("Determines whether to select the invisible cells when selecting multiple cells (using a combination with the Shift key or mouse pressed move).")]
		[DefaultValue(false)]
		public bool SelectInvisibleCells{
			get{
				return fSelectInvisibleCells;
			}
			set{
				fSelectInvisibleCells = value;
			}
		}

		[Browsable(false)]
		public iGSelectedCellsCollection SelectedCells{
			// The public collection is created once on first read, after
			// AdjustSelectedCellsCollection prepares fSelectedCells. Later reads return the same
			// instance.
			get{
				if (fSelectedCellsPublicCollection == null)
				{
					AdjustSelectedCellsCollection();
					fSelectedCellsPublicCollection = new iGSelectedCellsCollection(this, fSelectedCells);
				}
				return fSelectedCellsPublicCollection;
			}
		}
		
		[Browsable(false)]
		public iGSelectedRowsCollection SelectedRows{
			// Built lazily in the same way as SelectedCells, over fSelectedRows after
			// AdjustSelectedRowsCollection.
			get{
				if (fSelectedRowsPublicCollection == null)
				{
					AdjustSelectedRowsCollection();
					fSelectedRowsPublicCollection = new iGSelectedRowsCollection(this, fSelectedRows);
				}
				return fSelectedRowsPublicCollection;
			}
		}

		[Category("Selection")]
		[Description("Occurs when selection with mouse pressed move is started.")]
		public event iGSelectionStartEndChangeEventHandler SelectionStartChange;
		
		[Category("Selection")]
		[Description("Occurs while the selection is changing with mouse pressed move.")]
		public event iGSelectionChangingEventHandler SelectionChanging;

		[Category("Selection")]
		[Description("Occurs when the selection has been changed with mouse pressed move.")]
		public event iGSelectionStartEndChangeEventHandler SelectionEndChange;

		[Category("Selection")]
		[Description("Occurs when the current cell is changed.")]
		public event EventHandler CurCellChanged;
		
		[Category("Selection")]
		[Description("Occurs when the current cell is about to be changed by the user.")]
		public event iGCurCellChangeRequestEventHandler CurCellChangeRequest;

		[Category("Selection")]
		[Description("Occurs when the current row is changed.")]
		public event EventHandler CurRowChanged;
		
		[Category("Selection")]
		[Description("Occurs when the current row is about to be changed by the user.")]
		public event iGCurRowChangeRequestEventHandler CurRowChangeRequest;

		[Category("Selection")]
		[Description("Occurs when the selection is changed.")]
		public event EventHandler SelectionChanged;

		/// <summary>
		/// Overrides in derived classes should call the base method, or handlers attached to
		/// SelectionChanged will not run; the same holds for the other On methods below.
		/// </summary>
		protected virtual void OnSelectionChanged(EventArgs e){
			if (SelectionChanged != null)
				SelectionChanged(this, e);
		}
		
		/// <summary>
		/// DoCurCellChanged is internal, so other types in the assembly can raise CurCellChanged
		/// through the overridable OnCurCellChanged.
		/// </summary>
		internal void DoCurCellChanged(){
			OnCurCellChanged(EventArgs.Empty);
		}
		protected virtual void OnCurCellChanged(EventArgs e){
			if (CurCellChanged != null)
				CurCellChanged(this, e);
		}

		/// <summary>
		/// The handler receives the request arguments, so anything it sets on them is visible to
		/// the caller once this returns.
		/// </summary>
		protected virtual void OnCurCellChangeRequest(iGCurCellChangeRequestEventArgs e){
			if (CurCellChangeRequest != null)
				CurCellChangeRequest(this, e);
		}

		private void DoCurRowChanged(){
			OnCurRowChanged(EventArgs.Empty);
		}
		protected virtual void OnCurRowChanged(EventArgs e){
			if (CurRowChanged != null)
				CurRowChanged(this, e);
		}
		protected virtual void OnCurRowChangeRequest(iGCurRowChangeRequestEventArgs e){
			if (CurRowChangeRequest != null)
				CurRowChangeRequest(this, e);
		}

		private void DoSelectionChanged(){
			OnSelectionChanged(EventArgs.Empty);
		}
		#endregion Current cell and row support

		#region Helpers

		/// <summary>
		/// A key is valid only when it is non-null and has at least one character.
		/// </summary>
		private bool IsKeyValid(string key){
			return key != null && key.Length > 0;
		}

		/// <summary>
		/// The IsGroupRow overloads chain from row index to row data to row type. Both automatic
		/// and manual group rows count as group rows.
		/// </summary>
		private bool IsGroupRow(int rowIndex){
			return IsGroupRow(GetRowDataInternal(rowIndex));
		}

		private bool IsGroupRow(iGRowData rowData){
			return IsGroupRow(rowData.Type);
		}

		private bool IsGroupRow(iGRowType rowType){
			return rowType == iGRowType.AutoGroupRow || rowType == iGRowType.ManualGroupRow;
		}
		#endregion Helpers
	}
}
