' Keeps the selected game's team list in an iGrid whose rows mirror the Team elements under
' Game/Venue in SelectedGame.XML. Each row holds its XmlElement in the hidden XML column, and a
' team's LocalID attribute is its displayed team number; on loading, LocalID also picks the row
' index (LocalID minus one). Loading builds the columns first and then fills rows from the XML.
' The add, pick, edit, delete, hide and move actions change the grid row and the element together,
' then mark the game dirty. UsedNames gathers lowercased team names and is handed to the team edit
' dialog.
Imports Infragistics
Imports System
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Xml
Imports EvteRio.Windows.iGridLib

Public Class frmTeams

    ''' <summary>
    ''' Set to the loaded instance in frmTeams_Load so other code can reach the form.
    ''' </summary>
    Public Shared fTeams As frmTeams
    ''' <summary>
    ''' Highest integer found after the "D" prefix of team IDs; FillExistingGrid only raises it, and
    ''' AddNewTeamXML increments it before building a new ID.
    ''' </summary>
    Dim MaxDisplayTeamID As Integer = 0
    ''' <summary>
    ''' Lowercased team names, each stored under itself as key so Contains can test for a name
    ''' before Add; the same object is given to frmTeamEdit.
    ''' </summary>
    Public UsedNames As New Collection


    'Interaction with selected teams
    Public Sub FillExistingGrid()

        ' Starts the name list afresh on every fill.
        UsedNames = New Collection

        ' The first pass finds the highest LocalID, with a floor of 1, so that teams whose LocalID
        ' is 0 can be numbered after it.
        Dim max As Integer = 1
        Dim teams As XmlNodeList
        teams = SelectedGame.XML.SelectNodes("Game/Venue/Team")
        For Each xTeam As Xml.XmlElement In teams
            If xTeam.HasAttribute("LocalID") Then
                If xTeam.GetAttribute("LocalID") > max Then
                    max = xTeam.GetAttribute("LocalID")
                End If
            End If
        Next

        Dim sName As String
        Dim MaxDispayTeam As Integer
        For Each team As Xml.XmlElement In teams
            sName = team.GetAttribute("ID")
            ' IDs beginning with "D" must carry an integer after the D, or Int32.Parse throws.
            If sName.StartsWith("D") Then
                MaxDispayTeam = Int32.Parse(sName.Substring(1))
                If MaxDispayTeam > MaxDisplayTeamID Then
                    MaxDisplayTeamID = MaxDispayTeam
                End If
            End If
            If Not UsedNames.Contains(team.GetAttribute("Name").ToLower) Then
                UsedNames.Add(team.GetAttribute("Name").ToLower, team.GetAttribute("Name").ToLower)
            End If
            ' Teams without a LocalID have been deleted by DeleteTeam and get no row, though their
            ' names still enter UsedNames above.
            If team.HasAttribute("LocalID") Then
                If team.GetAttribute("Deleted") <> "True" Then
                    Dim id As Integer = team.GetAttribute("LocalID")
                    ' Example: LocalIDs 3 and 0 give max 3, so the second team becomes 4 and its
                    ' element is updated to match.
                    If id = 0 Then
                        max += 1
                        id = max
                        team.SetAttribute("LocalID", id)
                    End If
                    ' Hidden placeholder rows are added up to this number, so row index id-1
                    ' exists and the team lands at the position of its number.
                    FillRowsTo(id)
                    Dim row As iGRow = iGridTeams.Rows(id - 1)
                    row.Cells("XML").Value = team
                    row.Cells("Name").Value = team.GetAttribute("Name")
                    row.Cells("PlayerCount").Value = team.GetAttribute("PlayerCount")
                    row.Cells("Hide").Value = team.GetAttribute("Hidden") = "True"
                    row.Cells("Delete").Value = "X"
                    row.Visible = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Must run before any row is filled, because every later cell access goes through the column
    ''' keys defined here.
    ''' </summary>
    Public Sub PrepareTeamGrid()

        With iGridTeams

            ' The temporary columns and rows exist only while the preferred row height is
            ' measured; both are cleared right after.
            .Cols.AddRange(2)
            .Rows.AddRange(2)
            .DefaultRow.Height = .GetPreferredRowHeight(True, True)

            .Rows.Clear()
            .Cols.Clear()
            .SingleClickEdit = True
            .RowMode = True

            With .Cols.Add
                .Key = "XML"
                .Visible = False
                .SortType = EvteRio.Windows.iGridLib.iGSortType.None
            End With

            With .Cols.Add
                .Key = "Hide"
                .Text = "Hide"
                .CellStyle.Type = EvteRio.Windows.iGridLib.iGCellType.Check
                .DefaultCellValue = 0
                .CellStyle.ImageAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                .SortType = EvteRio.Windows.iGridLib.iGSortType.None
            End With

            With .Cols.Add
                .Key = "Number"
                .Text = "Team #"
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                .SortType = EvteRio.Windows.iGridLib.iGSortType.ByValue
                .AllowSizing = True
                .Width = 90
            End With

            With .Cols.Add
                .Key = "Name"
                .Text = "Name"
                .Width = 400
                .SortType = EvteRio.Windows.iGridLib.iGSortType.None
                .AllowSizing = True
            End With

            With .Cols.Add
                .Key = "PlayerCount"
                .Text = "Players"
                .Visible = True
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                .SortType = EvteRio.Windows.iGridLib.iGSortType.None
            End With

            With .Cols.Add
                ' Foreground custom drawing, together with the "button" tag, makes
                ' iGridTeams_CustomDrawCellForeground paint this column's cells as push buttons.
                .CellStyle.CustomDrawFlags = EvteRio.Windows.iGridLib.iGCustomDrawFlags.Foreground
                .Tag = "button"
                .Key = "Delete"
                .Text = "Delete"
                .DefaultCellValue = "x"
                .CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                .CellStyle.ImageAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
                .Width = 5
                .Visible = True
            End With

            .Cols("Hide").AutoWidth()
            .Cols("Hide").AllowSizing = False
            .Cols("Delete").AutoWidth()
            .Cols("Delete").AllowSizing = False
            .Cols("PlayerCount").AutoWidth()
            .Cols("PlayerCount").AllowSizing = False

            ' Rows are ordered by the Number column, so each Sort call puts teams back in
            ' team-number order.
            .SortObject.Add("Number")

        End With

    End Sub

    ''' <summary>
    ''' Pads the grid with hidden rows numbered one past their index until it has row rows; example:
    ''' with 2 rows and row 5 it adds rows numbered 3, 4 and 5, and with row at or below the count
    ''' it adds nothing.
    ''' </summary>
    Public Sub FillRowsTo(ByVal row As Integer)

        For i As Integer = iGridTeams.Rows.Count To row - 1
            With iGridTeams.Rows.Add
                .Cells("Number").Value = i + 1
                .Cells("Number").AuxValue = i + 1
                .Visible = False
            End With
        Next

    End Sub

    Private Sub frmTeams_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        fTeams = Me

        ' Loading is what builds the grid and sets open, so AddNewTeamXML only adds grid rows
        ' after this has run.
        RestartWorld()

        ToolTip.SetToolTip(cmdMoveTeamUp, "Move Team Up")
        ToolTip.SetToolTip(cmdMoveTeamDown, "Move Team Down")

    End Sub

    ''' <summary>
    ''' Moves a team from the row of another grid into this one: the new row is numbered count plus
    ''' one, the element takes that number as LocalID, and the source row is hidden.
    ''' </summary>
    Public Sub AddTeam(ByVal row As iGRow)

        Dim id As Integer = iGridTeams.Rows.Count + 1
        With iGridTeams.Rows.Add
            .Cells("Number").Value = id
            .Cells("Number").AuxValue = id
            .Visible = True
            Dim tteam As Xml.XmlElement = CType(row.Cells("XML").Value, Xml.XmlElement)
            .Cells("Name").Value = tteam.GetAttribute("Name")
            .Cells("PlayerCount").Value = tteam.GetAttribute("PlayerCount")
            .Cells("XML").Value = tteam
            tteam.SetAttribute("LocalID", id)
            ' Copies the new row's Hide cell, which still holds the column default, into the
            ' Hidden attribute.
            tteam.SetAttribute("Hidden", .Cells("Hide").Value.ToString)
            row.Visible = False
        End With

    End Sub

    ''' <summary>
    ''' Opens the team editor for a brand-new team, proposing one past the highest number in the
    ''' grid, and on OK creates the element through AddNewTeamXML.
    ''' </summary>
    Private Sub AddNewTeam()

        Dim tm As New frmTeamEdit
        tm.UsedNames = UsedNames 'shallow copy
        tm.txtTeamName.Enabled = True
        tm.Text = "New Team"
        Dim tnum As Integer = getMaxNumber() + 1
        tm.txtTeamNumber.Text = tnum
        tm.ShowDialog(Me)
        If tm.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim sName As String = tm.txtTeamName.Text
            Dim iPlayerCount As Integer = Val(tm.txtPlayers.Text)
            Dim t As Xml.XmlElement = AddNewTeamXML(sName, iPlayerCount, Val(tm.txtTeamNumber.Text))
            If Not UsedNames.Contains(sName.ToLower) Then
                UsedNames.Add(sName.ToLower, sName.ToLower)
            End If
        End If
        tm.Dispose()
        iGridTeams.Sort()

    End Sub

    ''' <summary>
    ''' Creates and appends a Team element and returns it. With LocalID 0 the number is chosen here
    ''' as one past the highest existing LocalID, and an existing team with exactly the same name
    ''' (case-sensitive) is returned instead of a new one, after the counter and dirty flags have
    ''' already changed.
    ''' </summary>
    Public Function AddNewTeamXML(ByVal sNewTeamName As String, ByVal iNewTeamCount As Integer, ByVal LocalID As Integer) As Xml.XmlElement

        SelectedGame.Dirty = True
        fMain.bDirtyTeam = True
        MaxDisplayTeamID += 1
        ' With a nonzero LocalID the ID uses the counter, e.g. counter 7 gives "D8"; with LocalID
        ' 0 it is replaced below by the new LocalID.
        Dim id As Integer = MaxDisplayTeamID

        If LocalID = 0 Then
            Dim id_local As Integer = 1
            Dim teams As XmlNodeList
            teams = SelectedGame.XML.SelectNodes("Game/Venue/Team")
            For Each xTeam As Xml.XmlElement In teams
                If Not xTeam.GetAttribute("Name") <> sNewTeamName Then
                    Return xTeam
                Else
                    If xTeam.HasAttribute("LocalID") Then
                        If xTeam.GetAttribute("LocalID") > id_local Then
                            id_local = xTeam.GetAttribute("LocalID")
                        End If
                    End If
                End If
            Next
            ' Example: existing LocalIDs 1, 2 and 5 give LocalID 6 and ID "D6".
            LocalID = id_local + 1
            id = LocalID
        End If

        Dim nTeam As Xml.XmlElement
        nTeam = SelectedGame.XML.CreateElement("Team")
        Dim eVenue As Xml.XmlElement = SelectedGame.XML.SelectSingleNode("Game/Venue")

        nTeam.SetAttribute("ID", "D" & id)
        nTeam.SetAttribute("Name", sNewTeamName)
        nTeam.SetAttribute("PlayerCount", iNewTeamCount)
        nTeam.SetAttribute("LocalID", LocalID)

        eVenue.AppendChild(nTeam)

        If Not UsedNames.Contains(nTeam.GetAttribute("Name").ToLower) Then
            UsedNames.Add(nTeam.GetAttribute("Name").ToLower, nTeam.GetAttribute("Name").ToLower)
        End If

        ' Before the form has loaded no row is added; FillExistingGrid builds it from the XML when
        ' the form loads.
        If open Then
            AddNewTeam(nTeam)
        End If

        Return nTeam

    End Function

    ''' <summary>
    ''' Appends a visible row for an element, numbered from its LocalID through Val.
    ''' </summary>
    Public Sub AddNewTeam(ByVal team As Xml.XmlElement)

        Dim newRow As iGRow = iGridTeams.Rows.Add
        Dim teamNumber As Integer = Val(team.GetAttribute("LocalID"))
        newRow.Cells("Number").Value = teamNumber
        newRow.Visible = True
        newRow.Cells("Name").Value = team.GetAttribute("Name")
        newRow.Cells("PlayerCount").Value = team.GetAttribute("PlayerCount")
        newRow.Cells("XML").Value = team
        newRow.Cells("Delete").Value = "X"

    End Sub

    Private Sub iGridTeams_AfterCommitEdit(ByVal sender As Object, ByVal e As EvteRio.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles iGridTeams.AfterCommitEdit

        ' Only the Hide column can be edited in place (see iGridTeams_RequestEdit); its check
        ' value is written to Hidden as text.
        If iGridTeams.Cols(e.ColIndex).Key = "Hide" Then
            Dim t As Xml.XmlElement = CType(iGridTeams.Cells(e.RowIndex, "XML").Value, Xml.XmlElement)
            t.SetAttribute("Hidden", iGridTeams.Cells(e.RowIndex, "Hide").Value.ToString)
        ElseIf iGridTeams.Cols(e.ColIndex).Key = "Number" Then
            iGridTeams.Cells(e.RowIndex, "XML").AuxValue = Val(iGridTeams.Cells(e.RowIndex, "XML").Value)
        End If
        TeamsChanged()

    End Sub

    ''' <summary>
    ''' Deletes softly: the element stays in the XML, and without a LocalID FillExistingGrid gives
    ''' it no row; VB turns True into the text "True" that the fill checks for.
    ''' </summary>
    Private Sub DeleteTeam(ByVal team As Xml.XmlElement)

        team.SetAttribute("Hidden", True)
        team.SetAttribute("Deleted", True)
        team.RemoveAttribute("LocalID")
        TeamsChanged()

    End Sub

    Private Sub iGridTeams_CellClick(ByVal sender As Object, ByVal e As EvteRio.Windows.iGridLib.iGCellClickEventArgs) Handles iGridTeams.CellClick

        ' Hide changes arrive through the check box edit, and Number changes through the editor or
        ' move buttons, so clicks on these two columns do nothing here.
        If e.ColIndex = iGridTeams.Cols("Hide").Index Then Return
        If e.ColIndex = iGridTeams.Cols("Number").Index Then Return

        If e.ColIndex = iGridTeams.Cols("Delete").Index Then
            If (MsgBoxResult.Ok = MsgBox("Are you sure you want to delete " & iGridTeams.Cells(e.RowIndex, "Name").Value, MsgBoxStyle.OkCancel, "Delete Team?")) Then
                ' The row is hidden rather than removed, so row positions stay unchanged.
                iGridTeams.Rows(e.RowIndex).Visible = False
                DeleteTeam(iGridTeams.Cells(e.RowIndex, "XML").Value)
            End If
        Else
            DoEditTeam(e.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Edits the team in row index through frmTeamEdit; on OK the name, player count and number go
    ''' into both the element and the row, then the grid is sorted again.
    ''' </summary>
    Private Sub DoEditTeam(ByVal index As Integer)

        Dim tm As New frmTeamEdit

        tm.Text = "Edit Team"

        Dim team As xml.XmlElement = iGridTeams.Cells(index, "XML").Value
        tm.txtTeamName.Text = team.GetAttribute("Name")
        tm.txtPlayers.Text = team.GetAttribute("PlayerCount")
        tm.txtTeamNumber.Text = iGridTeams.Cells(index, "Number").Value
        ' Only teams whose ID starts with "D" can be renamed; other names stay locked in the
        ' dialog.
        If (team.GetAttribute("ID").StartsWith("D")) Then
            tm.txtTeamName.Enabled = True
        Else
            tm.txtTeamName.Enabled = False
        End If
        tm.bTeamNameChanged = False

        tm.ShowDialog(Me)

        If tm.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim sName As String = tm.txtTeamName.Text
            Dim iPlayerCount As Integer = Val(tm.txtPlayers.Text)
            Dim num As Integer = Val(tm.txtTeamNumber.Text)

            With iGridTeams.Rows(index)
                .Visible = True
                ' The new name is added to UsedNames; the old name stays in it.
                If Not UsedNames.Contains(sName.ToLower) Then
                    UsedNames.Add(sName.ToLower, sName.ToLower)
                End If
                team.SetAttribute("Name", sName)
                team.SetAttribute("PlayerCount", iPlayerCount)
                team.SetAttribute("LocalID", num)
                .Cells("Name").Value = team.GetAttribute("Name")
                .Cells("PlayerCount").Value = team.GetAttribute("PlayerCount")
                .Cells("Number").Value = num
                .Cells("Number").AuxValue = num
            End With
            iGridTeams.Sort()
            TeamsChanged()
        End If
        tm.Dispose()

    End Sub

    ''' <summary>
    ''' Set once RestartWorld has filled the grid; AddNewTeamXML checks it before touching the grid.
    ''' </summary>
    Private open As Boolean = False

    ''' <summary>
    ''' Marks the game changed and has the main window refresh its team grids on its next tick.
    ''' </summary>
    Private Sub TeamsChanged()
        SelectedGame.Dirty = True
        fMain.bDirtyTeam = True
    End Sub

    ''' <summary>
    ''' Order matters: columns must exist before FillExistingGrid writes cells by key, and open is
    ''' set only after the grid is full.
    ''' </summary>
    Private Sub RestartWorld()

        PrepareTeamGrid()
        FillExistingGrid()
        open = True

    End Sub


    Private Sub iGridTeams_RequestEdit(ByVal sender As Object, ByVal e As EvteRio.Windows.iGridLib.iGRequestEditEventArgs) Handles iGridTeams.RequestEdit

        ' Cancelling the default edit for every other column leaves the editing of name, players
        ' and number to the dialogs opened on click.
        If e.ColIndex <> iGridTeams.Cols("Hide").Index Then
            e.DoDefault = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Scans every row, hidden placeholders and deleted teams included, so the result is the
    ''' highest number anywhere in the grid, or 0 for an empty grid.
    ''' </summary>
    Private Function getMaxNumber() As Integer

        Dim lMaxSeq As Integer = 0
        For Each row As iGRow In iGridTeams.Rows
            If row.Cells("Number").Value > lMaxSeq Then lMaxSeq = row.Cells("Number").Value
        Next
        Return lMaxSeq

    End Function

    ''' <summary>
    ''' Adds a team chosen in frmTeamPick: Retry there means the user wants a new team instead, and
    ''' OK opens the editor with the name locked and the next free number proposed.
    ''' </summary>
    Private Sub PickExistingTeam()

        Dim tp As New frmTeamPick
        tp.ShowDialog(Me)
        If tp.DialogResult = Windows.Forms.DialogResult.Retry Then
            DoAddNewTeam()
        End If
        If tp.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim tteam As Xml.XmlElement = tp.AddRow.Cells("XML").Value
            Dim tm As New frmTeamEdit
            tm.Text = "Add Existing Team"
            tm.txtTeamName.Text = tteam.GetAttribute("Name")
            tm.txtTeamName.Enabled = False
            tm.bTeamNameChanged = False
            Dim tnum As Integer = getMaxNumber() + 1
            tm.txtTeamNumber.Text = tnum
            tm.txtPlayers.Text = tteam.GetAttribute("PlayerCount")
            tm.ShowDialog(Me)
            If tm.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim sName As String = tm.txtTeamName.Text
                Dim iPlayerCount As Integer = Val(tm.txtPlayers.Text)
                Dim num As Integer = tm.txtTeamNumber.Text

                With iGridTeams.Rows.Add
                    .Cells("Number").Value = num
                    .Cells("Number").AuxValue = num
                    .Visible = True
                    .Cells("Name").Value = sName
                    .Cells("PlayerCount").Value = iPlayerCount
                    .Cells("XML").Value = tteam
                    .Cells("Delete").Value = "X"
                    tteam.SetAttribute("LocalID", num)
                    tteam.SetAttribute("PlayerCount", iPlayerCount)
                    tteam.SetAttribute("Hidden", .Cells("Hide").Value.ToString())
                    ' Clears a Deleted mark, so a team deleted earlier comes back with the new
                    ' number.
                    tteam.SetAttribute("Deleted", False)
                End With
                TeamsChanged()
                tm.Dispose()
            Else
                ' Cancelling the editor leaves without adding a row or sorting.
                tm.Dispose()
                tp.Dispose()
                Exit Sub
            End If
        End If
        tp.Dispose()
        iGridTeams.Sort()

    End Sub

#Region "Click Handlers"
    Private Sub cmdMoveTeamUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveTeamUp.Click

        iGridTeams.Focus()

        ' Moving up needs a current row whose number is at least 2; the row above it takes its
        ' number and the current row takes the number one lower.
        If iGridTeams.Rows.Count < 2 Then Return
        If iGridTeams.CurRow Is Nothing Then Return

        Dim TeamNumberTop As Integer = iGridTeams.CurRow.Cells("Number").Value
        If TeamNumberTop < 2 Then
            iGridTeams.Focus()
            Return
        End If

        Dim rowTop As iGRow = iGridTeams.CurRow
        Dim teamTop As Xml.XmlElement = rowTop.Cells("XML").Value

        rowTop.Cells("Number").Value = TeamNumberTop - 1
        rowTop.Cells("Number").AuxValue = TeamNumberTop - 1

        If Not teamTop Is Nothing Then
            teamTop.SetAttribute("LocalID", TeamNumberTop - 1)
        End If

        ' Relies on row index being number minus one, as FillExistingGrid lays rows out. Example:
        ' current row at index 2 with number 3 becomes 2, the row at index 1 becomes 3, and
        ' setting its Index to 2 swaps the two rows.
        Dim rowBottom As iGRow = iGridTeams.Rows(iGridTeams.CurRow.Index - 1)
        Dim teamBottom As Xml.XmlElement = rowBottom.Cells("XML").Value

        rowBottom.Cells("Number").Value = TeamNumberTop
        rowBottom.Cells("Number").AuxValue = TeamNumberTop

        If Not teamBottom Is Nothing Then
            teamBottom.SetAttribute("LocalID", TeamNumberTop)
        End If

        rowBottom.Index = TeamNumberTop - 1
        TeamsChanged()

    End Sub

    Private Sub cmdMoveTeamDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveTeamDown.Click

        iGridTeams.Focus()

        If iGridTeams.Rows.Count < 2 Then Return
        If iGridTeams.CurRow Is Nothing Then Return

        Dim TeamNumberBottom As Integer = iGridTeams.CurRow.Cells("Number").Value
        ' Moving down needs a number no higher than count minus one, i.e. a row below the current
        ' one.
        If TeamNumberBottom > iGridTeams.Rows.Count - 1 Then
            iGridTeams.Focus()
            Return
        End If

        Dim rowBottom As iGRow = iGridTeams.Rows(iGridTeams.CurRow.Index + 1)
        Dim teamBottom As Xml.XmlElement = rowBottom.Cells("XML").Value

        rowBottom.Cells("Number").Value = TeamNumberBottom
        rowBottom.Cells("Number").AuxValue = TeamNumberBottom

        If Not teamBottom Is Nothing Then
            teamBottom.SetAttribute("LocalID", TeamNumberBottom)
        End If

        ' Example: with 4 rows, current number 2 at index 1, the next row takes number 2 and index
        ' 1, and the current row then becomes 3.
        rowBottom.Index = TeamNumberBottom - 1

        Dim rowTop As iGRow = iGridTeams.CurRow
        Dim teamTop As Xml.XmlElement = rowTop.Cells("XML").Value

        rowTop.Cells("Number").Value = TeamNumberBottom + 1
        rowTop.Cells("Number").AuxValue = TeamNumberBottom + 1

        If Not teamTop Is Nothing Then
            teamTop.SetAttribute("LocalID", TeamNumberBottom + 1)
        End If
        TeamsChanged()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' The form is hidden, not closed, so the instance and its grid survive, and open stays set
        ' for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub cmdTeamPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTeamPick.Click
        PickExistingTeam()
        iGridTeams.Focus()
    End Sub

    Private Sub cmdTeamNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTeamNew.Click
        DoAddNewTeam()
    End Sub

    ''' <summary>
    ''' Public entry to the new-team dialog, also used when frmTeamPick returns Retry.
    ''' </summary>
    Public Sub DoAddNewTeam()
        AddNewTeam()
        iGridTeams.Focus()
    End Sub

    Private Sub iGridTeams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iGridTeams.Click

    End Sub

