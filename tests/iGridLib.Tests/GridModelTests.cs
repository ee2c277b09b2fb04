/*
 * Checks the grid's data model without any input: cells found by row and column keys, sorting on
 * several columns, rows moved by setting their Index, current row and cell events, and selection
 * that keeps a single cell. TeamsGrid builds a grid with a Number and a Name cell per team.
 * Numbers reads the Number column back in row order, so a test can assert the whole order at once.
 */
using System.Collections.Generic;
using EvteRio.Windows.iGridLib;
using Xunit;

public class GridModelTests
{
    static iGrid TeamsGrid(params int[] numbers)
    {
        iGrid grid = new iGrid();
        grid.Cols.Add("Number", "#", 30);
        grid.Cols.Add("Name", "Name", 100);
        foreach (int n in numbers)
        {
            iGRow row = grid.Rows.Add();
            // Column keys match without regard to case, so "number" finds the column keyed Number.
            row.Cells["number"].Value = n;
            row.Cells["Name"].Value = "Team " + n;
        }
        return grid;
    }

    [Fact]
    public void KeyedRowsAndColumnsFindTheirCells()
    {
        iGrid grid = new iGrid();
        iGCol venue = grid.Cols.Add();
        venue.Key = "Venue";
        grid.Rows.Add().Key = "Blue Moon";
        grid.Rows.Add().Key = "Red Lion";
        // A column added after the rows gives every row a cell; new rows take DefaultCellValue.
        iGCol day = grid.Cols.Add("Mon 1/5", "Monday");
        day.DefaultCellValue = 0;
        grid.Rows.Add();

        // The row key must match exactly, while "mon 1/5" still finds the column keyed "Mon 1/5"
        // because column keys ignore case.
        grid.Cells["Red Lion", "mon 1/5"].Value = "x";

        Assert.Equal("x", grid.Rows[1].Cells["Mon 1/5"].Text);
        Assert.Equal("", grid.Cells[0, "MON 1/5"].Text);
        // Row 2 was added after DefaultCellValue became 0, so its cell in column 1 holds 0, while
        // row 0's cell in that column shows empty text.
        Assert.Equal(0, grid.Cells[2, 1].Value);
        Assert.Same(day, grid.Cells["Red Lion", "Mon 1/5"].Col);
        Assert.True(grid.Rows.KeyExists("Blue Moon"));
        // Row keys differ from column keys here: "blue moon" is not found, while "venue" finds
        // Venue.
        Assert.False(grid.Rows.KeyExists("blue moon"));
        Assert.True(grid.Cols.KeyExists("venue"));
        Assert.False(grid.Cols.KeyExists("Tue"));
        // Three rows by two columns give 6 cells when grid.Cells is enumerated.
        Assert.Equal(6, new List<object>(EnumerateCells(grid)).Count);
    }

    static IEnumerable<object> EnumerateCells(iGrid grid)
    {
        foreach (object cell in grid.Cells)
            yield return cell;
    }

