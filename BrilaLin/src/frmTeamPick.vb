' Shows a modal list of the selected game's teams from its XML and returns the one the user picks.
' Load builds the grid's columns, fills one row per team element that has no LocalID attribute,
' builds the search box's autocomplete list from the visible rows, then sorts. Typing in the
' search box, or letter, digit, space and backspace keys pressed in the grid, hide rows whose name
' does not contain the text. A pick stores the row in AddRow and closes with OK; the new-team
' button returns Retry and the close button returns Cancel.
Imports EvteRio.Windows.iGridLib

Public Class frmTeamPick
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmTeamPick_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PrepareExistingGrid()
        FillExistingGrid()

        PrepareAutoComplete()
        iGridExisting.PerformAction(iGActions.SortAscending)
    End Sub
    Private Sub PrepareAutoComplete()
        ' Built only once, on load, while every row is still visible, so later filtering does not
        ' change the suggestions.
        Dim myDictionary As New AutoCompleteStringCollection()
        myDictionary.Clear()
        Dim row As iGRow
        For Each row In iGridExisting.Rows
            If row.Visible Then myDictionary.Add(row.Cells("Name").Text)
        Next
        txtSearch.AutoCompleteCustomSource = myDictionary
    End Sub
    ''' <summary>
    ''' Highest number after a leading "D" in any team ID, including teams skipped for having
    ''' LocalID; for IDs "D3" and "D12" it ends at 12.
    ''' </summary>
    Private MaxDisplayTeamID As Integer = 0
    Public Sub PrepareExistingGrid()
        With iGridExisting
            ' A throwaway column and row exist while the preferred row height is measured; both
            ' are cleared so the real columns below start from an empty grid.
            .Cols.AddRange(2)
            .Rows.AddRange(2)
            .DefaultRow.Height = .GetPreferredRowHeight(True, True)
            .Rows.Clear()
            .Cols.Clear()

            .SelectionMode = iGSelectionMode.MultiSimple
            .ReadOnly = True
            .RowMode = True

            .Header.Visible = False

            ' Holds the team XmlElement itself, so a returned row still leads back to its node in
            ' the game XML.
            With .Cols.Add
                .Key = "XML"
                .Visible = False
            End With

            With .Cols.Add
                .Key = "Name"
                .Text = "Name"
                ' The only visible column, with the header hidden, so the list reads as a single
                ' full-width column of names.
                .Width = Me.iGridExisting.Width
            End With

            With .Cols.Add
                .Key = "PlayerCount"
                .Text = "Players"
                .Visible = False
            End With
        End With
    End Sub
    Private Sub cmdAddExisting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoTryAddExistingTeam()

        iGridExisting.PerformAction(iGActions.SortAscending)
    End Sub
    Private Sub DoTryAddExistingTeam()
        ' Does nothing when the grid is empty or the filter has hidden every row.
        If iGridExisting.Rows.Count < 1 Then Exit Sub

        Dim foundvisible As Boolean = False

        Dim rowex As iGRow
        For Each rowex In iGridExisting.Rows
            If rowex.Visible Then
                foundvisible = True
            End If
        Next

        If foundvisible = False Then Exit Sub

        ' Prefers the first selected row, such as one selected by an exact name typed in the
        ' search box, and otherwise falls back to the current row.
        If iGridExisting.SelectedRows.Count > 0 Then
            AddTeam(iGridExisting.SelectedRows(0))
        ElseIf iGridExisting.CurRow IsNot Nothing Then
            AddTeam(iGridExisting.CurRow)
            iGridExisting.CurRow = Nothing
        Else
            Exit Sub
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Set just before DialogResult becomes OK; its XML cell holds the chosen team element.
    ''' </summary>
    Public AddRow As EvteRio.Windows.iGridLib.iGRow
    Private Sub AddTeam(ByVal row As EvteRio.Windows.iGridLib.iGRow)
        AddRow = row
        ' Assigning DialogResult closes the form when it is shown modally.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Escape Then
            DoClearSearch()
            e.Handled = True
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Dim value As String = txtSearch.Text

        ' Empty text brings back every row.
        If String.IsNullOrEmpty(value) Then
            Dim searchrow As iGRow
            For Each searchrow In iGridExisting.Rows
                searchrow.Visible = True
            Next

            iGridExisting.PerformAction(iGActions.SortAscending)
            Exit Sub
        End If

        Dim row As iGRow
        For Each row In iGridExisting.Rows
            ' Case-insensitive substring match, so "ea" keeps "Team Eagles" and hides "Lions".
            If row.Cells("name").Text.ToLower().Contains(value.ToLower()) Then
                row.Visible = True
            Else
                row.Visible = False
            End If
        Next

        iGridExisting.PerformAction(iGActions.SortAscending)
    End Sub
    Private Sub DoClearSearch()
        txtSearch.Text = ""
    End Sub
    Private Sub txtSearch_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Validated
        Dim value As String = txtSearch.Text

        If String.IsNullOrEmpty(value) Then Exit Sub

        Dim row As iGRow
        For Each row In iGridExisting.Rows
            ' An exact case-insensitive name match selects that row, ready for Add. If the match
            ' is hidden, the loop stops without selecting anything.
            If row.Cells("name").Text.Equals(value, StringComparison.InvariantCultureIgnoreCase) Then
                If Not row.Visible Then Exit For
                row.Selected = True
                Exit Sub
            End If
        Next
    End Sub
    Private Sub IGridExisting_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles iGridExisting.DoubleClick
        DoTryAddExistingTeam()
        Exit Sub
    End Sub

    Public Sub FillExistingGrid()
        Dim team As System.Xml.XmlElement
        Dim ID As String
        Dim IDNum As Integer
        For Each team In SelectedGame.XML.SelectNodes("Game/Venue/Team")
            'if ID sub 1 - len then parseint to IDNum
            ID = team.GetAttribute("ID")
            If ID.StartsWith("D") Then
                ' The text after "D" must parse as an integer, otherwise Integer.Parse throws and
                ' the fill stops.
                IDNum = Integer.Parse(ID.Substring(1))
                If IDNum > MaxDisplayTeamID Then
                    MaxDisplayTeamID = IDNum
                End If
            End If
            If team.HasAttribute("LocalID") Then
                'skip
            Else
                With iGridExisting.Rows.Add()
                    .Cells("XML").Value = team
                    .Cells("Name").Value = team.GetAttribute("Name")
                    .Cells("PlayerCount").Value = team.GetAttribute("PlayerCount")
                End With
            End If
        Next
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        DoClearSearch()
        txtSearch.Focus()
    End Sub

    Private Sub iGridExisting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iGridExisting.Click
        Exit Sub
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        DoTryAddExistingTeam()
    End Sub

    Private Sub iGridExisting_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles iGridExisting.KeyPress
        ' Letters and digits typed while the grid has focus go to the search box, which refilters
        ' through TextChanged.
        If Char.IsLetterOrDigit(e.KeyChar) Then
            e.Handled = True
            txtSearch.Text = txtSearch.Text + e.KeyChar
            Exit Sub
        End If
    End Sub

    Private Sub iGridExisting_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles iGridExisting.KeyDown
        If e.KeyCode = Keys.Escape Then

            e.Handled = True
            txtSearch.Text = ""
            Exit Sub
        End If
        If e.KeyCode = Keys.Back Then

            e.Handled = True
            ' Removes the last search character, and does nothing when the box is already empty.
            If txtSearch.Text.Length > 0 Then txtSearch.Text = txtSearch.Text.Substring(0, txtSearch.Text.Length - 1)
            Exit Sub
        End If
        If e.KeyCode = Keys.Space Then

            e.Handled = True
            ' Space is handled here because KeyPress forwards only letters and digits.
            txtSearch.Text = txtSearch.Text + " "
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            DoTryAddExistingTeam()
            Exit Sub
        End If

        Exit Sub
    End Sub

    Private Sub cmdTeamNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTeamNew.Click
        ' Retry tells the caller the user wants a new team rather than an existing one.
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry
    End Sub
End Class
