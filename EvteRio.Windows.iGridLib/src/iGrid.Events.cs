namespace EvteRio.Windows.iGridLib
{
	public partial class iGrid : System.Windows.Forms.Control, System.ComponentModel.ISupportInitialize
	{
		#region Scroll Bars events

		/// <summary>
		/// Occurs when the mouse pointer is over a custom button of the vertical scroll bar
		///  and a mouse button is released.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer is over a custom button of the vertical scroll bar and a mouse button is released.")]
		public event iGScrollBarCustomButtonMouseDownUpEventHandler VScrollBarCustomButtonMouseUp
		{
			add { fVScrollBarCustomButtonMouseUp += value; }
			remove { fVScrollBarCustomButtonMouseUp -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a custom button of the vertical scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer enters a custom button of the vertical scroll bar.")]
		public event iGScrollBarCustomButtonMouseEnterLeaveEventHandler VScrollBarCustomButtonMouseEnter
		{
			add { fVScrollBarCustomButtonMouseEnter += value; }
			remove { fVScrollBarCustomButtonMouseEnter -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer leaves a custom button of the vertical scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer leaves a custom button of the vertical scroll bar.")]
		public event iGScrollBarCustomButtonMouseEnterLeaveEventHandler VScrollBarCustomButtonMouseLeave
		{
			add { fVScrollBarCustomButtonMouseLeave += value; }
			remove { fVScrollBarCustomButtonMouseLeave -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer moves over a custom button of the vertical scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer moves over a custom button of the vertical scroll bar.")]
		public event iGScrollBarCustomButtonMouseMoveEventHandler VScrollBarCustomButtonMouseMove
		{
			add { fVScrollBarCustomButtonMouseMove += value; }
			remove { fVScrollBarCustomButtonMouseMove -= value; }
		}

		/// <summary>
		/// Occurs when a custom button of the vertical scroll bar is clicked.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when a custom button of the vertical scroll bar is clicked.")]
		public event iGScrollBarCustomButtonClickEventHandler VScrollBarCustomButtonClick
		{
			add { fVScrollBarCustomButtonClick += value; }
			remove { fVScrollBarCustomButtonClick -= value; }
		}

		/// <summary>
		/// Occurs when the foreground of a custom button of the horizontal scroll bar is redrawn.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the foreground of a custom button of the horizontal scroll bar is redrawn.")]
		public event iGScrollBarCustomButtonDrawEventHandler HScrollBarCustomButtonDrawForeground
		{
			add { fHScrollBarCustomButtonDrawForeground += value; }
			remove { fHScrollBarCustomButtonDrawForeground -= value; }
		}

		/// <summary>
		/// Occurs when the background of a custom button of the horizontal scroll bar is redrawn.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the background of a custom button of the horizontal scroll bar is redrawn.")]
		public event iGScrollBarCustomButtonDrawEventHandler HScrollBarCustomButtonDrawBackground
		{
			add { fHScrollBarCustomButtonDrawBackground += value; }
			remove { fHScrollBarCustomButtonDrawBackground -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer is over a custom button of the horizontal scroll bar
		///  and a mouse button is pressed.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer is over a custom button of the horizontal scroll bar and a mouse button is pressed.")]
		public event iGScrollBarCustomButtonMouseDownUpEventHandler HScrollBarCustomButtonMouseDown
		{
			add { fHScrollBarCustomButtonMouseDown += value; }
			remove { fHScrollBarCustomButtonMouseDown -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer is over a custom button of the horizontal scroll bar
		///  and a mouse button is released.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
		[System.ComponentModel.Description("Occurs when the mouse pointer is over a custom button of the horizontal scroll bar and a mouse button is released.")]
		public event iGScrollBarCustomButtonMouseDownUpEventHandler HScrollBarCustomButtonMouseUp
		{
			add { fHScrollBarCustomButtonMouseUp += value; }
			remove { fHScrollBarCustomButtonMouseUp -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a custom button of the horizontal scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer enters a custom button of the horizontal scroll bar.")]
		public event iGScrollBarCustomButtonMouseEnterLeaveEventHandler HScrollBarCustomButtonMouseEnter
		{
			add { fHScrollBarCustomButtonMouseEnter += value; }
			remove { fHScrollBarCustomButtonMouseEnter -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer leaves a custom button of the horizontal scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer leaves a custom button of the horizontal scroll bar.")]
		public event iGScrollBarCustomButtonMouseEnterLeaveEventHandler HScrollBarCustomButtonMouseLeave
		{
			add { fHScrollBarCustomButtonMouseLeave += value; }
			remove { fHScrollBarCustomButtonMouseLeave -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer moves over a custom button of the horizontal scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer moves over a custom button of the horizontal scroll bar.")]
		public event iGScrollBarCustomButtonMouseMoveEventHandler HScrollBarCustomButtonMouseMove
		{
			add { fHScrollBarCustomButtonMouseMove += value; }
			remove { fHScrollBarCustomButtonMouseMove -= value; }
		}

		/// <summary>
		/// Occurs when a custom button of the horizontal scroll bar is clicked.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when a custom button of the horizontal scroll bar is clicked.")]
		public event iGScrollBarCustomButtonClickEventHandler HScrollBarCustomButtonClick
		{
			add { fHScrollBarCustomButtonClick += value; }
			remove { fHScrollBarCustomButtonClick -= value; }
		}

		#endregion // Scroll Bars events

		#region Cell Appearance events

		/// <summary>
		/// Occurs when iGrid needs to get the text and image which are
		///  displayed in a cell. Use this event to dynamically specify them.
		/// </summary>
		[System.ComponentModel.Category("Cell Appearance")]
		[System.ComponentModel.Description("Occurs when iGrid needs to get the text and image which are displayed in a cell. Use this event to dynamically specify them.")]
		public event iGCellDynamicContentsEventHandler CellDynamicContents
		{
			add { fCellDynamicContents += value; }
			remove { fCellDynamicContents -= value; }
		}

		/// <summary>
		/// Occurs when the grid needs the width enough to display the contents of a
		///  custom draw cell without clipping.
		/// </summary>
		[System.ComponentModel.Category("Cell Appearance")]
		[System.ComponentModel.Description("Occurs when the grid needs the width enough to display the contents of a custom draw cell without clipping.")]
		public event iGCustomDrawCellGetWidthEventHandler CustomDrawCellGetWidth
		{
			add { fCustomDrawCellGetWidth += value; }
			remove { fCustomDrawCellGetWidth -= value; }
		}

		/// <summary>
		/// Occurs when the grid needs the height enough to display the contents of a
		///  custom draw cell without clipping.
		/// </summary>
		[System.ComponentModel.Category("Cell Appearance")]
        [System.ComponentModel.Description("Occurs when the grid needs the height enough to display the contents of a custom draw cell without clipping.")]
		public event iGCustomDrawCellGetHeightEventHandler CustomDrawCellGetHeight
		{
			add { fCustomDrawCellGetHeight += value; }
			remove { fCustomDrawCellGetHeight -= value; }
		}
		#endregion // Cell Appearance events

		#region ToolTip events

		/// <summary>
		/// Occurs when the mouse pointer enters a cell, and iGrid is determining whether
		/// a tool tip should be displayed for this cell.
        /// </summary>
        [System.ComponentModel.Category("ToolTips")]
		[System.ComponentModel.Description("Occurs when the mouse pointer enters a cell, and iGrid is determining whether a tool tip should be displayed for this cell.")]
		public event iGRequestCellToolTipTextEventHandler RequestCellToolTipText
		{
			add { fRequestCellToolTipText += value; }
			remove { fRequestCellToolTipText -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a column header, and iGrid is determining
		/// whether a tool tip should be displayed for this column header.
		/// </summary>
		[System.ComponentModel.Category("ToolTips")]
		[System.ComponentModel.Description("Occurs when the mouse pointer enters a column header, and iGrid is determining whether a tool tip should be displayed for this column header.")]
		public event iGRequestColHdrToolTipTextEventHandler RequestColHdrToolTipText
		{
			add { fRequestColHdrToolTipText += value; }
			remove { fRequestColHdrToolTipText -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a footer cell, and iGrid is determining
		/// whether a tool tip should be displayed for this cell.
		/// </summary>
		[System.ComponentModel.Category("ToolTips")]
		[System.ComponentModel.Description("Occurs when the mouse pointer enters a footer cell, and iGrid is determining whether a tool tip should be displayed for this cell.")]
		public event iGRequestFooterCellToolTipTextEventHandler RequestFooterCellToolTipText
		{
			add { fRequestFooterCellToolTipText += value; }
			remove { fRequestFooterCellToolTipText -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters an elementary control (such as combo btton)
		/// in a cell, and iGrid is determining whether a tool tip should be displayed for it.
		/// </summary>
		[System.ComponentModel.Category("ToolTips")]
		[System.ComponentModel.Description("Occurs when the mouse pointer enters an elementary control (such as combo btton) in a cell, and iGrid is determining whether a tool tip should be displayed for it.")]
		public event iGRequestElemControlToolTipTextEventHandler RequestCellElemControlToolTipText
		{
			add { fRequestCellElemControlToolTipText += value; }
			remove { fRequestCellElemControlToolTipText -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a control (such as combo btton) in a
		/// column header, and iGrid is determining whether a tool tip
		/// should be displayed for it.
		/// </summary>
		[System.ComponentModel.Category("ToolTips")]
		[System.ComponentModel.Description("Occurs when the mouse pointer enters a control (such as combo btton) in a column header, and iGrid is determining whether a tool tip should be displayed for it.")]
		public event iGRequestElemControlToolTipTextEventHandler RequestColHdrElemControlToolTipText
		{
			add { fRequestColHdrElemControlToolTipText += value; }
			remove { fRequestColHdrElemControlToolTipText -= value; }
		}

		#endregion // ToolTip events

		#region Group property events

		/// <summary>
		/// Occurs when the grid requires the custom group value of a cell
		/// in a column with custom grouping.
		/// </summary>
		[System.ComponentModel.Category("Sorting and Grouping")]
		[System.ComponentModel.Description("Occurs when the grid requires the custom group value of a cell in a column with custom grouping.")]
		public event iGCustomGroupValueEventHandler CustomGroupValue
		{
			add { fCustomGroupValue += value; }
			remove { fCustomGroupValue -= value; }
		}

		#endregion // Group property events

	}
}
