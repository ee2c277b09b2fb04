' Builds and fills the answer, winner, bonus and stats grids from the Game/Venue/Team elements of
' the selected game's XML, and steps the game through its rounds and questions. Each team's
' LocalID is its 1-based row number in every grid, and each row keeps its team element in a hidden
' "XML" column, so clicks and edits write back to that element and then rebuild the grids from the
' XML. DoReloadAnswers fixes the order: the Prepare methods clear and lay out columns,
' FillTeamData creates the answer and winner rows, and DoSet4 and FillBonus write into those rows.
' The rapid-entry box, grid buttons and bonus edits all feed answers in, and every change marks
' SelectedGame dirty.
Imports EvteRio.Windows.iGridLib
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Answer, bonus, stats and winner grids "


    ''' <summary>
    ''' Adds the A to D answer buttons for a multiple-choice question. The "button" tag is how
    ''' DoLockAnswer and iGridAnswers_CellClick find these columns, and each cell's letter is the
    ''' answer that a click records. Only rows that already exist get letters, so this must run
    ''' after FillTeamData.
    ''' </summary>
    Private Sub DoSet4()
        Dim c As iGCol
        Dim r As iGRow


        ' Custom-drawn foreground is handled by iGridAnswers_CustomDrawCellForeground.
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


        ' A second team-number column to the right of the buttons, copied from TeamID for each
        ' row.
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

    ''' <summary>
    ''' Puts each team that has a LocalID in row LocalID - 1 of the answers and winners grids. Teams
    ''' without a LocalID are skipped. If that row is already held by an earlier team, the later
    ''' team moves to the first row past the end, and its LocalID is rewritten in the XML. For
    ''' example, with rows 1 to 5 filled and a second team holding LocalID 3, that team becomes row
    ''' and LocalID 6.
    ''' </summary>
    Private Sub FillTeamData()
        iGridAnswers.Rows.Clear()
        ' The sum of all PlayerCount attributes, counting a team whose attribute is missing or not
        ' a number as 1.
        iPlayerCount = 0

        Dim sID As String
        Dim xeTeam As Xml.XmlElement
        Dim iPlayers As Integer, iRow As Integer

        For Each xeTeam In SelectedGame.XML.SelectNodes("Game/Venue/Team")
            sID = xeTeam.GetAttribute("ID")
            If xeTeam.HasAttribute("LocalID") Then
                ' The attribute text is converted implicitly, so a LocalID that is not a number
                ' throws here, and nothing catches it.
                iRow = xeTeam.GetAttribute("LocalID")

                ' Only an existing row can be occupied. A LocalID past the end needs no check,
                ' because the rows are added below.
                If iRow <= iGridAnswers.Rows.Count Then
                    If iGridAnswers.Rows(iRow - 1).Cells("XML").Value IsNot Nothing Then
                        iRow = iGridAnswers.Rows.Count + 1
                        xeTeam.SetAttribute("LocalID", iRow)
                    End If
                End If

                ' Both grids need at least iRow rows before the With blocks index row iRow - 1.
                FillRowsTo(iGridAnswers, iRow)
                FillRowsTo(iGridWinners, iRow)

                iPlayers = 1
                Try
                    ' GetAttribute returns an empty string when the attribute is missing, and
                    ' converting that to Integer throws, so iPlayers stays 1.
                    iPlayers = xeTeam.GetAttribute("PlayerCount")
                Catch ex As Exception

                End Try
                iPlayerCount = iPlayerCount + iPlayers

                With iGridAnswers.Rows(iRow - 1)
                    .Cells("TeamID").Value = iRow
                    .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                    .Cells("XML").Value = xeTeam
                    ' Only the exact text "True" hides a team's answer row. The winners row below
                    ' is always shown.
                    .Visible = (xeTeam.GetAttribute("Hidden") <> "True")
                End With

                With iGridWinners.Rows(iRow - 1)
                    .Cells("TeamID").Value = iRow
                    .Cells("TeamID").ReadOnly = False
                    .Cells("TeamName").Value = xeTeam.GetAttribute("Name")
                    .Cells("TeamName").ReadOnly = False
                    .Cells("XML").Value = xeTeam

                    ' Val of a missing Winner is 0. A rank from 1 to 8 is used as both the value
                    ' and the image index. Anything else reads as 9 with image 4, so unranked
                    ' teams sort after ranked ones. For example, Winner "2" gives rank 2 with
                    ' image 2, and "" gives 9 with image 4.
                    Dim iWinner As Integer = Val(xeTeam.GetAttribute("Winner"))
                    If iWinner > 0 AndAlso iWinner < 9 Then
                        .Cells("Rank").Value = iWinner
                        .Cells("Rank").ImageIndex = iWinner
                    Else
                        .Cells("Rank").Value = 9
                        .Cells("Rank").ImageIndex = 4
                    End If
                    .Visible = True
                End With
            End If
        Next

    End Sub
    ''' <summary>
    ''' For a given question, makes one bonus row per numbered, shown team, with its game and round
    ''' scores from Answer. It copies each game score into the winners grid. It also fills the row's
    ''' points, bonus and comment from the team's Answer element for that question, and locks that
    ''' answer into the answers grid. When Question is Nothing, the grid is left as it is.
    ''' </summary>
    Private Sub FillBonus(Question As Xml.XmlElement)
        Dim Rounds As Collection = Nothing

        Dim sID As String
        Dim xeTeam As Xml.XmlElement

        If Question IsNot Nothing Then
            ' The round's scores are looked up by the Name of the question's parent Round element.
            Rounds = Module1.Rounds(Question.ParentNode.Attributes("Name").InnerText)

            iGridBonus.Rows.Clear()

            For Each xeTeam In SelectedGame.XML.SelectNodes("Game/Venue/Team")
                sID = xeTeam.GetAttribute("ID")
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
                        ' The winners row exists because FillTeamData ran first. Hidden teams are
                        ' skipped here, so their Score cells stay empty.
                        iGridWinners.Cells(iRow - 1, "Game").Value = .Cells("Game").Value
                        If Question IsNot Nothing Then
                            .Cells("Round").Value = teamAnswer.GetRoundScore(Rounds, Question.GetAttribute("ID"))
                        End If
                        .Cells("Round").ReadOnly = False

                        ' Bonus, League and Comment are the cells a host can edit.
                        ' iGridBonus_AfterCommitEdit writes them back.
                        .Cells("Bonus").ReadOnly = iGBool.False

                        .Cells("League").ReadOnly = iGBool.False
                        If xeTeam.HasAttribute("LeaguePoints") Then
                            .Cells("League").Value = xeTeam.GetAttribute("LeaguePoints")
                        End If

                        .Cells("Comment").ReadOnly = iGBool.False



                        Dim aw As Xml.XmlElement
                        ' Each Answer child whose QuestionID matches is applied in turn, so if
                        ' several match, the last one wins. DoLockAnswer finds the answers row by
                        ' LocalID, and that row exists because FillTeamData fills hidden teams
                        ' too.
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
    ''' Rebuilds the stats rows for the numbered, shown teams, then sorts them. It also accepts
    ''' Nothing: Round and Game are then left empty, and the Answer is built with Nothing. Ranks
    ''' follow the same rule as the winners grid, but the image goes on the Game cell, and image 0
    ''' marks an unranked team.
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

                    ' Same reading as FillTeamData: "" or out-of-range values give rank 9.
                    Dim iWinner As Integer = Val(xeTeam.GetAttribute("Winner"))
                    If iWinner > 0 AndAlso iWinner < 9 Then
                        .Cells("Rank").Value = iWinner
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
            .ReadOnly = True
        End With

        ' Teams ranked 1 to 8 come first in rank order, and the unranked 9s follow by score and
        ' then by name. For example, ranks 1, 9 and 9 with scores 30 and 45 on the unranked two
        ' list the ranked team, then 45, then 30.
        With IGridStats.SortObject
            .Clear()
            .Add("Rank", iGSortOrder.Ascending)
            .Add("Game", iGSortOrder.Descending)
            .Add("TeamName", iGSortOrder.Ascending)
        End With

        IGridStats.Sort()

    End Sub
    ''' <summary>
    ''' Uses the same three keys as the stats sort. The Rank column sorts by value, so 1, 2 and 3
    ''' come before 9.
    ''' </summary>
    Private Sub SortWinnerGrid()
        With iGridWinners.SortObject
            .Clear()
            .Add("Rank", iGSortOrder.Ascending)
            .Add("Game", iGSortOrder.Descending)
            .Add("TeamName", iGSortOrder.Ascending)
        End With

        iGridWinners.Sort()
    End Sub
    ''' <summary>
    ''' Lays out the winners columns: a hidden team element, number, name, score, rank image and a
    ''' hidden Round, followed by four rank buttons. FillTeamData fills the rows.
    ''' </summary>
    Private Sub PrepareWinnerGrid()
        With iGridWinners
            .Rows.Clear()
            .Cols.Clear()
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            ' A touch screen gets 50-pixel rows, and a mouse gets 32.
            If _BrilaLinProperties.TouchScreen Then
                .DefaultRow.Height = 50
            Else
                .DefaultRow.Height = 32
            End If

            .Rows.Clear()
            .Cols.Clear()
            ' The whole grid is read-only. FillTeamData still marks the TeamID and TeamName cells
            ' writable, and iGridWinners_AfterCommitEdit takes those edits.
            .ReadOnly = True
            .GridLines.Mode = iGGridLinesMode.None

            ' The rank images are indexes into ImageList16: 1 to 3 for the ranks, and 4 for an
            ' unranked team.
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
                .CellStyle.Flags = iGCellFlags.DisplayImage
                .CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
                .CellStyle.BackColor = ReadOnlyColor
                .ColHdrStyle.SortInfoVisible = iGBool.True
                .SortType = iGSortType.ByValue
                ' A row that is never given a rank still sorts as 9, which is last.
                .DefaultCellValue = 9
            End With

            With .Cols.Add("Round", "Round", 1)
                .Visible = False
            End With

            Dim c As iGCol

            ' The button keys are parsed as numbers by iGridWinners_CellClick: 1 to 3 set that
            ' rank, and 0 clears it.
            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "1"
            c.Width = 80
            ' The buttons draw their keys as captions.
            c.DefaultCellValue = c.Key

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "2"
            c.Width = 80
            c.DefaultCellValue = c.Key

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "3"
            c.Width = 80
            c.DefaultCellValue = c.Key

            c = iGridWinners.Cols.Add()
            c.CellStyle.CustomDrawFlags = iGCustomDrawFlags.Foreground
            c.Tag = "button"
            c.Key = "0"
            c.Width = 80
            c.DefaultCellValue = c.Key


        End With


    End Sub

    ''' <summary>
    ''' Lays out the fixed answer columns. The A to D buttons are added later by DoSet4, and only
    ''' for multiple-choice questions.
    ''' </summary>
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
            .GridLines.Mode = iGGridLinesMode.None

            With .Cols.Add("XML", "XML")
                .Visible = False
            End With

            .Cols.Add("TeamID", "#", 50)
            .Cols.Add("TeamName", "Team", 150)
            ' Holds the recorded answer, either a letter or "+" or "-". Clicking it toggles
            ' between "+" and "-".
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
    ''' <summary>
    ''' Lays out the bonus columns. Only Bonus and League keep the default background, which marks
    ''' them as editable. Question and Comment are hidden but still filled.
    ''' </summary>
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
    ''' <summary>
    ''' Lays out the stats columns. Rank and TeamID are hidden, but Rank is still the first sort key
    ''' in FillStats. The Game column shows the rank image to the left of the score.
    ''' </summary>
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
                .DefaultCellValue = 9
                .SortType = iGSortType.ByValue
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


    ''' <summary>
    ''' Nearly every handler here ends by calling this, so the host can keep typing team entries.
    ''' </summary>
    Private Sub FocusEntry()
        txtRapidEntry.Focus()
    End Sub
