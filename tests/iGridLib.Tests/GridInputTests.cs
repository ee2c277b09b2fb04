/*
 * Drives an iGrid through its protected mouse, key and paint handlers and checks the events and
 * state that result. A subclass turns cell positions into pixel points. NewGrid builds a 300 by
 * 200 grid with two 100-wide columns, and column A names each row r0, r1 and so on, so a row's
 * text shows where it ended up. CheckGrid and ResizeGrid add check-box or row-resize settings on
 * top of that grid and record events into a list the test passes in. Editors are found as TextBox
 * or ComboBox children of the grid, and their protected handlers are reached by reflection.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using EvteRio.Windows.iGridLib;
using Xunit;

/// <summary>
/// The grid's own mouse and key handling, driven as a form would drive it. Columns A and B are
/// 100 wide under a 20 high header, rows are 20 high, so cell (r, c) is centred at
/// (c * 100 + 50, 30 + r * 20).
/// </summary>
public class GridInputTests
{
    /// <summary>
    /// Subclassing is what lets the tests call the grid's protected OnMouseDown, OnMouseMove,
    /// OnKeyDown and OnPaint directly instead of sending real input.
    /// </summary>
    private class Grid : iGrid
    {
        public void Down(int x, int y) { OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0)); }
        public void Move(int x, int y) { OnMouseMove(new MouseEventArgs(MouseButtons.Left, 0, x, y, 0)); }
        public void Up(int x, int y) { OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0)); }
        /// <summary>
        /// Raises the events in the order a real double click produces them: press, release, second
        /// press, the double click itself, then the last release. The click count is 1 on the
        /// presses and 2 on the double click.
        /// </summary>
        public void DoubleClick(int x, int y) { Down(x, y); Up(x, y); Down(x, y); OnMouseDoubleClick(new MouseEventArgs(MouseButtons.Left, 2, x, y, 0)); Up(x, y); }
        /// <summary>
        /// Presses and releases at the cell's centre; cell (2, 1), for instance, is hit at (150,
        /// 70).
        /// </summary>
        public void ClickCell(int r, int c) { Down(c * 100 + 50, 30 + r * 20); Up(c * 100 + 50, 30 + r * 20); }
        public void Key(Keys key) { OnKeyDown(new KeyEventArgs(key)); }
        /// <summary>
        /// Paints into an off-screen bitmap of the grid's size, so custom draw handlers run and
        /// their arguments can be recorded.
        /// </summary>
        public void Paint()
        {
            using (Bitmap bitmap = new Bitmap(Width, Height))
            using (Graphics g = Graphics.FromImage(bitmap))
                OnPaint(new PaintEventArgs(g, ClientRectangle));
        }
    }

    private static Grid NewGrid(int rows)
    {
        Grid g = new Grid();
        g.Size = new Size(300, 200);
        // With a 20-high header and 20-high rows, row r spans y 20 + 20r to 40 + 20r; row 1, for
        // example, spans 40 to 60.
        g.Header.Height = 20;
        g.DefaultRow.Height = 20;
        g.Cols.Add("A", "A", 100);
        g.Cols.Add("B", "B", 100);
        g.Rows.AddRange(rows);
        for (int r = 0; r < rows; r++)
            g.Cells[r, 0].Value = "r" + r;
        return g;
    }

    private static Grid CheckGrid(List<string> commits)
    {
        Grid g = NewGrid(3);
        // With single-click editing, one click on a check cell toggles it, and every toggle is
        // counted through AfterCommitEdit.
        g.SingleClickEdit = true;
        g.Cols["B"].CellStyle.Type = iGCellType.Check;
        g.Cols["B"].CellStyle.ImageAlign = iGContentAlignment.MiddleCenter;
        g.Cols["B"].DefaultCellValue = false;
        for (int r = 0; r < 3; r++)
            g.Cells[r, 1].Value = false;
        // Commits are recorded as "row,col" strings, so a test can compare the whole sequence in
        // one assertion.
        g.AfterCommitEdit += (s, e) => commits.Add(e.RowIndex + "," + e.ColIndex);
        return g;
    }

    /// <summary>
    /// ClickCell(2, 1) hits (150, 70); by the time CellClick fires, the current row has already
    /// moved to row 2.
    /// </summary>
    [Fact]
    public void CellClickGivesTheIndicesWithTheRowAlreadyCurrent()
    {
        Grid g = NewGrid(3);
        string seen = null;
        g.CellClick += (s, e) => seen = e.RowIndex + "," + e.ColIndex + " cur " + g.CurRow.Index;
        g.ClickCell(2, 1);
        Assert.Equal("2,1 cur 2", seen);
    }

    /// <summary>
    /// The value goes false, true, false, and each flip raises its own AfterCommitEdit, which gives
    /// two entries for cell (1, 1).
    /// </summary>
    [Fact]
    public void ClickOnACheckBoxTogglesItAndCommits()
    {
        List<string> commits = new List<string>();
        Grid g = CheckGrid(commits);
        g.ClickCell(1, 1);
        Assert.Equal(true, g.Cells[1, 1].Value);
        g.ClickCell(1, 1);
        Assert.Equal(false, g.Cells[1, 1].Value);
        Assert.Equal(new[] { "1,1", "1,1" }, commits);
    }

    /// <summary>
    /// The handler allows only column 1, so the click on text column 0 opens no TextBox editor,
    /// while the check box in column 1 still toggles.
    /// </summary>
    [Fact]
    public void RequestEditCanRefuseAnEditPerColumn()
    {
        List<string> commits = new List<string>();
        Grid g = CheckGrid(commits);
        g.RequestEdit += (s, e) => e.DoDefault = e.ColIndex == 1;
        g.ClickCell(0, 0);
        Assert.Empty(g.Controls.OfType<TextBox>());
        g.ClickCell(0, 1);
        Assert.Equal(true, g.Cells[0, 1].Value);
    }

    /// <summary>
    /// Going down column B: row 0's own cell setting (iGBool)0 counts as not read-only, so that
    /// click commits. Row 1's row setting False beats column B's True, so it commits too. Row 2 has
    /// only column B's True, so nothing commits. Column A falls back to the grid's ReadOnly, so its
    /// click opens no editor.
    /// </summary>
    [Fact]
    public void ReadOnlyCellsAreNotEditedNotEvenCheckBoxes()
    {
        // A cell's own setting wins over its row's, a row's over its column's, and the grid's
        // counts where none is set.
        List<string> commits = new List<string>();
        Grid g = CheckGrid(commits);
        g.ReadOnly = true;
        g.Cols["B"].CellStyle.ReadOnly = iGBool.True;
        g.Rows[1].CellStyle.ReadOnly = iGBool.False;
        g.Cells[0, 1].ReadOnly = (iGBool)0; // a VB Boolean False
        for (int r = 0; r < 3; r++)
            g.ClickCell(r, 1);
        g.ClickCell(0, 0);
        Assert.Equal(new[] { "0,1", "1,1" }, commits);
        Assert.Empty(g.Controls.OfType<TextBox>());
        // The column changed its own style, not the DefaultCol one that designers share.
        Assert.Equal(iGBool.NotSet, g.DefaultCol.CellStyle.ReadOnly);
    }

    /// <summary>
    /// Row 1's cells can be clicked but never become current or selected, yet the check in (1, 1)
    /// still toggles. Down from (0, 0) then skips row 1 and lands on row 2.
    /// </summary>
    [Fact]
    public void NonSelectableCellsAreNotSelectedYetTheirCheckBoxToggles()
    {
        List<string> commits = new List<string>();
        Grid g = CheckGrid(commits);
        g.Cells[1, 0].Selectable = iGBool.False;
        g.Cells[1, 1].Selectable = iGBool.False;
        g.ClickCell(1, 0);
        g.ClickCell(1, 1);
        Assert.Null(g.CurCell);
        Assert.Equal(0, g.SelectedCells.Count);
        Assert.Equal(true, g.Cells[1, 1].Value);
        g.ClickCell(0, 0);
        g.Key(Keys.Down);
        Assert.Equal(2, g.CurCell.RowIndex);
    }

    /// <summary>
    /// The first click makes (1, 0) current and the second opens its TextBox editor. Enter goes
    /// through the text box's protected OnKeyDown by reflection, and the committed value stays the
    /// string "12".
    /// </summary>
    [Fact]
    public void TypedTextIsCommittedOnEnter()
    {
        Grid g = NewGrid(2);
        string committed = null;
        g.AfterCommitEdit += (s, e) => committed = (string)g.Cells[e.RowIndex, e.ColIndex].Value;
        g.ClickCell(1, 0);
        g.ClickCell(1, 0);
        TextBox box = g.Controls.OfType<TextBox>().Single();
        box.Text = "12";
        typeof(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(box, new object[] { new KeyEventArgs(Keys.Enter) });
        Assert.Equal("12", committed);
    }

    /// <summary>
    /// Each item's first argument is its value and the second its text: the combo lists the texts,
    /// and picking "plus" commits "+". SelectionChangeCommitted is raised by reflection because
    /// WinForms raises it only for a user's pick, not for a SelectedIndex set in code.
    /// </summary>
    [Fact]
    public void DropDownPickCommitsTheItemValue()
    {
        Grid g = NewGrid(2);
        g.SingleClickEdit = true;
        iGDropDownList list = new iGDropDownList();
        list.Items.Add("", "");
        list.Items.Add("+", "plus");
        g.Cols["B"].CellStyle.DropDownControl = list;
        string committed = null;
        g.AfterCommitEdit += (s, e) => committed = e.RowIndex + "," + e.ColIndex + "=" + g.Cells[e.RowIndex, e.ColIndex].Value;
        g.ClickCell(1, 1);
        ComboBox combo = g.Controls.OfType<ComboBox>().Single();
        Assert.Equal(new object[] { "", "plus" }, combo.Items.Cast<object>());
        combo.SelectedIndex = 1;
        typeof(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(combo, new object[] { System.EventArgs.Empty });
        Assert.Equal("1,1=+", committed);
    }

    /// <summary>
    /// A grid with the row header shown, whose rows may be resized between min and max height;
    /// the start and end of each resize are listed with their rows and heights.
    /// </summary>
    private static Grid ResizeGrid(bool immediate, int min, int max, List<string> events)
    {
        Grid g = NewGrid(2);
        g.RowHeader.Visible = true;
        g.ImmediateRowResizing = immediate;
        // Every resize request, whichever row it is for, gets the same limits.
        g.RequestRowResize += (s, e) => { e.MinHeight = min; e.MaxHeight = max; };
        g.RowHeightStartChange += (s, e) => events.Add("start " + e.RowIndex + " " + e.Height);
        g.RowHeightEndChange += (s, e) => events.Add("end " + e.RowIndex + " " + e.Height);
        return g;
    }

    /// <summary>
    /// Dragging down to y 80 asks for more than the maximum 30, and dragging up to y 20 asks for
    /// less than the minimum 15, so with immediate resizing the height stops at each limit in turn
    /// as the mouse moves. The presses of the double click add one start and end pair for row 1,
    /// and its fitted height is read back from the grid because it depends on the text.
    /// </summary>
    [Fact]
    public void RowResizeDragKeepsWithinTheRequestedLimits()
    {
        List<string> events = new List<string>();
        Grid g = ResizeGrid(true, 15, 30, events);
        // Row 0's header ends at y 40; its bottom 4 pixels resize it.
        g.Down(10, 38);
        g.Move(10, 80);
        Assert.Equal(30, g.GetRowDataInternal(0).Height);
        g.Move(10, 20);
        Assert.Equal(15, g.GetRowDataInternal(0).Height);
        g.Up(10, 20);
        Assert.Equal(15, g.GetRowDataInternal(0).Height);
        // Row 1's header now ends at y 55; a double click on its divider fits the row to its text.
        g.DoubleClick(10, 53);
        Assert.Equal(new[] { "start 0 20", "end 0 15", "start 1 20", "end 1 " + g.GetRowDataInternal(1).Height }, events);
    }

    /// <summary>
    /// The colours of the screen's pixels from a point rightwards.
    /// </summary>
    private static string ScreenLine(Point from, int width)
    {
        // Each pixel is read as an ARGB integer and the values are joined, so two reads of an
        // unchanged screen line give equal strings.
        using (Bitmap bitmap = new Bitmap(width, 1))
        {
            using (Graphics g = Graphics.FromImage(bitmap))
                g.CopyFromScreen(from, Point.Empty, bitmap.Size);
            return string.Join(",", Enumerable.Range(0, width).Select(x => bitmap.GetPixel(x, 0).ToArgb()));
        }
    }

    /// <summary>
    /// Until the release, the row keeps its 20 pixels. Releasing at y 48 makes it 40 high rather
    /// than 30, because the minimum 40 wins over the maximum 30, and only the end event carries the
    /// new height.
    /// </summary>
    [Fact]
    public void GuideLineRowResizeAppliesTheHeightOnlyWhenReleased()
    {
        List<string> events = new List<string>();
        // MinHeight above MaxHeight: the minimum wins.
        Grid g = ResizeGrid(false, 40, 30, events);
        // A press without a drag is no resize, and leaves no guide line on the screen.
        Point line = g.PointToScreen(new Point(0, 39));
        // The screen line at the grid's y 39 is captured before the press, so it can be compared
        // with the same line after the release.
        string before = ScreenLine(line, g.Width);
        g.Down(10, 38);
        g.Up(10, 38);
        Assert.Empty(events);
        Assert.Equal(before, ScreenLine(line, g.Width));
        g.Down(10, 38);
        g.Move(10, 48);
        Assert.Equal(20, g.GetRowDataInternal(0).Height);
        g.Up(10, 48);
        Assert.Equal(40, g.GetRowDataInternal(0).Height);
        Assert.Equal(new[] { "start 0 20", "end 0 40" }, events);
    }

    /// <summary>
    /// Clicks on rows 2 and 0 select both, but SelectedRows lists rows by index, so row 0 comes
    /// first. A second click on row 0 unselects it and leaves only row 2.
    /// </summary>
    [Fact]
    public void MultiSimpleRowClicksToggleRowsListedByIndex()
    {
        // frmTeamPick uses the first selected row.
        Grid g = NewGrid(3);
        g.RowMode = true;
        g.SelectionMode = iGSelectionMode.MultiSimple;
        g.ClickCell(2, 1);
        g.ClickCell(0, 0);
        Assert.Equal(2, g.SelectedRows.Count);
        Assert.Equal(0, g.SelectedRows[0].Index);
        g.ClickCell(0, 0);
        Assert.Equal(1, g.SelectedRows.Count);
        Assert.Equal(2, g.SelectedRows[0].Index);
    }

    /// <summary>
    /// Clicking (0, 0) sets the first current row and Down moves it to row 1, two changes in all.
    /// Once a KeyDown handler marks the key handled, Down leaves row 1 current and the count stays
    /// at 2.
    /// </summary>
    [Fact]
    public void HandledKeyDownStopsTheGridsOwnMove()
    {
        Grid g = NewGrid(3);
        int changes = 0;
        g.CurRowChanged += (s, e) => changes++;
        g.ClickCell(0, 0);
        g.Key(Keys.Down);
        Assert.Equal(1, g.CurRow.Index);
        g.KeyDown += (s, e) => e.Handled = true;
        g.Key(Keys.Down);
        Assert.Equal(1, g.CurRow.Index);
        Assert.Equal(2, changes);
    }

    /// <summary>
    /// The header click at (150, 10) lands on column B, whose SortType None leaves r0 on top. Two
    /// clicks on column A's header at (50, 10) leave the rows in descending text order, with r2
    /// first.
    /// </summary>
    [Fact]
    public void HeaderClickSortsWhereTheColumnAllows()
    {
        Grid g = NewGrid(3);
        g.Cols["B"].SortType = iGSortType.None;
        g.Cells[0, 1].Value = 2;
        g.Cells[2, 1].Value = 1;
        g.Down(150, 10);
        g.Up(150, 10);
        Assert.Equal("r0", g.Cells[0, 0].Value);
        g.Down(50, 10);
        g.Up(50, 10);
        g.Down(50, 10);
        g.Up(50, 10);
        Assert.Equal("r2", g.Cells[0, 0].Value);
    }

    /// <summary>
    /// Only column B asks for custom foreground drawing, so each paint draws cells (0, 1) and (1,
    /// 1) at y 20 and y 40. The pointer at (150, 50) is over (1, 1), making it Hot, and pressing
    /// there makes it Pressed, while row 0 stays Normal.
    /// </summary>
    [Fact]
    public void CustomDrawCellsGetTheirBoundsAndHotAndPressedState()
    {
        Grid g = NewGrid(2);
        g.Cols["B"].CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground;
        List<string> drawn = new List<string>();
        g.CustomDrawCellForeground += (s, e) => drawn.Add(e.RowIndex + "," + e.ColIndex + " " + e.Bounds.X + "," + e.Bounds.Y + " " + e.State);
        g.Move(150, 50);
        g.Paint();
        g.Down(150, 50);
        g.Paint();
        Assert.Equal(new[] { "0,1 100,20 Normal", "1,1 100,40 Hot", "0,1 100,20 Normal", "1,1 100,40 Pressed" }, drawn);
    }

    /// <summary>
    /// Column A keeps its 100 because it can't be sized, and column B takes the rest of the
    /// 300-wide grid: 300 − 100 = 200.
    /// </summary>
    [Fact]
    public void AutoResizeColsFillsTheWidthWithTheSizableColumns()
    {
        Grid g = NewGrid(0);
        g.Cols["A"].AllowSizing = false;
        g.AutoResizeCols = true;
        Assert.Equal(100, g.Cols["A"].Width);
        Assert.Equal(200, g.Cols["B"].Width);
    }
}