#End Region

    ''' <summary>
    ''' Chooses the font in order of precedence: a cell font wins over the column style font, which
    ''' wins over the grid font; a negative rowIndex skips the cell lookup.
    ''' </summary>
    Private Function GetCellFont(ByVal grid As iGrid, ByVal rowIndex As Integer, ByVal colIndex As Integer) As Font

        Dim font As Font = grid.Font
        Dim col As iGCol = grid.Cols(colIndex)

        If col.CellStyle.Font IsNot Nothing Then
            font = col.CellStyle.Font
        End If

        If rowIndex >= 0 Then

            Dim cell As iGCell = grid.Cells(rowIndex, colIndex)

            If cell.Font IsNot Nothing Then
                font = cell.Font
            End If

        End If

        Return font

    End Function

    ''' <summary>
    ''' Paints each cell of a column tagged "button" as a system push button showing the cell text,
    ''' following the grid's hot, pressed and disabled states.
    ''' </summary>
    Friend Sub iGridTeams_CustomDrawCellForeground(ByVal sender As Object, ByVal e As EvteRio.Windows.iGridLib.iGCustomDrawCellEventArgs) Handles iGridTeams.CustomDrawCellForeground

        Dim grid As iGrid = DirectCast(sender, iGrid)
        Dim col As iGCol = grid.Cols(e.ColIndex)

        If col.Tag = "button" Then

            Dim buttonState As System.Windows.Forms.VisualStyles.PushButtonState
            Dim cell As iGCell = grid.Cells(e.RowIndex, e.ColIndex)

            Select Case e.State
                Case iGControlState.Normal
                    buttonState = VisualStyles.PushButtonState.Normal
                Case iGControlState.Hot
                    buttonState = VisualStyles.PushButtonState.Hot
                Case iGControlState.Pressed
                    buttonState = VisualStyles.PushButtonState.Pressed
                Case iGControlState.Disabled
                    buttonState = VisualStyles.PushButtonState.Disabled
            End Select

            Dim rect As Rectangle = e.Bounds
            rect.Width = 20
            rect.Height -= 5
            rect.Y += 2
            ' The button is 20 pixels wide and centred; example: bounds width 30 moves X by 5, and
            ' width 31 gives 5.5, which rounds to 6 when stored in the Integer X.
            rect.X += (e.Bounds.Width - rect.Width) / 2

            System.Windows.Forms.ButtonRenderer.DrawButton(e.Graphics, rect, cell.Text, GetCellFont(grid, e.RowIndex, e.ColIndex), False, buttonState)

        End If

    End Sub


End Class