#End Region


    ''' <summary>
    ''' Any key marks the game dirty. Tab and Enter submit the entry instead of moving focus.
    ''' PageDown, and Right when FastKeys is on, advance the game only while cmdNext is enabled, so
    ''' the two-second lockout after each step applies to keys as well.
    ''' </summary>
    Private Sub txtRapidEntry_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRapidEntry.KeyDown
        SelectedGame.Dirty = True
        If e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
            e.Handled = True
            DoProcessInput()
        End If

        If e.KeyCode = Keys.PageDown AndAlso cmdNext.Enabled Then
            e.Handled = True
            DoNextAction()
        End If

        If _BrilaLinProperties.FastKeys AndAlso e.KeyCode = Keys.Right AndAlso cmdNext.Enabled Then
            e.Handled = True
            DoNextAction()
        End If

        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            txtRapidEntry.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The game's steps are its Round and GameQuestion elements in document order, the same rows
    ''' as IGridGameOutline, so Playing is both the step and the outline row.
    ''' </summary>
    Private Sub DoNextAction()
        ' Either starts the game, returns from a shown slide, or steps to the next round or
        ' question. Then it redraws the step, the outline highlight and the grids.
        SelectedGame.Dirty = True
        If Actions Is Nothing Then
            ' The first call starts at Playing, so a played game resumes where it stopped, and the
            ' save stamps Started. It also returns from a slide shown before the start.
            Actions = SelectedGame.XML.SelectNodes("Game/Round | Game/Round/GameQuestion")
            iAction = Playing
            If Not bGamePreview Then SelectedGame.Save()
            pnlPreviewBig.Visible = False
            pnlSolution.Visible = solutionvisible
        ElseIf cmdNext.Text = "Return to Game" Then
            pnlPreviewBig.Visible = False
            pnlSolution.Visible = solutionvisible
        ElseIf iAction < Actions.Count - 1 Then
            iAction = iAction + 1
        Else
            ' Past the last step the Winners tab replaces the Answers tab, as at load.
            uTabsRight.Tabs("Winners").Visible = True
            uTabsRight.Tabs("Answers").Visible = False
            uTabsRight.SelectedTab = uTabsRight.Tabs("Winners")
            Exit Sub
        End If
        cmdNext.Text = "Next"

        lastAction = Actions(iAction)
        ' Playing follows the step, so the outline highlight and the resume point stay in line
        ' with it.
        Playing = iAction
        lblTextQuestion.Text = ""
        lblCurtainText.Text = ""
        rbTextSolution.Text = ""
        gAnswers.Clear(lblTextAnswers.BackColor)
        If lastAction.Name = "Round" Then
            lblQuestion.Text = "Round " & lastAction.GetAttribute("Name")
        Else
            lastQuestion = lastAction
            ' The question number counts only the GameQuestion siblings before it in the same
            ' Round. For example, the third question has 2 before it and reads "Question 3".
            lblQuestion.Text = "Round " & lastQuestion.ParentNode.Attributes("Name").InnerText & ", Question " & (lastQuestion.SelectNodes("preceding-sibling::GameQuestion").Count + 1)
            lblCurtainText.Text = lastQuestion.GetAttribute("Special")
            lblTextQuestion.Text = lastQuestion.SelectSingleNode("Question").InnerText
            ' Only the lettered options ("A) ...") are drawn; the solution waits behind Peek.
            Dim y As Integer = 0
            For Each xe As Xml.XmlElement In lastQuestion.SelectNodes(sOptions)
                ' Each option is drawn one font height below the previous one, starting at the
                ' top.
                gAnswers.DrawString(xe.InnerText.Trim, lblTextQuestion.Font, SystemBrushes.WindowText, 10, y)
                y = y + lblTextQuestion.Font.Height
            Next
            ' Only the answers marked Checked="true" go into the solution, one per line.
            For Each xe As Xml.XmlElement In lastQuestion.SelectNodes("Answer[@Checked='true']")
                rbTextSolution.AppendText(xe.InnerText.Trim & vbCrLf)
            Next
        End If
        lblTextAnswers.Invalidate()
        DoShowStep()
        DoSetHighlight()
        ' lastQuestion is set only on question steps. On a Round step, the grids therefore still
        ' show the previous question, or nothing before the first question.
        DoReloadAnswers(lastQuestion)

        ' Next comes back on the clock tick two seconds on, against double clicks.
        DoResetElapsed()
        cmdNext.Enabled = False
        lEnableNext = 2
    End Sub

    ''' <summary>
    ''' Multiple-choice options are Answer elements whose text starts with a letter and ")".
    ''' </summary>
    Private Const sOptions As String = "Answer[substring(normalize-space(.),2,1)=')']"

    ''' <summary>
    ''' Rebuilds the answers, winners, bonus and stats grids. FillTeamData fills the answers and
    ''' winners rows that DoSet4 and FillBonus then write into.
    ''' </summary>
    Private Sub DoReloadAnswers(question As Xml.XmlElement)
        ' Every Prepare call clears rows, so all four run before any fill. The winners sort comes
        ' last, after FillBonus has copied the game scores it sorts by.
        PrepareAnswerGrid()
        PrepareWinnerGrid()
        PrepareBonusGrid()
        PrepareStatsGrid()
        FillTeamData()
        If question IsNot Nothing AndAlso question.SelectSingleNode(sOptions) IsNot Nothing Then DoSet4()
        FillBonus(question)
        FillStats(question)
        SortWinnerGrid()
    End Sub

    ''' <summary>
    ''' Shows a recorded answer in the team's row; the chosen A to D button is drawn in bold.
    ''' </summary>
    Private Sub DoLockAnswer(teamNumber As Integer, answer As String)
        ' teamNumber is the team's LocalID, so its row is teamNumber - 1. Only the button whose
        ' letter equals the answer is bold, and every other button goes back to the default font.
        ' For "+" or "-", no button is bold.
        iGridAnswers.Cells(teamNumber - 1, "Answer").Value = answer
        For i As Integer = 0 To iGridAnswers.Cols.Count - 1
            If iGridAnswers.Cols(i).Tag = "button" Then
                With iGridAnswers.Cells(teamNumber - 1, i)
                    .Font = If(.Value = answer, New Font(iGridAnswers.Font, FontStyle.Bold), Nothing)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records a team's answer to lastQuestion; the scores in the bonus, winners and stats grids
    ''' follow.
    ''' </summary>
    Private Sub DoRecordAnswer(xeTeam As Xml.XmlElement, answer As String)
        ' The new answer and the RecalculateDoubles call both happen before the grids are rebuilt
        ' from the XML.
        Dim teamAnswer As New Answer(xeTeam, lastQuestion.GetAttribute("ID"))
        teamAnswer.Answer = answer
        teamAnswer.RecalculateDoubles()
        DoReloadAnswers(lastQuestion)
        SelectedGame.Dirty = True
    End Sub

    ''' <summary>
    ''' The team whose number starts the rapid entry, or Nothing.
    ''' </summary>
    Private Function RapidTeam() As Xml.XmlElement
        ' Takes the leading digits of the trimmed entry. For example, "12B" gives "12", and "03+"
        ' gives "03", which Val turns into 3 so it matches LocalID '3'. An entry with no leading
        ' digits gives Val 0, which looks for LocalID '0'.
        Dim sEntry As String = txtRapidEntry.Text.Trim
        Dim sTeam As String = Val(sEntry.Substring(0, sEntry.Length - sEntry.TrimStart("0123456789".ToCharArray).Length))
        Return SelectedGame.XML.SelectSingleNode("Game/Venue/Team[@LocalID='" & sTeam & "']")
    End Function

    ''' <summary>
    ''' The team number, then "+", "-" or a letter A to D, for example "2+" or "3b".
    ''' </summary>
    Private Sub DoProcessInput()
        ' Upper-cased so that "3b" counts as B. The part after the digits must be exactly one of +
        ' - A B C D. "12" alone leaves "" and "12AB" leaves "AB", and both are refused.
        Dim sEntry As String = txtRapidEntry.Text.Trim.ToUpper
        Dim sAnswer As String = sEntry.TrimStart("0123456789".ToCharArray)
        Dim xeTeam As Xml.XmlElement = RapidTeam()
        ' The box is cleared before any check, so a refused entry is shown in the message and must
        ' be typed again.
        txtRapidEntry.Text = ""
        If lastQuestion Is Nothing Then
            lblRapidOutput.Text = "No question yet"
        ElseIf xeTeam Is Nothing Then
            lblRapidOutput.Text = "No team " & sEntry
        ElseIf sAnswer.Length <> 1 OrElse Not "+-ABCD".Contains(sAnswer) Then
            lblRapidOutput.Text = "No answer " & sEntry
        Else
            DoRecordAnswer(xeTeam, sAnswer)
            lblRapidOutput.Text = xeTeam.GetAttribute("Name") & ": " & sAnswer
        End If
    End Sub

    ''' <summary>
    ''' Shows the matching team's name while typing. When nothing matches, the label keeps its last
    ''' text.
    ''' </summary>
    Private Sub txtRapidEntry_TextChanged(sender As Object, e As EventArgs) Handles txtRapidEntry.TextChanged
        Dim xeTeam As Xml.XmlElement = RapidTeam()
        If xeTeam IsNot Nothing Then lblRapidOutput.Text = xeTeam.GetAttribute("Name")
    End Sub

    ''' <summary>
    ''' The menu item goes through the same enabled check, so it is held off during the lockout too.
    ''' </summary>
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click, mnuNextAction.Click
        If cmdNext.Enabled Then DoNextAction()
        FocusEntry()
    End Sub

    ''' <summary>
    ''' A to D buttons record that letter; the Answer cell switches between "+" and "-".
    ''' </summary>
    Private Sub iGridAnswers_CellClick(sender As Object, e As iGCellClickEventArgs) Handles iGridAnswers.CellClick
        ' Rows without a team element are ignored. A button records its own letter. The Answer
        ' cell turns "+" into "-", and anything else, including an empty cell, into "+". Other
        ' columns do nothing.
        Dim xeTeam As Xml.XmlElement = iGridAnswers.Cells(e.RowIndex, "XML").Value
        If lastQuestion IsNot Nothing AndAlso xeTeam IsNot Nothing Then
            If iGridAnswers.Cols(e.ColIndex).Tag = "button" Then
                DoRecordAnswer(xeTeam, iGridAnswers.Cells(e.RowIndex, e.ColIndex).Value)
            ElseIf iGridAnswers.Cols(e.ColIndex).Key = "Answer" Then
                DoRecordAnswer(xeTeam, If(iGridAnswers.Cells(e.RowIndex, e.ColIndex).Value = "+", "-", "+"))
            End If
        End If
        FocusEntry()
    End Sub

    ''' <summary>
    ''' Both answer and winner buttons use the team grid's drawing handler.
    ''' </summary>
    Private Sub iGridAnswers_CustomDrawCellForeground(sender As Object, e As iGCustomDrawCellEventArgs) Handles iGridAnswers.CustomDrawCellForeground
        fTeams.iGridTeams_CustomDrawCellForeground(sender, e)
    End Sub

    ''' <summary>
    ''' Tolerates the empty outline that PrepareGameDisplay has.
    ''' </summary>
    Private Sub DoSetHighlight()
        If Playing < IGridGameOutline.Rows.Count Then
            IGridGameOutline.CurRow = IGridGameOutline.Rows(Playing)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every tick once no time remains, but only the tick that ends a countdown (0 left)
    ''' stops the hourglass, so one the host started keeps running.
    ''' </summary>
    Private Sub StopHourGlass()
        If lSecondsRemaining = 0 AndAlso bTimer Then chkShowTimer.Checked = False
    End Sub

    Private Sub chkShowTimer_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowTimer.CheckedChanged
        bTimer = chkShowTimer.Checked
        iSand = 10
        chkShowTimer.Text = sTime
    End Sub

    ''' <summary>
    ''' Clears the remaining seconds and the countdown flag, then redraws.
    ''' </summary>
    Private Sub mnuTimersClearRemaining_Click(sender As Object, e As EventArgs) Handles mnuTimersClearRemaining.Click
        lSecondsRemaining = 0
        bCountDown = False
        DoRefreshDisplay()
    End Sub

    Private Sub mnuTimersClearAll_Click(sender As Object, e As EventArgs) Handles mnuTimersClearAll.Click
        mnuTimersClearRemaining_Click(sender, e)
        ' Because lSecondsRemaining is now 0, this stops the hourglass if it is running.
        StopHourGlass()
    End Sub

    Private Sub cmdPeek_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdPeek.MouseDown
        pnlSolution.Visible = True
        ' Starting false means the first tick cannot hide the solution, even if the button is
        ' already up.
        bPeekUp = False
        tmrPeek.Enabled = True
    End Sub

    ''' <summary>
    ''' The solution stays up for at least one tick, and goes once the button is released.
    ''' </summary>
    Private Sub tmrPeek_Tick(sender As Object, e As EventArgs) Handles tmrPeek.Tick
        ' A release seen on one tick hides the solution on the next. For example, a press released
        ' before tick 1 sets bPeekUp on tick 1 and hides on tick 2.
        If bPeekUp Then
            pnlSolution.Visible = False
            tmrPeek.Enabled = False
        End If
        bPeekUp = (Control.MouseButtons = MouseButtons.None)
    End Sub

    Private Sub iGridDirect_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles iGridDirect.RequestEdit
        ' Only the Use check box can be edited in the direct list.
        If e.ColIndex <> iGridDirect.Cols("Use").Index Then e.DoDefault = False
    End Sub

    Private Sub mnuDirectCheckAll_Click(sender As Object, e As EventArgs) Handles mnuDirectCheckAll.Click, mnuDirectUnCheckAll.Click
        For Each r As iGRow In iGridDirect.Rows
            ' One handler serves both menus, and the sender decides the value. Hidden rows keep
            ' their setting.
            If r.Visible Then r.Cells("Use").Value = (sender Is mnuDirectCheckAll)
        Next
    End Sub

    Private Sub mnuViewRefreshAds_Click(sender As Object, e As EventArgs) Handles mnuViewRefreshAds.Click
        DoPopulateDirectList()
    End Sub

    Private Sub cmdSlideShow_Click(sender As Object, e As EventArgs) Handles cmdSlideShow.Click
        bSlideShowRunning = Not bSlideShowRunning
        If bSlideShowRunning Then
            cmdSlideShow.Text = "Stop Slide Show"
            ' Calling the tick directly shows the first slide at once, rather than after one
            ' interval.
            tmrSlideShow_Tick(sender, e)
        Else
            cmdSlideShow.Text = "Run Slide Show"
            tmrSlideShow.Enabled = False
        End If
        FocusEntry()
    End Sub

    ''' <summary>
    ''' Shows the next checked row after the current one, round and round, for its Secs.
    ''' </summary>
    Private Sub tmrSlideShow_Tick(sender As Object, e As EventArgs) Handles tmrSlideShow.Tick
        ' With no current row, the start is -1, so the scan begins at row 0. The Mod wraps the
        ' scan: with 5 rows and row 3 current, it checks 4, 0, 1, 2, 3, so a single checked row
        ' repeats. With no rows, the loop does not run.
        Dim iStart As Integer = -1
        If iGridDirect.CurRow IsNot Nothing Then iStart = iGridDirect.CurRow.Index
        For i As Integer = 1 To iGridDirect.Rows.Count
            Dim r As iGRow = iGridDirect.Rows((iStart + i) Mod iGridDirect.Rows.Count)
            If r.Visible AndAlso CBool(r.Cells("Use").Value) Then
                iGridDirect.CurRow = r
                DoDirectDisplay(r.Cells("Fullpath").Text, False, True)
                cmdNext.Text = "Return to Game"
                ' A Secs of zero, blank or not a number keeps the previous interval.
                If Val(r.Cells("Secs").Text) > 0 Then tmrSlideShow.Interval = Val(r.Cells("Secs").Text) * 1000
                tmrSlideShow.Enabled = True
                Exit Sub
            End If
        Next
        ' Nothing is checked, so the show stops.
        If bSlideShowRunning Then cmdSlideShow_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Refreshes what the selected tab shows, then gives the focus back to rapid entry.
    ''' </summary>
    Private Sub uTabsLeft_Click(sender As Object, e As EventArgs) Handles uTabsLeft.Click, uTabsLeft.SelectedTabChanged, IGridGameOutline.Click, IGridStats.Click
        ' Tabs are picked by index: tab 1 refills the stats, and tab 2 re-highlights the current
        ' step. The same handler also runs on clicks in the outline and stats grids.
        If uTabsLeft.SelectedTab Is uTabsLeft.Tabs(1) Then
            FillStats(lastQuestion)
        ElseIf uTabsLeft.SelectedTab Is uTabsLeft.Tabs(2) Then
            DoSetHighlight()
        End If
        FocusEntry()
    End Sub

    Private Sub uTabsRight_Click(sender As Object, e As EventArgs) Handles uTabsRight.Click, uTabsRight.SelectedTabChanged, iGridWinners.Click
        ' The Answers tab and tab 3 rebuild every grid. The Winners tab only re-sorts.
        If uTabsRight.SelectedTab Is uTabsRight.Tabs("Answers") OrElse uTabsRight.SelectedTab Is uTabsRight.Tabs(3) Then
            DoReloadAnswers(lastQuestion)
        ElseIf uTabsRight.SelectedTab Is uTabsRight.Tabs("Winners") Then
            SortWinnerGrid()
        End If
        FocusEntry()
    End Sub

    Private Sub cmdChangeTeams_Click(sender As Object, e As EventArgs) Handles cmdChangeTeams.Click, mnuToolsTeams.Click
        DoManageTeams(True)
        FocusEntry()
    End Sub

    ''' <summary>
    ''' Manage Scores: the corrections made there show in the grids once it closes.
    ''' </summary>
    Private Sub mnuToolScores_Click(sender As Object, e As EventArgs) Handles mnuToolScores.Click
        Using f As New frmGameNavigator
            f.ShowDialog(Me)
        End Using
        ' The dialog is modal, so this reload runs only after it closes.
        DoReloadAnswers(lastQuestion)
    End Sub

    ''' <summary>
    ''' Game Bonus goes to the team's answer to lastQuestion, League Bonus to its LeaguePoints. As
    ''' in frmGameNavigator, a bonus that is not an integer is refused, and the refill shows the
    ''' stored value again.
    ''' </summary>
    Private Sub iGridBonus_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles iGridBonus.AfterCommitEdit
        Dim xeTeam As Xml.XmlElement = iGridBonus.Cells(e.RowIndex, "XML").Value
        Dim sKey As String = iGridBonus.Cols(e.ColIndex).Key
        Dim sValue As String = CStr(iGridBonus.Cells(e.RowIndex, e.ColIndex).Value)
        Dim iBonus As Integer
        ' A comment is stored as text. Every other column must parse as an integer, so "5" is
        ' accepted and "2.5" or "" is refused. Bonus rows exist only after FillBonus has run with
        ' lastQuestion, so lastQuestion is set here.
        If sKey = "Comment" Then
            Call New Answer(xeTeam, lastQuestion.GetAttribute("ID")).RecordComment(sValue)
        ElseIf Not Integer.TryParse(sValue, iBonus) Then
            MsgBox("Bonus must be an integer")
        ElseIf sKey = "Bonus" Then
            Dim teamAnswer As New Answer(xeTeam, lastQuestion.GetAttribute("ID"))
            teamAnswer.Bonus = iBonus
            teamAnswer.RecalculateDoubles()
        ElseIf sKey = "League" Then
            xeTeam.SetAttribute("LeaguePoints", iBonus)
        End If
        ' This reload runs on a refusal too, which puts the stored value back in the cell.
        DoReloadAnswers(lastQuestion)
        SelectedGame.Dirty = True
    End Sub

    ''' <summary>
    ''' The buttons keyed 1, 2 and 3 rank the team; 0 clears its rank, which then reads 9 with
    ''' image 4, as FillTeamData shows an unranked team.
    ''' </summary>
    Private Sub iGridWinners_CellClick(sender As Object, e As iGCellClickEventArgs) Handles iGridWinners.CellClick
        ' Rows without a team and non-button columns are ignored. Clearing stores "" as Winner,
        ' which FillTeamData and FillStats read as rank 9.
        Dim xeTeam As Xml.XmlElement = iGridWinners.Cells(e.RowIndex, "XML").Value
        If xeTeam Is Nothing OrElse iGridWinners.Cols(e.ColIndex).Tag <> "button" Then Exit Sub
        Dim iRank As Integer = iGridWinners.Cols(e.ColIndex).Key
        xeTeam.SetAttribute("Winner", If(iRank = 0, "", iRank.ToString))
        If iRank = 0 Then iRank = 9
        iGridWinners.Cells(e.RowIndex, "Rank").Value = iRank
        iGridWinners.Cells(e.RowIndex, "Rank").ImageIndex = If(iRank = 9, 4, iRank)
        SortWinnerGrid()
        ' The stats are refilled so their rank order matches the new rank.
        FillStats(lastQuestion)
        SelectedGame.Dirty = True
    End Sub

    Private Sub iGridWinners_CustomDrawCellForeground(sender As Object, e As iGCustomDrawCellEventArgs) Handles iGridWinners.CustomDrawCellForeground
        fTeams.iGridTeams_CustomDrawCellForeground(sender, e)
    End Sub

    ''' <summary>
    ''' An edited team number or name goes back to the team; the other grids follow on the next
    ''' clock tick.
    ''' </summary>
    Private Sub iGridWinners_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles iGridWinners.AfterCommitEdit
        Dim xeTeam As Xml.XmlElement = iGridWinners.Cells(e.RowIndex, "XML").Value
        If iGridWinners.Cols(e.ColIndex).Key = "TeamID" Then
            ' Val turns a number that is not numeric, such as "abc", into LocalID 0.
            xeTeam.SetAttribute("LocalID", Val(iGridWinners.Cells(e.RowIndex, e.ColIndex).Value))
        ElseIf iGridWinners.Cols(e.ColIndex).Key = "TeamName" Then
            xeTeam.SetAttribute("Name", iGridWinners.Cells(e.RowIndex, e.ColIndex).Value)
        End If
        SelectedGame.Dirty = True
        ' bDirtyTeam is what lets the other grids catch up on the next clock tick.
        bDirtyTeam = True
    End Sub

    Private Sub btmLeaderBoard_Click(sender As Object, e As EventArgs) Handles btmLeaderBoard.Click
        ' The stats are refilled first, so the ranks and scores are current. maxRank 9 includes
        ' unranked teams.
        FillStats(lastQuestion)
        DoShowStanding(IGridStats, "Leader Board", 9)
    End Sub

    Private Sub btShowWinners_Click(sender As Object, e As EventArgs) Handles btShowWinners.Click
        SortWinnerGrid()
        ' maxRank 3 draws only the teams ranked 1 to 3. The standings use 9, which draws every
        ' shown team.
        DoShowStanding(iGridWinners, "Winners", 3)
    End Sub

    Private Sub btShowStandings_Click(sender As Object, e As EventArgs) Handles btShowStandings.Click
        SortWinnerGrid()
        DoShowStanding(iGridWinners, "Final Standings", 9)
    End Sub

    ''' <summary>
    ''' Draws the shown teams ranked up to maxRank (unranked teams hold 9), in the grid's sorted
    ''' order, into a picture in GameArt, and puts that on the game screen.
    ''' </summary>
    Private Sub DoShowStanding(grid As iGrid, title As String, maxRank As Integer)
        ' The title without spaces names the file, so "Final Standings" writes
        ' GameArt/FinalStandings.png and replaces the previous one. Each call redraws the picture
        ' from the grid.
        Dim sPath As String = _BrilaLinProperties.RootPath & "GameArt/" & title.Replace(" ", "") & ".png"
        Dim fnt As New Font(Me.Font.FontFamily, 28)
        Using bmp As New Bitmap(1280, 720), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Black)
            g.DrawString(title, fnt, Brushes.Gold, 40, 20)
            ' Rows start two font heights below the title. Each row is one font height lower, with
            ' the name at x 40 and the score at x 1080.
            Dim y As Integer = 40 + fnt.Height * 2
            For Each r As iGRow In grid.Rows
                ' Unranked rows hold 9 from the column default or the fills, so a maxRank of 3
                ' leaves them out.
                If r.Visible AndAlso r.Cells("Rank").Value <= maxRank Then
                    g.DrawString(r.Cells("TeamName").Text, fnt, Brushes.White, 40, y)
                    g.DrawString(r.Cells("Game").Text, fnt, Brushes.White, 1080, y)
                    y += fnt.Height
                End If
            Next
            bmp.Save(sPath, Imaging.ImageFormat.Png)
        End Using
        DoDirectDisplay(sPath, False, True)
        ' Setting "Return to Game" makes the next Next go back to the current step without
        ' advancing.
        cmdNext.Text = "Return to Game"
        FocusEntry()
    End Sub

End Class
