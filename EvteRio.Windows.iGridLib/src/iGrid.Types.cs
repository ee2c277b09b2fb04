/*
 * Declares the grid's enumerations, its event handler delegates, the argument classes those events
 * carry, and the internal structs that hold a cell position, the mouse tracking state and per-row
 * data. Most event args pass fixed values in through read-only fields. Several also expose
 * writable fields, such as DoDefault, AllowResizing, MinHeight, MaxHeight, Color and the area
 * widths and heights, which handlers set and the raising code reads back once the event returns.
 * While the mouse is over a row resize area, iGMouseData.Tag holds a boxed iGResizeRowData, and
 * the resize methods unbox it, change it and store it back. The Empty values of both position
 * structs use -1 for the row and the column.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    #region Enums

    /// <summary>
    /// Normal is the zero value, so a default iGMouseData, Empty included, starts in the Normal
    /// state.
    /// </summary>
    public enum iGControlState { Normal, Hot, Pressed, Disabled }

    public enum iGRowHdrGlyph { None, CurRow, Editing }

    /// <summary>
    /// None is the zero value, so an unset field of this type means no resize area.
    /// </summary>
    public enum iGRowResizeMode { None, RowHdr }

    public enum iGSelectionMode { One, MultiSimple }

    /// <summary>
    /// With a single member that is also the zero value, every field of this type holds None.
    /// </summary>
    public enum iGHighlightSelCellItems { None }

    /// <summary>
    /// Like iGHighlightSelCellItems, this has one member, which is also every field's default.
    /// </summary>
    public enum iGRowSelectionInCellModeTypes { None }

    /// <summary>
    /// Normal is the zero value, so a default iGRowData is a normal row of height 0.
    /// </summary>
    public enum iGRowType { Normal, AutoGroupRow, ManualGroupRow }

    /// <summary>
    /// False is 0, so a Boolean False assigned to an iGBool member means False. NotSet means the
    /// setting is taken from the row, column or grid.
    /// </summary>
    public enum iGBool { False = 0, True = 1, NotSet = 2 }

    /// <summary>
    /// Text is the zero value and so the default type of a cell.
    /// </summary>
    public enum iGCellType { Text, Check }

    /// <summary>
    /// The values are those of System.Drawing.ContentAlignment.
    /// </summary>
    public enum iGContentAlignment { MiddleLeft = 16, MiddleCenter = 32 }

    /// <summary>
    /// Ascending is the zero value, so an unset sort order is ascending.
    /// </summary>
    public enum iGSortOrder { Ascending, Descending }

    /// <summary>
    /// The values are explicit, so they stay the same if members are reordered.
    /// </summary>
    public enum iGSortType { None = 0, ByValue = 1 }

    /// <summary>
    /// A cell shows its text and its image unless its flags say otherwise; DisplayImage alone
    /// shows only the image.
    /// </summary>
    [Flags]
    public enum iGCellFlags { DisplayText = 2, DisplayImage = 4 }

    /// <summary>
    /// None = 0 gives the empty combination of flags, and Foreground takes a single bit of its own.
    /// </summary>
    [Flags]
    public enum iGCustomDrawFlags { None = 0, Foreground = 1 }

    /// <summary>
    /// Not marked Flags, so each value is a single mode and is not combined with others.
    /// </summary>
    public enum iGGridLinesMode { None = 0, Both = 1 }

    /// <summary>
    /// Marked Flags so values can be OR-ed together, with None as the empty set.
    /// </summary>
    [Flags]
    public enum iGStringFormatFlags { None = 0, NoWrap = 4096 }

    public enum iGTreeButtonState { Hidden, Visible }

    /// <summary>
    /// The values follow declaration order, 0 to 2, because none is given explicitly.
    /// </summary>
    public enum iGActions { iGaBeginUpdate, iGaEndUpdate, SortAscending }

    public enum iGControlPaintAppearance { Default }

    #endregion

    #region Delegates
    /// <summary>
    /// Each event has its own handler type tied to its own args class, so a handler written for one
    /// event cannot be attached to another whose args type differs, even when both args classes are
    /// empty.
    /// </summary>
    public delegate void iGColHdrClickEventHandler(object sender, iGColHdrClickEventArgs e);
    public delegate void iGColHdrDoubleClickEventHandler(object sender, iGColHdrDoubleClickEventArgs e);
    public delegate void iGColHdrMouseDownEventHandler(object sender, iGColHdrMouseDownEventArgs e);
    public delegate void iGColHdrMouseUpEventHandler(object sender, iGColHdrMouseUpEventArgs e);
    /// <summary>
    /// One handler type serves both the enter and the leave event of a column header, so a handler
    /// can be shared between the two.
    /// </summary>
    public delegate void iGColHdrMouseEnterLeaveEventHandler(object sender, iGColHdrMouseEnterLeaveEventArgs e);
    public delegate void iGColHdrMouseMoveEventHandler(object sender, iGColHdrMouseMoveEventArgs e);
    public delegate void iGColDividerDoubleClickEventHandler(object sender, iGColDividerDoubleClickEventArgs e);
    public delegate void iGColWidthEventHandler(object sender, iGColWidthEventArgs e);
    public delegate void iGColHdrStartDragEventHandler(object sender, iGColHdrStartDragEventArgs e);
    public delegate void iGColHdrEndDragEventHandler(object sender, iGColHdrEndDragEventArgs e);
    public delegate void iGFooterCellMouseMoveEventHandler(object sender, iGFooterCellMouseMoveEventArgs e);
    public delegate void iGFooterCellMouseDownEventHandler(object sender, iGFooterCellMouseDownEventArgs e);
    public delegate void iGFooterCellMouseUpEventHandler(object sender, iGFooterCellMouseUpEventArgs e);
    public delegate void iGFooterCellMouseEnterLeaveEventHandler(object sender, iGFooterCellMouseEnterLeaveEventArgs e);
    public delegate void iGFooterCellClickEventHandler(object sender, iGFooterCellClickEventArgs e);
    public delegate void iGFooterCellDoubleClickEventHandler(object sender, iGFooterCellDoubleClickEventArgs e);
    public delegate void iGCellMouseDownEventHandler(object sender, iGCellMouseDownEventArgs e);
    public delegate void iGCellMouseUpEventHandler(object sender, iGCellMouseUpEventArgs e);
    public delegate void iGCellMouseEnterLeaveEventHandler(object sender, iGCellMouseEnterLeaveEventArgs e);
    public delegate void iGCellDoubleClickEventHandler(object sender, iGCellDoubleClickEventArgs e);
    public delegate void iGCellClickEventHandler(object sender, iGCellClickEventArgs e);
    public delegate void iGCellMouseMoveEventHandler(object sender, iGCellMouseMoveEventArgs e);
    public delegate void iGEllipsisButtonClickEventHandler(object sender, iGEllipsisButtonClickEventArgs e);
    public delegate void iGRowHdrMouseDownEventHandler(object sender, iGRowHdrMouseDownEventArgs e);
    public delegate void iGRowHdrMouseUpEventHandler(object sender, iGRowHdrMouseUpEventArgs e);
    public delegate void iGRowHdrMouseEnterLeaveEventHandler(object sender, iGRowHdrMouseEnterLeaveEventArgs e);
    public delegate void iGRowHdrDoubleClickEventHandler(object sender, iGRowHdrDoubleClickEventArgs e);
    public delegate void iGRowHdrClickEventHandler(object sender, iGRowHdrClickEventArgs e);
    public delegate void iGRowHdrMouseMoveEventHandler(object sender, iGRowHdrMouseMoveEventArgs e);
    public delegate void iGRequestRowResizeEventHandler(object sender, iGRequestRowResizeEventArgs e);
    public delegate void iGRowHeightEventHandler(object sender, iGRowHeightEventArgs e);
    public delegate void iGRowDividerDoubleClickEventHandler(object sender, iGRowDividerDoubleClickEventArgs e);
    public delegate void iGRowHdrDynamicColorEventHandler(object sender, iGRowHdrDynamicColorEventArgs e);
    /// <summary>
    /// Both the press and the release of a custom scroll bar button use this one type.
    /// </summary>
    public delegate void iGScrollBarCustomButtonMouseDownUpEventHandler(object sender, iGScrollBarCustomButtonMouseDownUpEventArgs e);
    public delegate void iGScrollBarCustomButtonMouseEnterLeaveEventHandler(object sender, iGScrollBarCustomButtonMouseEnterLeaveEventArgs e);
    public delegate void iGScrollBarCustomButtonMouseMoveEventHandler(object sender, iGScrollBarCustomButtonMouseMoveEventArgs e);
    public delegate void iGScrollBarCustomButtonClickEventHandler(object sender, iGScrollBarCustomButtonClickEventArgs e);
    public delegate void iGScrollBarCustomButtonDrawEventHandler(object sender, iGScrollBarCustomButtonDrawEventArgs e);
    public delegate void iGCellDynamicContentsEventHandler(object sender, iGCellDynamicContentsEventArgs e);
    public delegate void iGCustomDrawCellGetWidthEventHandler(object sender, iGCustomDrawCellGetWidthEventArgs e);
    public delegate void iGCustomDrawCellGetHeightEventHandler(object sender, iGCustomDrawCellGetHeightEventArgs e);
    public delegate void iGRequestCellToolTipTextEventHandler(object sender, iGRequestCellToolTipTextEventArgs e);
    public delegate void iGRequestColHdrToolTipTextEventHandler(object sender, iGRequestColHdrToolTipTextEventArgs e);
    public delegate void iGRequestFooterCellToolTipTextEventHandler(object sender, iGRequestFooterCellToolTipTextEventArgs e);
    public delegate void iGRequestElemControlToolTipTextEventHandler(object sender, iGRequestElemControlToolTipTextEventArgs e);
    public delegate void iGCustomGroupValueEventHandler(object sender, iGCustomGroupValueEventArgs e);
    public delegate void iGSelectionStartEndChangeEventHandler(object sender, iGSelectionStartEndChangeEventArgs e);
    public delegate void iGSelectionChangingEventHandler(object sender, iGSelectionChangingEventArgs e);
    public delegate void iGCurCellChangeRequestEventHandler(object sender, iGCurCellChangeRequestEventArgs e);
    public delegate void iGCurRowChangeRequestEventHandler(object sender, iGCurRowChangeRequestEventArgs e);
    public delegate void iGCustomDrawCellEventHandler(object sender, iGCustomDrawCellEventArgs e);
    public delegate void iGRequestEditEventHandler(object sender, iGRequestEditEventArgs e);
    public delegate void iGAfterCommitEditEventHandler(object sender, iGAfterCommitEditEventArgs e);
    #endregion

    #region Event args

    // Args of the events that the grid does not raise; no code reads their members.
    public class iGColHdrClickEventArgs : EventArgs { }
    public class iGColHdrDoubleClickEventArgs : EventArgs { }
    public class iGColHdrMouseDownEventArgs : EventArgs { }
    public class iGColHdrMouseUpEventArgs : EventArgs { }
    public class iGColHdrMouseEnterLeaveEventArgs : EventArgs { }
    public class iGColHdrMouseMoveEventArgs : EventArgs { }
    public class iGColDividerDoubleClickEventArgs : EventArgs { }
    public class iGColWidthEventArgs : EventArgs { }
    public class iGColHdrStartDragEventArgs : EventArgs { }
    public class iGColHdrEndDragEventArgs : EventArgs { }
    public class iGFooterCellMouseMoveEventArgs : EventArgs { }
    public class iGFooterCellMouseDownEventArgs : EventArgs { }
    public class iGFooterCellMouseUpEventArgs : EventArgs { }
    public class iGFooterCellMouseEnterLeaveEventArgs : EventArgs { }
    public class iGFooterCellClickEventArgs : EventArgs { }
    public class iGFooterCellDoubleClickEventArgs : EventArgs { }
    public class iGEllipsisButtonClickEventArgs : EventArgs { }
    public class iGRowHdrMouseDownEventArgs : EventArgs { }
    public class iGRowHdrMouseUpEventArgs : EventArgs { }
    public class iGRowHdrMouseEnterLeaveEventArgs : EventArgs { }
    public class iGRowHdrDoubleClickEventArgs : EventArgs { }
    public class iGRowHdrClickEventArgs : EventArgs { }
    public class iGRowHdrMouseMoveEventArgs : EventArgs { }
    public class iGScrollBarCustomButtonMouseDownUpEventArgs : EventArgs { }
    public class iGScrollBarCustomButtonMouseEnterLeaveEventArgs : EventArgs { }
    public class iGScrollBarCustomButtonMouseMoveEventArgs : EventArgs { }
    public class iGScrollBarCustomButtonClickEventArgs : EventArgs { }
    public class iGScrollBarCustomButtonDrawEventArgs : EventArgs { }
    public class iGCellDynamicContentsEventArgs : EventArgs { }
    public class iGCustomDrawCellGetWidthEventArgs : EventArgs { }
    public class iGCustomDrawCellGetHeightEventArgs : EventArgs { }
    public class iGRequestCellToolTipTextEventArgs : EventArgs { }
    public class iGRequestColHdrToolTipTextEventArgs : EventArgs { }
    public class iGRequestFooterCellToolTipTextEventArgs : EventArgs { }
    public class iGRequestElemControlToolTipTextEventArgs : EventArgs { }
    public class iGCustomGroupValueEventArgs : EventArgs { }
    public class iGSelectionStartEndChangeEventArgs : EventArgs { }
    public class iGSelectionChangingEventArgs : EventArgs { }
    public class iGCurCellChangeRequestEventArgs : EventArgs { }
    public class iGCurRowChangeRequestEventArgs : EventArgs { }

    /// <summary>
    /// Base of the args that name one cell by its absolute row index and its column index in Cols.
    /// </summary>
    public class iGCellEventArgs : EventArgs
    {
        /// <summary>
        /// Both are readonly and set only in the constructor, so no handler can redirect the event
        /// to another cell.
        /// </summary>
        private readonly int fRowIndex, fColIndex;

        /// <summary>
        /// The indices are stored as given. No range check is made, so a negative or out-of-range
        /// index reaches handlers unchanged.
        /// </summary>
        public iGCellEventArgs(int rowIndex, int colIndex)
        {
            fRowIndex = rowIndex;
            fColIndex = colIndex;
        }

        public int RowIndex { get { return fRowIndex; } }
        public int ColIndex { get { return fColIndex; } }
    }

    /// <summary>
    /// Adds nothing to the base. The separate type only lets each event have a handler signature of
    /// its own.
    /// </summary>
    public class iGCellClickEventArgs : iGCellEventArgs
    {
        public iGCellClickEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    public class iGCellMouseDownEventArgs : iGCellEventArgs
    {
        public iGCellMouseDownEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    public class iGCellMouseUpEventArgs : iGCellEventArgs
    {
        public iGCellMouseUpEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    public class iGCellMouseEnterLeaveEventArgs : iGCellEventArgs
    {
        public iGCellMouseEnterLeaveEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    public class iGCellMouseMoveEventArgs : iGCellEventArgs
    {
        public iGCellMouseMoveEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    public class iGCellDoubleClickEventArgs : iGCellEventArgs
    {
        public iGCellDoubleClickEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    /// <summary>
    /// Carries only the cell position. The committed value has to be read from the cell itself.
    /// </summary>
    public class iGAfterCommitEditEventArgs : iGCellEventArgs
    {
        public iGAfterCommitEditEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }
    }

    /// <summary>
    /// Raised before a cell is edited, a check box toggle included; DoDefault = false cancels.
    /// </summary>
    public class iGRequestEditEventArgs : iGCellEventArgs
    {
        /// <summary>
        /// The same args instance is passed to every handler in the invocation list, so a later
        /// handler sees, and can overwrite, the DoDefault that an earlier one set.
        /// </summary>
        public iGRequestEditEventArgs(int rowIndex, int colIndex) : base(rowIndex, colIndex) { }

        /// <summary>
        /// Starts true, so the default action runs unless some handler sets it to false. Because it
        /// is a field and not a property, a write cannot be intercepted.
        /// </summary>
        public bool DoDefault = true;
    }

    public class iGCustomDrawCellEventArgs : iGCellEventArgs
    {
        /// <summary>
        /// The Graphics object is passed in by the raising code, and handlers draw through it for
        /// this cell only.
        /// </summary>
        private readonly Graphics fGraphics;
        private readonly Rectangle fBounds;
        private readonly iGControlState fState;

        /// <summary>
        /// The state passed here lets a handler draw hot or pressed cells differently from normal
        /// ones.
        /// </summary>
        public iGCustomDrawCellEventArgs(int rowIndex, int colIndex, Graphics g, Rectangle bounds, iGControlState state)
            : base(rowIndex, colIndex)
        {
            fGraphics = g;
            fBounds = bounds;
            fState = state;
        }

        public Graphics Graphics { get { return fGraphics; } }
        /// <summary>The cell's content rectangle.</summary>
        public Rectangle Bounds { get { return fBounds; } }
        public iGControlState State { get { return fState; } }
    }

    /// <summary>
    /// A negative MinHeight or MaxHeight means no limit.
    /// </summary>
    public class iGRequestRowResizeEventArgs : EventArgs
    {
        public iGRequestRowResizeEventArgs(int rowIndex)
        {
            RowIndex = rowIndex;
        }

        /// <summary>
        /// Readonly, so a handler cannot point the limits at a different row.
        /// </summary>
        public readonly int RowIndex;
        /// <summary>
        /// DoRequestRowResize copies MinHeight and MaxHeight into iGResizeRowData. For example, a
        /// handler that sets MinHeight = 10 and leaves MaxHeight at -1 lets a drag grow the row
        /// without limit but never below 10.
        /// </summary>
        public int MinHeight = -1;
        public int MaxHeight = -1;
        /// <summary>
        /// True by default, so a row is resizable unless a handler clears this. DoRequestRowResize
        /// returns its value.
        /// </summary>
        public bool AllowResizing = true;
    }

    public class iGRowHeightEventArgs : EventArgs
    {
        public iGRowHeightEventArgs(int rowIndex, int height)
        {
            RowIndex = rowIndex;
            Height = height;
        }

        /// <summary>
        /// Both fields are readonly, so handlers of the start, changing and end events can only
        /// observe the height, not change it.
        /// </summary>
        public readonly int RowIndex;
        /// <summary>
        /// During a drag in guide-line mode, this is the height the guide line shows. The row's
        /// actual height can still be the old one.
        /// </summary>
        public readonly int Height;
    }

    public class iGRowDividerDoubleClickEventArgs : EventArgs
    {
        public iGRowDividerDoubleClickEventArgs(int rowIndex)
        {
            RowIndex = rowIndex;
        }

        public readonly int RowIndex;
        /// <summary>
        /// Setting it to false in a handler skips the automatic height fit, together with its start
        /// and end height events.
        /// </summary>
        public bool DoDefault = true;
    }

    public class iGRowHdrDynamicColorEventArgs : EventArgs
    {
        public iGRowHdrDynamicColorEventArgs(int rowIndex, Color color)
        {
            RowIndex = rowIndex;
            Color = color;
        }

        public readonly int RowIndex;
        /// <summary>
        /// Writable. The raising code passes a starting colour, and a handler can replace it with
        /// another.
        /// </summary>
        public Color Color;
    }

    /// <summary>
    /// Besides the cell-style bounds and state, it reports whether the row is selected. DoDefault
    /// lets a handler suppress the default background.
    /// </summary>
    public class iGCustomDrawRowHdrBackgroundEventArgs : EventArgs
    {
        public iGCustomDrawRowHdrBackgroundEventArgs(int rowIndex, Graphics g, Rectangle bounds, iGControlState state, bool selected)
        {
            RowIndex = rowIndex;
            Graphics = g;
            Bounds = bounds;
            State = state;
            Selected = selected;
        }

        public readonly int RowIndex;
        public readonly Graphics Graphics;
        public readonly Rectangle Bounds;
        public readonly iGControlState State;
        public readonly bool Selected;
        public bool DoDefault = true;
    }

    public class iGCustomDrawRowHdrForegroundEventArgs : EventArgs
    {
        /// <summary>
        /// The header area is split into a glyph part and a custom part, each with its own
        /// rectangle.
        /// </summary>
        public iGCustomDrawRowHdrForegroundEventArgs(int rowIndex, Graphics g, Rectangle glyphAreaBounds, Rectangle customAreaBounds, iGControlState state, bool selected)
        {
            RowIndex = rowIndex;
            Graphics = g;
            GlyphAreaBounds = glyphAreaBounds;
            CustomAreaBounds = customAreaBounds;
            State = state;
            Selected = selected;
        }

        public readonly int RowIndex;
        public readonly Graphics Graphics;
        public readonly Rectangle GlyphAreaBounds;
        public readonly Rectangle CustomAreaBounds;
        public readonly iGControlState State;
        public readonly bool Selected;
        /// <summary>
        /// Starts true. A handler that draws the foreground itself sets it to false.
        /// </summary>
        public bool DoDefault = true;
    }

    public class iGCustomDrawRowHdrGetWidthEventArgs : EventArgs
    {
        public iGCustomDrawRowHdrGetWidthEventArgs(int rowIndex, Graphics g, int glyphAreaWidth)
        {
            RowIndex = rowIndex;
            Graphics = g;
            GlyphAreaWidth = glyphAreaWidth;
        }

        public readonly int RowIndex;
        public readonly Graphics Graphics;
        /// <summary>
        /// Preset by the constructor with the width of the glyph area. A handler may replace it.
        /// </summary>
        public int GlyphAreaWidth;
        /// <summary>
        /// Not set by the constructor, so it stays 0 unless a handler sets it.
        /// </summary>
        public int CustomAreaWidth;
        /// <summary>
        /// Defaults to false when no handler sets it.
        /// </summary>
        public bool IncludeIndents;
    }

    public class iGCustomDrawRowHdrGetHeightEventArgs : EventArgs
    {
        public iGCustomDrawRowHdrGetHeightEventArgs(int rowIndex, Graphics g, int glyphAreaHeight)
        {
            RowIndex = rowIndex;
            Graphics = g;
            GlyphAreaHeight = glyphAreaHeight;
        }

        public readonly int RowIndex;
        public readonly Graphics Graphics;
        /// <summary>
        /// Preset with the glyph area height. Like GlyphAreaWidth above, a handler may change it.
        /// </summary>
        public int GlyphAreaHeight;
        /// <summary>
        /// Stays 0 unless a handler supplies a height.
        /// </summary>
        public int CustomAreaHeight;
        public bool IncludeIndents;
    }

    #endregion

    #region Structs

    /// <summary>
    /// A cell position by absolute row index and column index. Empty is (-1, -1).
    /// </summary>
    internal struct iGCellNavigator
    {
        /// <summary>
        /// Reading this gives a copy of the struct, so changing that copy leaves Empty itself as
        /// (-1, -1).
        /// </summary>
        public static readonly iGCellNavigator Empty = new iGCellNavigator(-1, -1);

        /// <summary>
        /// Mutable public fields, so a navigator can be moved in place without creating a new one.
        /// </summary>
        public int RowIndex;
        public int ColIndex;

        public iGCellNavigator(int rowIndex, int colIndex)
        {
            RowIndex = rowIndex;
            ColIndex = colIndex;
        }

        /// <summary>
        /// Both indices must be negative. For example, (-1, 3) is not empty, and neither is (5,
        /// -1).
        /// </summary>
        public bool IsEmpty { get { return RowIndex < 0 && ColIndex < 0; } }
    }

    /// <summary>
    /// Kept boxed in iGMouseData.Tag while the mouse is over a row resize area. MinHeight and
    /// MaxHeight come from the RequestRowResize event (negative = no limit).
    /// </summary>
    internal struct iGResizeRowData
    {
        /// <summary>
        /// The row's height at the time of mouse down. Every drag move adds the vertical mouse
        /// offset to it.
        /// </summary>
        public int BaseRowHeight;
        /// <summary>
        /// The height last shown. In immediate mode it is the height last set on the row, and in
        /// guide-line mode it is the height where the guide line was last drawn.
        /// </summary>
        public int NewRowHeight;
        /// <summary>
        /// The scroll bar value at mouse down. Scroll compensation lowers it by the amount it has
        /// already taken into account.
        /// </summary>
        public int BaseVScrollBarValue;
        /// <summary>
        /// Copied from the RequestRowResize args, where -1 means no limit.
        /// </summary>
        public int MinHeight;
        public int MaxHeight;
    }

    /// <summary>
    /// What the mouse is over or pressed on. Bounds are the client bounds of that element (the
    /// row header for a row resize area).
    /// </summary>
    internal struct iGMouseData
    {
        /// <summary>
        /// Only RowIndex and ColIndex are set. The other fields take their defaults, so State is
        /// Normal, Button is None, Tag is null and Bounds is empty.
        /// </summary>
        public static readonly iGMouseData Empty = new iGMouseData { RowIndex = -1, ColIndex = -1 };

        /// <summary>
        /// Pressed while a left-button resize is under way. Normal again after release.
        /// </summary>
        public iGControlState State;
        public MouseButtons Button;
        /// <summary>
        /// The mouse position from the latest event.
        /// </summary>
        public Point MousePos;
        /// <summary>
        /// The press position. In immediate resize mode, scroll compensation can shift it down, so
        /// it may differ from where the button was actually pressed.
        /// </summary>
        public Point MouseDownMousePos;
        /// <summary>
        /// Holds boxed data for the current area, such as iGResizeRowData. Code that unboxes it
        /// needs it to contain that type, because unboxing null throws.
        /// </summary>
        public object Tag;
        public int RowIndex;
        public int ColIndex;
        /// <summary>
        /// For a row resize area these are the row header bounds. They are recomputed after a
        /// resize because the row's height may have changed.
        /// </summary>
        public Rectangle Bounds;

        /// <summary>
        /// Follows the same rule as iGCellNavigator.IsEmpty: only both indices negative count as
        /// empty.
        /// </summary>
        public bool IsEmpty { get { return RowIndex < 0 && ColIndex < 0; } }
    }

    internal struct iGRowData
    {
        /// <summary>
        /// The row height in pixels. The resize code reads it as the base height of a drag.
        /// </summary>
        public int Height;
        public iGRowType Type;
    }

    internal struct iGHdrRowData
    {
        public int Height;
        /// <summary>
        /// False in a default instance, so a header row created without setting this is hidden.
        /// </summary>
        public bool Visible;
    }

    #endregion
}
