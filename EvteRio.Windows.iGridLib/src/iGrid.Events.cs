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
			// Each event keeps its handlers in its own backing delegate field. Combining with +=
			// builds a new multicast delegate, and handlers run in the order they were added.
			// Adding the same handler twice makes it run twice per raise.
			add { fVScrollBarCustomButtonMouseUp += value; }
			// Removing a handler that was never added leaves the list unchanged and does not
			// throw. If a handler was added more than once, one removal drops only its last
			// occurrence. Once the last handler is removed the field becomes null, so code that
			// raises the event has to allow for that.
			remove { fVScrollBarCustomButtonMouseUp -= value; }
		}

		/// <summary>
		/// Occurs when the mouse pointer enters a custom button of the vertical scroll bar.
		/// </summary>
		[System.ComponentModel.Category("Scroll Bars")]
        [System.ComponentModel.Description("Occurs when the mouse pointer enters a custom button of the vertical scroll bar.")]
		public event iGScrollBarCustomButtonMouseEnterLeaveEventHandler VScrollBarCustomButtonMouseEnter
		{
			// Enter and Leave share one handler type, so a single method can serve both. It has to
			// tell them apart by the event it was attached to, not by its arguments' type.
			add { fVScrollBarCustomButtonMouseEnter += value; }
			// The field is set back to null once no handlers remain.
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
			// Move uses a different handler type from Enter and Leave, so those handlers cannot be
			// attached here.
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
			// Foreground and background drawing share a handler type but are kept in separate
			// fields. A handler added to one is never called for the other.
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
			// This field is separate from the foreground field above. Removing a handler here does
			// not detach it from the foreground event.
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
			// Down and Up share a handler type with the vertical bar's Up event, but each event
			// has its own field. Handlers for the vertical and horizontal bars never mix.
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
			// Removing a handler here leaves the MouseDown subscription on the same bar untouched.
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
			// The horizontal Enter and Leave events keep separate lists from the vertical ones
			// even though they share a handler type.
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
			// Click handlers for this bar are kept apart from the vertical bar's Click handlers.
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
			// Handlers supply a cell's text and image when the grid asks for them. With several
			// handlers attached, each one runs in turn on the same arguments, so a later handler
			// can overwrite what an earlier one set.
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
			// Width and height requests use different handler types and separate fields. A custom
			// draw cell may need handlers on both events.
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
			// Removing a height handler does not affect any width handler.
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
			// Handlers decide the tooltip for a cell. When several are attached, each runs on the
			// same arguments, so the last one to set a value decides what is shown.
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
			// Column header tooltips are requested through this event alone, apart from the cell
			// event above.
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
			// Footer cells have their own handler type and list, separate from both ordinary cells
			// and headers.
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
			// Cells and column headers use the same handler type for element controls but separate
			// fields. The same method can be attached to both and is called for each.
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
			// This list is independent of the cell element control list, even when the same method
			// is attached to both.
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
			// Handlers supply the group value for cells in custom grouped columns. When several
			// are attached, the value left by the last one to set it is the one used.
			add { fCustomGroupValue += value; }
			remove { fCustomGroupValue -= value; }
		}

		#endregion // Group property events

	}
}
