' Shows games in a grid, with one column for each scheduled date or label and one row for each
' venue, so the user can pick a game and a host login. The constructor loads a company XML file,
' fills the host list from it and adds the venue column to the grid. A caller then calls GridFor
' with "Play" or "Preview" to fill the grid. OK, Enter and a double-click all go through
' UseSelectedGame, which sets SelectedGame and HostName and hides the form with an OK result;
' other exits give Cancel.
Imports System.Data.SqlClient
Imports EvteRio.Windows.iGridLib
Imports System.Windows.Forms
Imports System.Xml

Public Class frmPickGame

    ''' <summary>
    ''' MouseDown sets this to True for a right-button press and to False for any other button, and
    ''' DoubleClick ignores the gesture while it is True.
    ''' </summary>
    Dim bHeaderClick As Boolean = False

    ''' <summary>
    ''' Only a single selected cell counts, and its AuxValue must hold the Game that GridFor stored
    ''' there, so cells without a game are kept unselectable.
    ''' </summary>
    Public Sub UseSelectedGame()
        If iGridGames.SelectedCells.Count <> 1 Then
            Exit Sub
        End If
        SelectedGame = CType(iGridGames.SelectedCells.Item(0).AuxValue, Game)
        ' If no host is selected, for example because the company XML failed to load, this is
        ' Nothing.
        HostName = CType(cbHosts.SelectedItem, String)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' The form is hidden rather than disposed, so the caller can still read its fields
        ' afterwards.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Returns how many games were placed. Any mode other than exactly "Play" or "Preview" skips
    ''' every game and returns 0.
    ''' </summary>
    Public Function GridFor(PlayPreview As String) As Integer

        Me.Text = "Select a Game to " + PlayPreview
        Dim placed As Integer = 0

        ' Redraw is suspended while cells are added, and the EndUpdate call after the loop resumes
        ' it.
        iGridGames.PerformAction(iGActions.iGaBeginUpdate)
        For Each g As Game In Game.ReadGames(Nothing, False)

            If PlayPreview = "Play" Then
                If Not g.Playable Then
                    Continue For
                End If
            ElseIf PlayPreview = "Preview" Then
                If Not g.Previewable Then
                    Continue For
                End If
            Else
                Continue For
            End If

            With iGridGames
                ' Determine the column
                If Not .Cols.KeyExists(g.ScheduledString) Then
                    Dim dDate As Date = CType(g.ScheduledString, Date)
                    Dim aFont As New System.Drawing.Font("Tahoma", 10, FontStyle.Bold)

                    With .Cols.Add(g.ScheduledString, g.ScheduledString)
                        .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                        .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                        .CellStyle.Selectable = iGBool.False
                        If g.GameName = "Demo" Then
                            .Text = "Demo"
                        ElseIf g.GameType.StartsWith("Feature") Then
                            .Text = g.GameName
                        Else
                            ' The header shows the weekday name on one line and the scheduled
                            ' string beneath it, such as "Friday" above the date.
                            .Text = Format(dDate, "dddd") & vbCrLf & g.ScheduledString
                        End If
                        .ColHdrStyle.Font = aFont
                        .SortType = iGSortType.None
                        .AutoWidth()
                        .AllowSizing = False
                        .AllowMoving = False
                        .AllowGrouping = False
                    End With
                End If

                ' Changed Row to Venue in Game Table
                ' Determine the row
                If Not .Rows.KeyExists(Trim(g.Venue)) Then
                    With .Rows.Add()
                        .Key = Trim(g.Venue)
                        .Cells("Venue").Value = Trim(g.Venue)
                        .Cells("Venue").Selectable = iGBool.False
                    End With
                    .Cols.Item(0).AutoWidth()
                End If

                ' Cell
                With iGridGames.Cells(Trim(g.Venue), g.ScheduledString)
                    .Value = "x"
                    .AuxValue = g
                    .Selectable = iGBool.True
                    ' placed is still 0 only for the first game placed, so that cell starts selected.
                    If placed = 0 Then
                        .Selected = True
                    End If
                End With
                placed += 1

            End With
        Next
        iGridGames.PerformAction(iGActions.iGaEndUpdate)
        Return placed
    End Function

    ''' <summary>
    ''' With RowMode False and ReadOnly set, single cells are selected rather than whole rows, and
    ''' the "Venue" key is the name GridFor uses to address this column.
    ''' </summary>
    Private Sub PrepareGamesGrid()
        With iGridGames
            .DefaultRow.Height = 40
            .RowMode = False
            .ReadOnly = True
            .FocusRect = False


            With .Cols.Add()
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                .Key = "Venue"
            End With


            .AutoResizeCols = False
        End With
    End Sub

    Public Sub Prepare()
        PrepareGamesGrid()
        FillGamesGrid()
    End Sub
    ''' <summary>
    ''' Selects the Host children of the root element and preselects the one whose Login matches the
    ''' current user; if none matches, nothing is selected.
    ''' </summary>
    Private Sub FillHosts()
        'Setup the host list
        If company IsNot Nothing Then
            Dim TriviaHosts = company.SelectNodes("*/Host")
            For Each Host As XmlElement In TriviaHosts
                cbHosts.Items.Add(Host.GetAttribute("Login"))
                If Host.GetAttribute("Login").Equals(_BrilaLinProperties.User) Then
                    cbHosts.SelectedIndex = cbHosts.Items.Count - 1
                End If
            Next
        End If
    End Sub
    Public Sub FillGamesGrid()

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Without exactly one selected cell, OK acts the same as Cancel.
        If iGridGames.SelectedCells.Count = 1 Then
            UseSelectedGame()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Hide()
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' A missing or malformed Company.xml leaves company as Nothing, so FillHosts adds no
            ' hosts instead of failing.
            company = New XmlDocument()
            company.LoadXml(IO.File.ReadAllText(_BrilaLinProperties.RootPath & "Xml/Company.xml"))
        Catch ex As Exception
            company = Nothing
        End Try
        FillHosts()
        Prepare()
        FillGamesGrid()
    End Sub

    Private Sub iGridGames_DoubleClick(ByVal sender As Object, e As EventArgs) Handles iGridGames.DoubleClick
        If bHeaderClick Then Exit Sub

        If iGridGames.SelectedCells.Count = 1 Then
            UseSelectedGame()
        End If
    End Sub

    Private Sub iGridGames_Click(sender As Object, e As EventArgs) Handles iGridGames.Click
    End Sub

    Private Sub iGridGames_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles iGridGames.KeyPress
        Return
    End Sub

    Private Sub iGridGames_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles iGridGames.KeyDown
        ' Enter commits the choice the same way as OK, but only when one cell is selected.
        If e.KeyCode = Keys.Enter Then
            If iGridGames.SelectedCells.Count = 1 Then
                UseSelectedGame()
            End If
        End If
    End Sub

    Private Sub frmPickGame_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub iGridGames_MouseDown(sender As Object, e As MouseEventArgs) Handles iGridGames.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            bHeaderClick = True
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            bHeaderClick = True
        Else
            bHeaderClick = False
        End If
    End Sub



End Class