    /// <summary>
    /// Cats (rank 1) comes first. The two rank-2 teams follow by score descending, Dogs 12 before
    /// Owls 10. Last come the rank-9 teams, whose empty scores tie, so they go by name: Ants, then
    /// Bats. Bats is hidden yet still sorted with the rest, and the current row follows Owls from
    /// index 0 to index 2.
    /// </summary>
    [Fact]
    public void SortOrdersByRankThenScoreDescendingThenName()
    {
        iGrid grid = new iGrid();
        grid.Cols.Add("TeamName", "Team", 280);
        grid.Cols.Add("Game", "Score", 65);
        iGCol rank = grid.Cols.Add("Rank", "", 18);
        rank.SortType = (iGSortType)1;
        rank.DefaultCellValue = 9;
        object[,] teams = { { "Owls", 10, 2 }, { "Bats", null, 9 }, { "Ants", null, 9 }, { "Cats", 30, 1 }, { "Dogs", 12, 2 } };
        for (int i = 0; i < teams.GetLength(0); i++)
        {
            iGRow row = grid.Rows.Add();
            row.Cells["TeamName"].Value = teams[i, 0];
            row.Cells["Game"].Value = teams[i, 1];
            row.Cells["Rank"].Value = teams[i, 2];
        }
        grid.Rows[1].Visible = false;
        grid.CurRow = grid.Rows[0];

        grid.SortObject.Clear();
        grid.SortObject.Add("Rank", iGSortOrder.Ascending);
        grid.SortObject.Add("Game", iGSortOrder.Descending);
        grid.SortObject.Add("TeamName", iGSortOrder.Ascending);
        grid.Sort();

        string order = "";
        foreach (iGRow row in grid.Rows)
            order += row.Cells["TeamName"].Text + " ";
        Assert.Equal("Cats Dogs Owls Ants Bats ", order);
        Assert.Equal("Owls", grid.CurRow.Cells["TeamName"].Text);
    }

    /// <summary>
    /// Row 2 (number 3) starts as current. Giving row 1 (number 2) Index 2 gives 1, 3, 2, 4, and
    /// the current row object moves with number 3 to index 1. Giving the row now at index 2 Index 1
    /// restores 1, 2, 3, 4, with number 3 still current.
    /// </summary>
    [Fact]
    public void SettingARowIndexMovesTheRowAndTheCurrentRowFollows()
    {
        iGrid grid = TeamsGrid(1, 2, 3, 4);
        grid.CurRow = grid.Rows[2];
        iGRow current = grid.CurRow;

        // frmTeams move up: the row above the current one moves down into its place.
        grid.Rows[1].Index = 2;
        Assert.Equal(new[] { 1, 3, 2, 4 }, Numbers(grid));
        Assert.Equal(3, grid.CurRow.Cells["Number"].Value);
        Assert.Equal(1, current.Index);

        // frmTeams move down: the row below the current one moves up into its place.
        grid.Rows[2].Index = 1;
        Assert.Equal(new[] { 1, 2, 3, 4 }, Numbers(grid));
        Assert.Equal(3, grid.CurRow.Cells["Number"].Value);
    }

    static int[] Numbers(iGrid grid)
    {
        List<int> numbers = new List<int>();
        foreach (iGRow row in grid.Rows)
            numbers.Add((int)row.Cells["Number"].Value);
        return numbers.ToArray();
    }

    /// <summary>
    /// Making row 1 current raises a cell change and then a row change. Moving to cell (1, 1) in
    /// the same row raises only a cell change. Clearing the current row raises both again, which
    /// gives "cell row cell cell row".
    /// </summary>
    [Fact]
    public void CurrentRowRaisesItsEventsAndClears()
    {
        iGrid grid = TeamsGrid(1, 2);
        string events = "";
        grid.CurCellChanged += delegate { events += "cell "; };
        grid.CurRowChanged += delegate { events += "row "; };

        grid.CurRow = grid.Rows[1];
        grid.CurCell = grid.Cells[1, 1];
        grid.CurRow = null;

        Assert.Equal("cell row cell cell row ", events);
        Assert.Null(grid.CurRow);
    }

    [Fact]
    public void SelectionModeOneKeepsOneCellEvenWhenSetByCode()
    {
        // frmPickGame: one cell at a time, even a cell the user cannot select.
        iGrid games = TeamsGrid(1, 2);
        games.Cells[0, 1].Selectable = iGBool.False;
        games.Cells[0, 1].Selected = true;
        // Selecting (1, 1) replaces the earlier selection of (0, 1), so one cell remains selected
        // and it is in row 1.
        games.Cells[1, 1].Selected = true;
        Assert.Equal(1, games.SelectedCells.Count);
        Assert.Equal(1, games.SelectedCells[0].RowIndex);
    }
}
