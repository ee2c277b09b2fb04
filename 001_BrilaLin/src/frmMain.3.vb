Imports EvteRio.Windows.iGridLib
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Runs over rows that already exist and copies TeamID from them, so it must come after the
    ''' rows are filled. Rows added later get no A to D labels or TeamID2.
    ''' </summary>
    Private Sub DoSet4()
        Dim c As iGCol
        Dim r As iGRow


        c = iGridAnswers.Cols.Add()
        c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
        c.Tag = "button"
        c.Key = "AnswerA"
        c.Width = 60

        c = iGridAnswers.Cols.Add()
        c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
        c.Tag = "button"
        c.Key = "AnswerB"
        c.Width = 60

        c = iGridAnswers.Cols.Add()
        c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
        c.Tag = "button"
        c.Key = "AnswerC"
        c.Width = 60


        c = iGridAnswers.Cols.Add()
        c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
        c.Tag = "button"
        c.Key = "AnswerD"
        c.Width = 60


        c = iGridAnswers.Cols.Add("TeamID2", "#", 50)
        c.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        c.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        c.CellStyle.BackColor = ReadOnlyColor


        For Each r In iGridAnswers.Rows
            r.Cells("AnswerA").Value = "A"
            r.Cells("AnswerB").Value = "B"
            r.Cells("AnswerC").Value = "C"
            r.Cells("AnswerD").Value = "D"

            r.Cells("TeamID2").Value = r.Cells("TeamID").Value

        Next
    End Sub

    Private Sub FillTeamData()
        iGridAnswers.Rows.Clear()
        iPlayerCount = 0

        Dim sID As String
        Dim xeTeam As Xml.XmlElement
        Dim iPlayers As Integer, iRow As Integer

        ' Teams without a LocalID get no row here or in the bonus, stats or winners grids. LocalID
        ' is the 1-based row number, so the row index is always iRow - 1.
        For Each xeTeam In SelectedGame.XML.SelectNodes("Game/Venue/Team")
            sID = xeTeam.GetAttribute("ID")
            If xeTeam.HasAttribute("LocalID") Then
                iRow = xeTeam.GetAttribute("LocalID")

                ' A LocalID whose row already holds a team is moved past the end and written back
                ' to the XML, so every grid uses the new row. For example, with 5 rows and row 2
                ' taken, LocalID 2 becomes 6.
                If iRow < iGridAnswers.Rows.Count Then
                    If iGridAnswers.Rows(iRow - 1).Cells("XML").Value IsNot Nothing Then
                        iRow = iGridAnswers.Rows.Count + 1
                        xeTeam.SetAttribute("LocalID", iRow)
                    End If
                End If

                ' Both grids are grown to at least iRow rows, so a team can land on any row and
                ' gaps stay as empty rows.
                FillRowsTo(iGridAnswers, iRow)
                FillRowsTo(iGridWinners, iRow)

                iPlayers = 1
                ' A missing or non-numeric PlayerCount cannot convert to Integer, so the team
                ' counts as one player.
                Try
                    iPlayers = xeTeam.GetAttribute("PlayerCount")
                Catch ex As Exception

                End Try
                iPlayerCount = iPlayerCount + iPlayers

                With iGridAnswers.Rows(iRow - 1)
                    .Cells("TeamID").Value = iRow
                    .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                    .Cells("XML").Value = xeTeam
                    ' Hidden teams keep their row in the answers grid but are only made invisible.
                    ' The winners row below is always shown.
                    .Visible = (xeTeam.GetAttribute("Hidden") <> "True")
                End With

                With iGridWinners.Rows(iRow - 1)
                    .Cells("TeamID").Value = iRow
                    .Cells("TeamID").ReadOnly = False
                    .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                    .Cells("TeamName").ReadOnly = False
                    .Cells("XML").Value = xeTeam

                    ' Val gives 0 for a missing Winner attribute. Only ranks 1 to 8 are kept as
                    ' set. Any other value becomes rank 9, so the team sorts after all ranked
                    ' teams.
                    Dim iWinner As Integer = Val(xeTeam.GetAttribute("Winner"))
                    If iWinner > 0 AndAlso iWinner < 9 Then
                        .Cells("Rank").Value = iWinner
                        .Cells("Rank").ImageIndex = iWinner
                    Else
                        .Cells("Rank").Value = 9
                        ' The winners grid uses image 4 for unranked teams, while the stats grid
                        ' uses image 0.
                        .Cells("Rank").ImageIndex = 4
                    End If
                    .Visible = True
                End With
            End If
        Next

    End Sub
    ''' <summary>
    ''' Does nothing when Question is Nothing. The grid is then not even cleared.
    ''' </summary>
    Private Sub FillBonus(Question As Xml.XmlElement)
        Dim Rounds As Collection = Nothing

        Dim sID As String
        Dim xeTeam As Xml.XmlElement

        If Question IsNot Nothing Then
            Rounds = Module1.Rounds(Question.ParentNode.Attributes("Name").InnerText)

            iGridBonus.Rows.Clear()

            For Each xeTeam In SelectedGame.XML.SelectNodes("Game/Venue/Team")
                sID = xeTeam.GetAttribute("ID")
                ' Hidden teams are left out of the bonus grid, unlike the winners grid.
                If xeTeam.HasAttribute("LocalID") AndAlso xeTeam.GetAttribute("Hidden") <> "True" Then
                    Dim teamAnswer As New Answer(xeTeam, Question.GetAttribute("ID"))

                    Dim iRow As Integer = xeTeam.GetAttribute("LocalID")

                    FillRowsTo(iGridBonus, iRow)

                    With iGridBonus.Rows(iRow - 1)
                        .Cells("TeamID").Value = iRow
                        .Cells("TeamID").ReadOnly = False
                        .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                        .Cells("TeamName").ReadOnly = False
                        .Cells("XML").Value = xeTeam
                        .Cells("Game").Value = teamAnswer.GetGameScore(Question.GetAttribute("ID"))

                        .Cells("Game").ReadOnly = False
                        ' This writes into iGridWinners without growing it, so FillTeamData must
                        ' already have created that grid's row iRow.
                        iGridWinners.Cells(iRow - 1, "Game").Value = .Cells("Game").Value
                        If Question IsNot Nothing Then
                            .Cells("Round").Value = teamAnswer.GetRoundScore(Rounds, Question.GetAttribute("ID"))
                        End If
                        .Cells("Round").ReadOnly = False

                        .Cells("Bonus").ReadOnly = iGBool.False

                        .Cells("League").ReadOnly = iGBool.False
                        If xeTeam.HasAttribute("LeaguePoints") Then
                            .Cells("League").Value = xeTeam.GetAttribute("LeaguePoints")
                        End If

                        .Cells("Comment").ReadOnly = iGBool.False



                        Dim aw As Xml.XmlElement
                        ' If more than one Answer matches the question, the last one's values stay
                        ' in the cells. If none match, Question, Bonus and Comment stay empty.
                        For Each aw In xeTeam.SelectNodes("Answer")
                            If aw.GetAttribute("QuestionID") = Question.GetAttribute("ID") Then
                                .Cells("Question").Value = aw.GetAttribute("Points")
                                .Cells("Question").ReadOnly = False
                                .Cells("Bonus").Value = aw.GetAttribute("Bonus")
                                .Cells("Comment").Value = aw.InnerText
                                DoLockAnswer(iRow, aw.GetAttribute("Answer"))
                            End If
                        Next
                        .Visible = True
                    End With
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' With no question, Rounds stays Nothing and the Round and Game cells are left empty. Every
    ''' team then sorts only by rank and name.
    ''' </summary>
    Private Sub FillStats(Question As Xml.XmlElement)
        Dim Rounds As Collection = Nothing

        Dim sID As String
        Dim xeTeam As Xml.XmlElement


        If Question IsNot Nothing Then
            Rounds = Module1.Rounds(Question.ParentNode.Attributes("Name").InnerText)
        End If

        IGridStats.Rows.Clear()

        For Each xeTeam In SelectedGame.XML.SelectNodes("Game/Venue/Team")
            sID = xeTeam.GetAttribute("ID")
            If xeTeam.HasAttribute("LocalID") AndAlso xeTeam.GetAttribute("Hidden") <> "True" Then
                Dim teamAnswer As Answer = Nothing

                Dim iRow As Integer = CInt(xeTeam.GetAttribute("LocalID"))

                FillRowsTo(IGridStats, iRow)

                With IGridStats.Rows(iRow - 1)
                    .Cells("TeamID").Value = iRow
                    .Cells("TeamID").ReadOnly = False
                    .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                    .Cells("TeamName").ReadOnly = False
                    .Cells("XML").Value = xeTeam

                    If Question IsNot Nothing Then
                        teamAnswer = New Answer(xeTeam, Question.GetAttribute("ID"))
                        .Cells("Round").Value = teamAnswer.GetRoundScore(Rounds, Question.GetAttribute("ID"))
                    Else
                        teamAnswer = New Answer(xeTeam, Question)
                    End If
                    .Cells("Round").ReadOnly = False
                    If Question IsNot Nothing Then
                        .Cells("Game").Value = teamAnswer.GetGameScore(Question.GetAttribute("ID"))
                    End If
                    .Cells("Game").ReadOnly = False

                    Dim iWinner As Integer = Val(xeTeam.GetAttribute("Winner"))
                    If iWinner > 0 AndAlso iWinner < 9 Then
                        .Cells("Rank").Value = iWinner
                        ' The rank image goes in the Game cell because the Rank column of this
                        ' grid is hidden. Rank still drives the sort.
                        .Cells("Game").ImageIndex = iWinner
                    Else
                        .Cells("Rank").Value = 9
                        .Cells("Game").ImageIndex = 0
                    End If
                    .Visible = True
                End With
            End If
        Next

        With IGridStats
            ' Read-only is set only after the cells are filled.
            .ReadOnly = True
        End With

        ' Teams sort by rank first. Teams that share a rank, including all unranked teams at 9,
        ' are ordered by highest score and then by name.
        With IGridStats.SortObject
            .Clear()
            .Add("Rank", iGSortOrder.Ascending)
            .Add("Game", iGSortOrder.Descending)
            .Add("TeamName", iGSortOrder.Ascending)
        End With

        IGridStats.Sort()

    End Sub
    Private Sub SortWinnerGrid()
        With iGridWinners.SortObject
            .Clear()
            .Add("Rank", iGSortOrder.Ascending)
            .Add("Game", iGSortOrder.Descending)
            .Add("TeamName", iGSortOrder.Ascending)
        End With

        iGridWinners.Sort()
    End Sub
    Private Sub PrepareWinnerGrid()
        With iGridWinners
            .Rows.Clear()
            ' The grid is filled with 2 rows and columns before DefaultRow.Height is set and then
            ' cleared again. Keep this order when changing the setup.
            .Cols.Clear()
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            ' Touch screens get taller rows so they are easier to tap.
            If _BrilaLinProperties.TouchScreen Then
                .DefaultRow.Height = 50
            Else
                .DefaultRow.Height = 32
            End If

            .Rows.Clear()
            .Cols.Clear()
            .ReadOnly = True
            .GridLines.Mode = CType(0, iGGridLinesMode)

            .ImageList = ImageList16

            With .Cols.Add("XML", "XML")
                .Visible = False
            End With

            .Cols.Add("TeamID", "#", 50)

            .Cols.Add("TeamName", "Team", 280)
            .Cols.Add("Game", "Score", 65)
            .Cols.Add("Rank", "", 18)

            With .Cols("TeamID")
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With

            With .Cols("TeamName")
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.BackColor = ReadOnlyColor
                .ColHdrStyle.SortInfoVisible = iGBool.True
            End With

            With .Cols("Game")
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .ColHdrStyle.SortInfoVisible = iGBool.True
            End With

            With .Cols("Rank")
                .AllowSizing = False
                .AllowMoving = False
                .CellStyle.Flags = CType(4, iGCellFlags)
                .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .ColHdrStyle.SortInfoVisible = iGBool.True
                .SortType = CType(1, iGSortType)
                ' Cells with no rank default to 9, so they sort after ranks 1 to 8.
                .DefaultCellValue = 9
            End With

            ' This column is hidden and 1 wide, but it keeps a "Round" key in the winners grid.
            With .Cols.Add("Round", "Round", 1)
                .Visible = False
            End With

            Dim c As iGCol

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            ' These key strings are used to look up the button columns, so they must stay unique
            ' within the grid.
            c.Key = "1"
            c.Width = 80

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "2"
            c.Width = 80

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "3"
            c.Width = 80

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "0"
            c.Width = 80


        End With


    End Sub

    Private Sub PrepareAnswerGrid()
        With iGridAnswers
            .Rows.Clear()
            .Cols.Clear()
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            If _BrilaLinProperties.TouchScreen Then
                .DefaultRow.Height = 50
            Else
                .DefaultRow.Height = 32
            End If

            .Rows.Clear()
            .Cols.Clear()
            .ReadOnly = True
            .GridLines.Mode = CType(0, iGGridLinesMode)

            With .Cols.Add("XML", "XML")
                .Visible = False
            End With

            .Cols.Add("TeamID", "#", 50)
            .Cols.Add("TeamName", "Team", 150)
            .Cols.Add("Answer", "", 20)

            With .Cols("TeamID")
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With

            With .Cols("TeamName")
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.BackColor = ReadOnlyColor
            End With

            With .Cols("Answer")
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With
        End With


    End Sub
    Private Sub PrepareBonusGrid()
        HCM.Attach(iGridBonus)
        With iGridBonus
            .Rows.Clear()
            .Cols.Clear()
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            .DefaultRow.Height = 32

            .Rows.Clear()
            .Cols.Clear()

            With .Cols.Add("XML", "XML")
                .Visible = False
            End With

            'Add iGridColumns
            With .Cols.Add("TeamID", "#", 50)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With
            With .Cols.Add("TeamName", "Team", 150)
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.BackColor = ReadOnlyColor
            End With
            With .Cols.Add("Game", "Game", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With
            With .Cols.Add("Round", "Round", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
            End With
            ' The Question and Comment columns are filled by FillBonus even though they are
            ' hidden.
            With .Cols.Add("Question", "Question", 90)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .Visible = False
            End With

            With .Cols.Add("Bonus", "Game Bonus", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            End With
            With .Cols.Add("League", "League Bonus", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            End With


            With .Cols.Add("Comment", "Comment", 250)
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .Visible = False
            End With
        End With

    End Sub
    Private Sub PrepareStatsGrid()
        With IGridStats
            .Rows.Clear()
            .Cols.Clear()
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            .DefaultRow.Height = 32

            .Rows.Clear()
            .Cols.Clear()

            .ImageList = ImageList16

            With .Cols.Add("XML", "XML")
                .Visible = False
            End With
            'Add iGridColumns
            With .Cols.Add("Rank", "Rank", 18)
                .AllowMoving = False
                .AllowSizing = False
                .Text = ""
                ' The default of 9 matches the unranked rank used in FillStats.
                .DefaultCellValue = 9
                .SortType = CType(1, iGSortType)
                .Visible = False
            End With

            With .Cols.Add("TeamID", "#", 50)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .Visible = False
            End With
            With .Cols.Add("TeamName", "Team", 150)
                .CellStyle.TextAlign = iGContentAlignment.MiddleLeft
                .CellStyle.BackColor = ReadOnlyColor
                .ColHdrStyle.SortInfoVisible = iGBool.True
            End With
            With .Cols.Add("Round", "Round", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor

            End With
            With .Cols.Add("Game", "Game", 80)
                .ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .CellStyle.ImageAlign = iGContentAlignment.MiddleLeft
                .ColHdrStyle.SortInfoVisible = iGBool.True
            End With
        End With
    End Sub


    Private Sub FocusEntry()
        txtRapidEntry.Focus()
    End Sub
#End Region


    Private Sub txtRapidEntry_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRapidEntry.KeyDown
        ' Any key, including Escape and arrows, marks the game as changed before the key is looked
        ' at.
        SelectedGame.Dirty = True
        ' Tab and Enter are consumed so they commit the entry instead of their default action.
        If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
            e.Handled = True
            DoProcessInput()
        End If

        ' Paging only works while cmdNext is enabled, so the key does nothing when there is no
        ' next step.
        If e.KeyCode = Keys.PageDown AndAlso cmdNext.Enabled Then
            e.Handled = True
            DoNextAction()
        End If

        ' With FastKeys on, Right advances instead of moving the caret. This happens only while
        ' cmdNext is enabled.
        If _BrilaLinProperties.FastKeys AndAlso e.KeyCode = Keys.Right AndAlso cmdNext.Enabled Then
            e.Handled = True
            DoNextAction()
        End If

        ' The key checks are separate Ifs, so each one is handled on its own, but only one of
        ' these keys can match at a time.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            txtRapidEntry.Text = ""
        End If
    End Sub

End Class
