using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Text;
using System.Drawing.Printing;
using System.Drawing.Drawing2D;
using System.Media;
using System.Resources;
using System.Security.Permissions;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
  public partial class iGrid : Control, ISupportInitialize
  {
    #region Data Members

    #region Events

    /// <summary>
    /// Occurs when a footer cell is clicked.
    /// </summary>
    [Category("Footer Cell Action"), Description("Occurs when a footer cell is clicked.")]
    public event iGFooterCellClickEventHandler FooterCellClick
    {
      add { fFooterCellClick += value; }
      remove { fFooterCellClick -= value; }
    }

    /// <summary>
    /// Occurs when a footer cell is double-clicked.
    /// </summary>
    [Category("Footer Cell Action"), Description("Occurs when a footer cell is double-clicked.")]
    public event iGFooterCellDoubleClickEventHandler FooterCellDoubleClick
    {
      add { fFooterCellDoubleClick += value; }
      remove { fFooterCellDoubleClick -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer is over a cell and a mouse button is pressed.
    /// </summary>
    [Category("Cell Mouse"), Description("Occurs when the mouse pointer is over a cell and a mouse button is pressed.")]
    public event iGCellMouseDownEventHandler CellMouseDown
    {
      add { fCellMouseDown += value; }
      remove { fCellMouseDown -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer is over a cell and a mouse button is released.
    /// </summary>
    [Category("Cell Mouse"), Description("Occurs when the mouse pointer is over a cell and a mouse button is released.")]
    public event iGCellMouseUpEventHandler CellMouseUp
    {
      add { fCellMouseUp += value; }
      remove { fCellMouseUp -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer enters a cell.
    /// </summary>
    [Category("Cell Mouse"), Description("Occurs when the mouse pointer enters a cell.")]
    public event iGCellMouseEnterLeaveEventHandler CellMouseEnter
    {
      add { fCellMouseEnter += value; }
      remove { fCellMouseEnter -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer leaves a cell.
    /// </summary>
    [Category("Cell Mouse"), Description("Occurs when the mouse pointer leaves a cell.")]
    public event iGCellMouseEnterLeaveEventHandler CellMouseLeave
    {
      add { fCellMouseLeave += value; }
      remove { fCellMouseLeave -= value; }
    }

    /// <summary>
    /// Occurs when a cell is double-clicked.
    /// </summary>
    [Category("Cell Action"), Description("Occurs when a cell is double-clicked.")]
    public event iGCellDoubleClickEventHandler CellDoubleClick
    {
      add { fCellDoubleClick += value; }
      remove { fCellDoubleClick -= value; }
    }

    /// <summary>
    /// Occurs when a cell is clicked.
    /// </summary>
    [Category("Cell Action"), Description("Occurs when a cell is clicked.")]
    public event iGCellClickEventHandler CellClick
    {
      add { fCellClick += value; }
      remove { fCellClick -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer moves over a cell.
    /// </summary>
    [Category("Cell Mouse"), Description("Occurs when the mouse pointer moves over a cell.")]
    public event iGCellMouseMoveEventHandler CellMouseMove
    {
      add { fCellMouseMove += value; }
      remove { fCellMouseMove -= value; }
    }

    /// <summary>
    /// Occurs when the ellipsis button in a cell is clicked.
    /// </summary>
    [Category("Cell Action"), Description("Occurs when the ellipsis button in a cell is clicked.")]
    public event iGEllipsisButtonClickEventHandler CellEllipsisButtonClick
    {
      add { fCellEllipsisButtonClick += value; }
      remove { fCellEllipsisButtonClick -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer is over a row header and a mouse button is pressed.
    /// </summary>
    [Category("Row Header Mouse"), Description("Occurs when the mouse pointer is over a row header and a mouse button is pressed.")]
    public event iGRowHdrMouseDownEventHandler RowHdrMouseDown
    {
      add { fRowHdrMouseDown += value; }
      remove { fRowHdrMouseDown -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer is over a row header and a mouse button is released.
    /// </summary>
    [Category("Row Header Mouse"), Description("Occurs when the mouse pointer is over a row header and a mouse button is released.")]
    public event iGRowHdrMouseUpEventHandler RowHdrMouseUp
    {
      add { fRowHdrMouseUp += value; }
      remove { fRowHdrMouseUp -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer enters a row header.
    /// </summary>
    [Category("Row Header Mouse"), Description("Occurs when the mouse pointer enters a row header.")]
    public event iGRowHdrMouseEnterLeaveEventHandler RowHdrMouseEnter
    {
      add { fRowHdrMouseEnter += value; }
      remove { fRowHdrMouseEnter -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer leaves a row header.
    /// </summary>
    [Category("Row Header Mouse"), Description("Occurs when the mouse pointer leaves a row header.")]
    public event iGRowHdrMouseEnterLeaveEventHandler RowHdrMouseLeave
    {
      add { fRowHdrMouseLeave += value; }
      remove { fRowHdrMouseLeave -= value; }
    }

    /// <summary>
    /// Occurs when a row header is double-clicked.
    /// </summary>
    [Category("Row Header Action"), Description("Occurs when a row header is double-clicked.")]
    public event iGRowHdrDoubleClickEventHandler RowHdrDoubleClick
    {
      add { fRowHdrDoubleClick += value; }
      remove { fRowHdrDoubleClick -= value; }
    }

    /// <summary>
    /// Occurs when a row header is clicked.
    /// </summary>
    [Category("Row Header Action"), Description("Occurs when a row header is clicked.")]
    public event iGRowHdrClickEventHandler RowHdrClick
    {
      add { fRowHdrClick += value; }
      remove { fRowHdrClick -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer moves over a row header.
    /// </summary>
    [Category("Row Header Mouse"), Description("Occurs when the mouse pointer moves over a row header.")]
    public event iGRowHdrMouseMoveEventHandler RowHdrMouseMove
    {
      add { fRowHdrMouseMove += value; }
      remove { fRowHdrMouseMove -= value; }
    }

    /// <summary>
    /// Occurs when the mouse pointer is near a row edge. This event allows you to prohibit resizing separate rows as well as set their minimal and maximal heights.
    /// </summary>
    [Category("Rows"), Description("Occurs when the mouse pointer is near a row edge. This event allows you to prohibit resizing separate rows as well as set their minimal and maximal heights.")]
    public event iGRequestRowResizeEventHandler RequestRowResize
    {
      add { fRequestRowResize += value; }
      remove { fRequestRowResize -= value; }
    }

    /// <summary>
    /// Occurs when the user starts resizing a row.
    /// </summary>
    [Category("Rows"), Description("Occurs when the user starts resizing a row.")]
    public event iGRowHeightEventHandler RowHeightStartChange
    {
      add { fRowHeightStartChange += value; }
      remove { fRowHeightStartChange -= value; }
    }

    /// <summary>
    /// Occurs when the user has finished resizing a row.
    /// </summary>
    [Category("Rows"), Description("Occurs when the user has finished resizing a row.")]
    public event iGRowHeightEventHandler RowHeightEndChange
    {
      add { fRowHeightEndChange += value; }
      remove { fRowHeightEndChange -= value; }
    }

    /// <summary>
    /// Occurs while the user resizes a row.
    /// </summary>
    [Category("Rows"), Description("Occurs while the user resizes a row.")]
    public event iGRowHeightEventHandler RowHeightChanging
    {
      add { fRowHeightChanging += value; }
      remove { fRowHeightChanging -= value; }
    }

    /// <summary>
    /// Occurs when the divider of a row is double-clicked. The default action is adjusting
    /// of the rows's width.
    /// </summary>
    [Category("Row Header Action"), Description("Occurs when the divider of a row is double-clicked. The default action is adjusting of the rows's width.")]
    public event iGRowDividerDoubleClickEventHandler RowDividerDoubleClick
    {
      add { fRowDividerDoubleClick += value; }
      remove { fRowDividerDoubleClick -= value; }
    }

    #endregion Events

    #endregion Data Members

    #region Methods

    #region Row Header Methods

    #region Initialization And Serialization

    private void InitializeRowHeader()
    {
      // The row header object keeps a reference to this grid. Members that read fRowHeader, such
      // as the area bounds and the back color event, expect it to be created here first.
      fRowHeader = new iGRowHeader(this);
    }

    #endregion Initialization And Serialization

    #region Utilities And Non-Interface

    /// <summary>
    /// Row header cells that blend with the grid use the cell control paint style's back color as
    /// their parent background.
    /// </summary>
    internal Color GetRowHdrParentBackColor()
    {
      return fCellControlPaintStyle.BackColor;
    }

    internal iGRowHdrGlyph GetRowHdrGlyph(int rowIndex)
    {
      // Only the current cell's row gets a glyph. It shows the editing glyph while a cell is being
      // edited and the current-row glyph otherwise, and every other row gets none.
      if (fCurCell.RowIndex == rowIndex)
      {
        if (IsEditing)
          return iGRowHdrGlyph.Editing;
        else
          return iGRowHdrGlyph.CurRow;
      }
      else
        return iGRowHdrGlyph.None;
    }

    internal Color GetRowHdrBackColor(int rowIndex)
    {
      // Every back color request goes through the dynamic color event, so a subscriber can
      // override the color per row.
      return DoRowHdrDynamicBackColor(rowIndex);
    }

    /// <summary>
    /// Draws the selected row header glyph in a given graphics.
    /// </summary>
    /// <param name="g">A System.Drawing.Graphics in which you want to draw.</param>
    /// <param name="glyph">A row header glyph to draw.</param>
    /// <param name="glyphAreaX">Horizontal start coordinate of the glyph area.</param>
    /// <param name="glyphAreaY">Vertical start coordinate of the glyph area.</param>
    /// <param name="glyphAreaWidth">Width of the glyph area.</param>
    /// <param name="glyphAreaHeight">Height of the glyph area.</param>
    public void DrawRowHdrGlyph(Graphics g, iGRowHdrGlyph glyph, int glyphAreaX, int glyphAreaY, int glyphAreaWidth, int glyphAreaHeight)
    {
      // The final flag mirrors the glyph for right-to-left layout, so callers pass the same
      // unmirrored area in both directions.
      iGRowHeader.DrawRowHdrGlyph(g, glyph, glyphAreaX, glyphAreaY, glyphAreaWidth, glyphAreaHeight, this.RightToLeft == RightToLeft.Yes);
    }

    /// <summary>
    /// Gets the row header area bounds in the iGrid control.
    /// </summary>
    /// <returns>The bounds of the row header area.</returns>
    internal Rectangle GetRowHeaderAreaBounds()
    {
      // A hidden header takes no room, so callers get Rectangle.Empty instead of a zero-width
      // strip at the area edge.
      if (!fRowHeader.Visible)
        return Rectangle.Empty;

      Rectangle rect = GetCellsAndRowHeaderAreaBounds(true);
      // In right-to-left layout the header sits at the right end of the cells-and-header area, so
      // X moves to Right minus the header width before Width is narrowed. Setting Width first
      // would move Right and shift X to the wrong place.
      if (this.RightToLeft == RightToLeft.Yes)
        rect.X = rect.Right - fRowHeader.EffectiveWidth();
      // The width is set after X because the right-to-left branch reads the original Right.
      // Example: area X 2, Width 400 gives Right 402, so a 40-pixel header starts at 362.
      rect.Width = fRowHeader.EffectiveWidth();
      return rect;
    }

    /// <summary>
    /// Gets the coordinate of the row header area in the iGrid control (X coordinate of the left edge).
    /// </summary>
    /// <returns>The X coordinate of the row header area.</returns>
    internal int GetRowHeaderAreaLeft()
    {
      return GetRowHeaderAreaLeft(RightToLeft == RightToLeft.Yes);
    }

    /// <summary>
    /// Gets the coordinate of the row header area in the iGrid control (X coordinate of the left edge).
    /// </summary>
    /// <param name="rightToLeft">true indicates right-to-left order; false indicates left-to-right.</param>
    /// <returns>The X coordinate of the row header area.</returns>
    private int GetRowHeaderAreaLeft(bool rightToLeft)
    {
      int result = GetRowHeaderAreaLeft_NoRighToLeft();
      // Mirrors the left-to-right offset about the control width. Example: Width 500, border 2,
      // header width 40 gives 500 - 2 - 40 = 458, so the header hugs the right border.
      if (rightToLeft)
        result = Width - result - fRowHeader.EffectiveWidth();
      return result;
    }

    /// <summary>
    /// Gets a value indicating the coordinate of the row header area assuming that we are in left-to-right environment.
    /// </summary>
    /// <returns>A 32-bit signed integer.</returns>
    private int GetRowHeaderAreaLeft_NoRighToLeft()
    {
      // In left-to-right layout the header starts right after the control border.
      return GetBorderSize();
    }

    #endregion Utilities And Non-Interface

    #region Serialization

    private bool ShouldSerializeRowHeader()
    {
      // The designer persists RowHeader only when the serialize manager reports it differs from
      // its defaults.
      return iGSerializeManager.ShouldSerialize(RowHeader);
    }

    private void ResetRowHeader()
    {
      // Called by the designer's Reset command to return every row header setting to its default.
      iGSerializeManager.Reset(this.RowHeader);
    }

    #endregion Serialization

    #region Events

    private Color DoRowHdrDynamicBackColor(int rowIndex)
    {
      // The args start with the header's effective back color, so if no handler runs or a handler
      // leaves Color alone, that color is returned unchanged.
      iGRowHdrDynamicColorEventArgs e = new iGRowHdrDynamicColorEventArgs(rowIndex, fRowHeader.EffectiveBackColor);
      OnRowHdrDynamicBackColor(e);
      return e.Color;
    }

    internal bool DoCustomDrawRowHdrBackground(int rowIndex, Graphics g, Rectangle bounds, iGControlState state, bool selected)
    {
      iGCustomDrawRowHdrBackgroundEventArgs e = new iGCustomDrawRowHdrBackgroundEventArgs(rowIndex, g, bounds, state, selected);
      OnCustomDrawRowHdrBackground(e);
      // DoDefault tells the caller whether to draw the standard background. A handler that draws
      // its own background clears it.
      return e.DoDefault;
    }

    internal bool DoCustomDrawRowHdrForeground(int rowIndex, Graphics g, Rectangle glyphAreaBounds, Rectangle customAreaBounds, iGControlState state, bool selected)
    {
      iGCustomDrawRowHdrForegroundEventArgs e = new iGCustomDrawRowHdrForegroundEventArgs(rowIndex, g, glyphAreaBounds, customAreaBounds, state, selected);
      OnCustomDrawRowHdrForeground(e);
      // As with the background, the returned DoDefault decides whether the standard glyph and
      // content are drawn after the handler runs.
      return e.DoDefault;
    }

    internal void DoCustomDrawRowHdrGetWidth(int rowIndex, Graphics g, ref int glyphAreaWidth, out int customAreaWidth, out bool includeIndents)
    {
      // The glyph width goes in through the args and comes back through the ref parameter, so a
      // handler may widen or narrow the glyph area. The custom area width and the indent flag come
      // only from the handler.
      iGCustomDrawRowHdrGetWidthEventArgs e = new iGCustomDrawRowHdrGetWidthEventArgs(rowIndex, g, glyphAreaWidth);
      OnCustomDrawRowHdrGetWidth(e);
      // All three out values are copied from the args after the event is raised, so whatever a
      // handler set is what the layout uses.
      glyphAreaWidth = e.GlyphAreaWidth;
      customAreaWidth = e.CustomAreaWidth;
      includeIndents = e.IncludeIndents;
    }

    internal void DoCustomDrawRowHdrGetHeight(int rowIndex, Graphics g, ref int glyphAreaHeight, out int customAreaHeight, out bool includeIndents)
    {
      // Same contract as the width request, on the vertical axis: the glyph height is passed in
      // and may be replaced, and the custom height and indent flag come from the handler.
      iGCustomDrawRowHdrGetHeightEventArgs e = new iGCustomDrawRowHdrGetHeightEventArgs(rowIndex, g, glyphAreaHeight);
      OnCustomDrawRowHdrGetHeight(e);
      glyphAreaHeight = e.GlyphAreaHeight;
      customAreaHeight = e.CustomAreaHeight;
      includeIndents = e.IncludeIndents;
    }

    /// <summary>
    /// Raises the iGrid.RowHdrDynamicBackColor event. Sets the background color of the row header.
    /// </summary>
    /// <param name="e">An iGRowHdrDynamicColorEventArgs that contains the event data.</param>
    protected virtual void OnRowHdrDynamicBackColor(iGRowHdrDynamicColorEventArgs e)
    {
      // Raised once per row header whose color is requested. With no subscribers the args keep
      // their starting color.
      if (fRowHdrDynamicBackColor != null)
        fRowHdrDynamicBackColor(this, e);
    }

    #endregion Events

    #endregion Row Header Methods
    
    #endregion Methods
  }
}
