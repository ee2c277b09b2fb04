''' <summary>
''' Shows a quiz game held in SelectedGame.XML as a two-level tree of rounds and their questions.
''' For the chosen question, it also lists the question's child elements and every team's recorded
''' answer and scores. On load the three grids are built and the tree is filled, then the row the
''' fill returns is selected so FillScore and FillQuestion can read the question element stored in
''' that row's hidden XML cell; clicking a question row repeats those two calls. FillScore remembers
''' the question in ScoreQuestion, and edits committed in the score grid write through Answer
''' objects to that question and then rebuild the score rows. Every committed edit marks the game
''' dirty, and the Save menu item writes the game unless bGamePreview is set.
''' </summary>
Public Class frmGameNavigator

    Private Sub frmGameNavigator_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim CurRow As Integer

        ' The three Prepare calls must run before any fill, because the fills address cells by
        ' column keys that only these calls create.
        PrepareGameDisplay()
        PrepareScoreGrid()
        PrepareQuestionGrid()
        CurRow = FillGameDisplay()
        ' A result of -1 means the game has no questions, so nothing is selected and the score and
        ' question grids stay empty.
        If CurRow >= 0 Then
            IGridGame.CurRow = IGridGame.Rows(CurRow)
            FillScore(IGridGame.CurRow.Cells("XML").Value)
            FillQuestion(IGridGame.CurRow.Cells("XML").Value)
        End If

    End Sub

#Region "Game Prepare and Fill"

    ''' <summary>
    ''' Builds the tree grid's columns: a visible Name column sized to leave 70 pixels beside the
    ''' 60-wide Points column, plus hidden XML and Count columns that carry data for the fills and
    ''' the click handler.
    ''' </summary>
    Private Sub PrepareGameDisplay()
        'Game Display
        With Me.IGridGame
            ' Initialize the grid with a certain number of rows and columns for optimal 
            ' performance. You can initially add some rows/columns - the grid can still
            ' grow dynamically.
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            ' Set initial default row height.
            .DefaultRow.Height = .GetPreferredRowHeight(True, True)

            ' Clear any initial data.
            .Rows.Clear()
            ' Clear any initial columns. This does not affect any properties 
            ' set on columns in the Cols collection, like columns added at design time.
            .Cols.Clear()

            ' It looks better without row header.
            .Header.Visible = False

            '------------------------- IGCOL #1 ----------------------------------- 
            ' Create a new iGCol object that specifies column properties. 
            Dim igcol1 As EvteRio.Windows.iGridLib.iGCol = .Cols.Add()

            igcol1.Key = "Name"
            ' The width is read from the grid once, at this moment, so a later resize of the grid
            ' does not change it.
            igcol1.Width = Me.IGridGame.Width - 70

            igcol1 = Nothing

            '------------------------- IGCOL #2 ----------------------------------- 

            Dim igcol4 As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Points", "Points", 60)
            igcol4.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            igcol4 = Nothing

            '------------------------- IGCOL #3 ----------------------------------- 
            ' Create a new iGCol object that specifies column properties. 
            Dim igcol2 As EvteRio.Windows.iGridLib.iGCol = .Cols.Add()

            igcol2.Key = "XML"
            ' Holds the GameQuestion element itself, which FillScore and FillQuestion later
            ' receive from the cell value; round rows leave it empty.
            igcol2.Visible = False

            igcol2 = Nothing
            '------------------------- IGCOL #4 ----------------------------------- 
            ' Create a new iGCol object that specifies column properties. 
            Dim igcol3 As EvteRio.Windows.iGridLib.iGCol = .Cols.Add()

            ' Stays hidden; FillGameDisplay stores a running number per level here.
            igcol3.Key = "Count"
            igcol3.Visible = False


            igcol3 = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Adds one level-0 row per Round child of the document element, each followed by level-1 rows
    ''' for its GameQuestion children. It returns the row to select: the last question with any team
    ''' Answer, else the first question, else -1. Example: with round rows at 0 and 5, questions at
    ''' 1-4 and 6-7, and answers recorded for rows 2 and 3, it returns 3; with no answers it returns
    ''' 1.
    ''' </summary>
    Private Function FillGameDisplay() As Integer
        Dim FirstRow As Integer = -1
        Dim Game As System.Xml.XmlElement
        Game = SelectedGame.XML.DocumentElement
        Dim iRow As Integer = 0
        For Each Round As System.Xml.XmlElement In Game.SelectNodes("Round")
            With Me.IGridGame.Rows.Add()
                iRow += 1

                .Cells("Name").Value = "Round " & Round.GetAttribute("Name")
                .Cells("Name").ReadOnly = False
                ' iRow counts rounds only, so the second round gets 2 whatever its grid index is.
                .Cells("Count").Value = iRow
                .Cells("Count").ReadOnly = False
                ' Level 0 with a visible tree button makes the round a collapsible parent of the
                ' level-1 question rows added after it.
                .TreeButton = EvteRio.Windows.iGridLib.iGTreeButtonState.Visible
                .Level = 0
            End With
            ' Question numbering restarts at 1 for each round.
            Dim iGameRow = 0
            For Each Question As System.Xml.XmlElement In Round.SelectNodes("GameQuestion")
                With Me.IGridGame.Rows.Add()
                    iGameRow += 1

                    .Cells("Count").Value = iGameRow
                    ' Every GameQuestion needs a Question child here, since its InnerText is read
                    ' from the selected node directly.
                    .Cells("Name").Value = Question.SelectSingleNode("Question").InnerText
                    .Cells("XML").Value = Question

                    ' Points are shown only when Special is exactly "Standard"; any other value,
                    ' including an absent attribute, puts the Special text in the Points column
                    ' instead.
                    If Question.GetAttribute("Special").Equals("Standard") = True Then
                        .Cells("Points").Value = Question.GetAttribute("Points")
                    Else
                        .Cells("Points").Value = Question.GetAttribute("Special")
                    End If

                    .Level = 1
                    .CellStyle.ReadOnly = False

                    ' The first question row becomes the fallback selection when no question has
                    ' been answered yet.
                    If FirstRow = -1 Then
                        FirstRow = .Index
                    End If
                    ' The absolute XPath searches every team in the venue, so one answer from any
                    ' team marks the question. Because rows are added in rising index order, each
                    ' answered row replaces FirstRow, leaving the last answered one.
                    If Game.SelectSingleNode("/Game/Venue/Team/Answer[@QuestionID='" & Question.GetAttribute("ID") & "']") IsNot Nothing Then
                        ' The tint is applied only at fill time, and the tree is filled only from
                        ' Load, so answers entered later in this form do not recolor the row.
                        .CellStyle.BackColor = ReadOnlyColor
                        If .Index > FirstRow Then
                            FirstRow = .Index
                        End If
                    End If
                End With
            Next
        Next
        Return FirstRow
    End Function


#End Region

#Region "Events"


    Private Sub IGridGame_Click(sender As System.Object, e As System.EventArgs) Handles IGridGame.Click
        ' Only question rows carry an element in the XML cell; round rows are level 0 and are
        ' ignored, so the detail grids keep showing the last question.
        If IGridGame.CurRow IsNot Nothing AndAlso IGridGame.CurRow.Level = 1 Then
            FillScore(IGridGame.CurRow.Cells("XML").Value)
            FillQuestion(IGridGame.CurRow.Cells("XML").Value)
        End If

    End Sub


#End Region

#Region "Score Grid"

    ''' <summary>
    ''' Builds the read-only detail grid that FillQuestion fills with one row per child element of
    ''' the question: the element's name, its text, and its Size, Checked and Image attributes.
    ''' </summary>
    Private Sub PrepareQuestionGrid()
        ' Get a reference to avoid specifying it over and over again. 
        With Me.IGridQuestion

            .Rows.Clear()
            .Cols.Clear()

            ' Initialize the grid with a certain number of rows and columns for optimal 
            ' performance. You can initially add some rows/columns - the grid can still
            ' grow dynamically.
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            ' Set initial default row height.
            .DefaultRow.Height = 32

            ' Clear any initial data.
            .Rows.Clear()
            ' Clear any initial columns. This does not affect any properties 
            ' set on columns in the Cols collection, like columns added at design time.
            .Cols.Clear()

            ' Making the whole grid read-only means even the Checked boxes only display the stored
            ' attribute.
            .ReadOnly = True

            '------------------------- IGCOL #0 -----------------------------------

            Dim Element As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Element", "Element", 70)
            Element.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Element.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Element.CellStyle.BackColor = ReadOnlyColor
            Element = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Text As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Text", "Text", 270)
            Text.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Text.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Text.CellStyle.BackColor = ReadOnlyColor
            Text = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Checked As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Checked", "Checked", 30)
            Checked.CellStyle.ImageAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            ' Check cells take a Boolean, which FillQuestion supplies by comparing the Checked
            ' attribute to "true".
            Checked.CellStyle.Type = EvteRio.Windows.iGridLib.iGCellType.Check
            Checked.CellStyle.BackColor = ReadOnlyColor
            Checked = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Size As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Size", "Size", 50)
            Size.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Size.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Size.CellStyle.BackColor = ReadOnlyColor
            Size = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Image As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Image", "Image", 100)
            Image.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Image.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Image.CellStyle.BackColor = ReadOnlyColor
            Image = Nothing

        End With
    End Sub

    ''' <summary>
    ''' Builds the per-team score grid. Only the Answer, Bonus and Comment columns are left without
    ''' ReadOnlyColor, matching the three columns whose commits IGridScores_AfterCommitEdit handles;
    ''' FillScore makes Game, Round and Question read-only per cell.
    ''' </summary>
    Private Sub PrepareScoreGrid()
        Dim DropDown As New EvteRio.Windows.iGridLib.iGDropDownList()
        ' The list offers a blank entry plus +, -, and A to D; the picked text becomes the cell
        ' value that the commit handler assigns to Answer.Answer.
        DropDown.Items.Add("", "")
        DropDown.Items.Add("+", "+")
        DropDown.Items.Add("-", "-")
        DropDown.Items.Add("A", "A")
        DropDown.Items.Add("B", "B")
        DropDown.Items.Add("C", "C")
        DropDown.Items.Add("D", "D")

        ' Get a reference to avoid specifying it over and over again. 
        With Me.IGridScores


            .Rows.Clear()
            .Cols.Clear()

            ' Initialize the grid with a certain number of rows and columns for optimal 
            ' performance. You can initially add some rows/columns - the grid can still
            ' grow dynamically.
            .Cols.AddRange(2)
            .Rows.AddRange(2)

            ' Set initial default row height.
            .DefaultRow.Height = .GetPreferredRowHeight(True, True)

            ' Clear any initial data.
            .Rows.Clear()
            ' Clear any initial columns. This does not affect any properties 
            ' set on columns in the Cols collection, like columns added at design time.
            .Cols.Clear()

            '------------------------- IGCOL #0 -----------------------------------

            Dim XML As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("XML", "XML")
            ' The hidden XML column carries the team element, which the commit handler passes to
            ' the Answer constructor.
            XML.Visible = False
            XML = Nothing


            Dim TeamID As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("TeamID", "#", 30)
            TeamID.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            TeamID.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            TeamID.CellStyle.BackColor = ReadOnlyColor
            TeamID = Nothing

            Dim TeamName As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("TeamName", "Team", 100)
            TeamName.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            TeamName.CellStyle.BackColor = ReadOnlyColor
            TeamName = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Answer As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Answer", "", 40)
            Answer.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Answer.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            ' Attaching the list gives the Answer column the dropdown built above as its editor.
            Answer.CellStyle.DropDownControl = DropDown
            Answer = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Game As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Game", "Game", 60)
            Game.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Game.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Game.CellStyle.BackColor = ReadOnlyColor
            Game = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Round As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Round", "Round", 60)
            Round.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Round.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Round.CellStyle.BackColor = ReadOnlyColor
            Round = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Question As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Question", "Question", 60)
            Question.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Question.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Question.CellStyle.BackColor = ReadOnlyColor
            Question = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Bonus As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Bonus", "Bonus", 50)
            Bonus.ColHdrStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Bonus.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleCenter
            Bonus = Nothing

            '------------------------- IGCOL #0 -----------------------------------

            Dim Comment As EvteRio.Windows.iGridLib.iGCol = .Cols.Add("Comment", "Comment", 200)
            Comment.CellStyle.TextAlign = EvteRio.Windows.iGridLib.iGContentAlignment.MiddleLeft
            Comment = Nothing

        End With
    End Sub

    ''' <summary>
    ''' Replaces the question grid's rows with one row per child element of the question. Text,
    ''' whitespace or comment nodes between elements are skipped by the NodeType test.
    ''' </summary>
    Private Sub FillQuestion(ByVal Question As System.Xml.XmlElement)
        Me.IGridQuestion.Rows.Clear()
        For Each Element As System.Xml.XmlNode In Question.ChildNodes
            If Element.NodeType = Xml.XmlNodeType.Element Then
                Dim ele As System.Xml.XmlElement = Element
                With Me.IGridQuestion.Rows.Add()
                    .Cells("Element").Value = Element.Name
                    .Cells("Text").Value = Element.InnerText
                    .Cells("Size").Value = ele.GetAttribute("Size")
                    ' The comparison is exact and case-sensitive, so "True" or "1" shows as
                    ' unchecked.
                    .Cells("Checked").Value = ele.GetAttribute("Checked").Equals("true")
                    .Cells("Image").Value = ele.GetAttribute("Image")
                End With
            End If
        Next Element
    End Sub

    ' The question whose scores IGridScores shows; a round row picked in IGridGame leaves it.
    Private ScoreQuestion As System.Xml.XmlElement

    ''' <summary>
    ''' Rebuilds the score grid for one question. Each Team with a LocalID gets the row at index
    ''' LocalID - 1, holding its name and its game and round totals from Answer. When the team has
    ''' an Answer element for this question, the row also gets that answer's grade, points, bonus
    ''' and comment. Teams without a LocalID are left out. Example: a team with LocalID 3 lands on
    ''' row 2, so rows follow LocalID order, not document order.
    ''' </summary>
    Private Sub FillScore(ByVal Question As System.Xml.XmlElement)
        ScoreQuestion = Question
        ' The round is looked up in Rounds by the Name attribute of the question's parent, so the
        ' question must sit directly inside a Round that has a Name.
        Dim Round As Collection = Rounds(Question.ParentNode.Attributes("Name").InnerText)
        Dim TeamID As String
        Me.IGridScores.Rows.Clear()
        For Each xTeam As System.Xml.XmlElement In SelectedGame.XML.SelectNodes("Game/Venue/Team")
            TeamID = xTeam.GetAttribute("ID")
            If xTeam.HasAttribute("LocalID") Then
                Dim Answer As New Answer(xTeam, Question.GetAttribute("ID"))
                ' The string attribute is converted implicitly to Integer, so LocalID must be
                ' numeric.
                Dim iTeamID As Integer = xTeam.GetAttribute("LocalID")
                ' The row at LocalID - 1 is indexed right after this call, so it must leave
                ' IGridScores with at least LocalID rows.
                FillRowsTo(IGridScores, iTeamID)

                With Me.IGridScores.Rows.Item(iTeamID - 1)
                    .Cells("TeamID").Value = iTeamID
                    .Cells("TeamID").ReadOnly = False
                    .Cells("TeamName").Value = xTeam.GetAttribute("Name")
                    .Cells("TeamName").ReadOnly = False
                    .Cells("XML").Value = xTeam

                    ' Answer computes the Game and Round totals for this question's ID; they
                    ' change on screen only when FillScore runs again after an edit.
                    .Cells("Game").Value = Answer.GetGameScore(Question.GetAttribute("ID"))
                    .Cells("Game").ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
                    .Cells("Round").Value = Answer.GetRoundScore(Round, Question.GetAttribute("ID"))
                    .Cells("Round").ReadOnly = EvteRio.Windows.iGridLib.iGBool.True

                    .Cells("Bonus").ReadOnly = EvteRio.Windows.iGridLib.iGBool.False
                    .Cells("Comment").ReadOnly = EvteRio.Windows.iGridLib.iGBool.False

                    ' All of the team's Answer elements are scanned, and if more than one matches
                    ' the question ID, the last one's values remain. A team with no match gets
                    ' nothing written into the Answer, Question, Bonus and Comment cells.
                    For Each Ans As System.Xml.XmlElement In xTeam.SelectNodes("Answer")
                        If Ans.GetAttribute("QuestionID") = Question.GetAttribute("ID") Then

                            .Cells("Answer").Value = Ans.GetAttribute("Answer")
                            .Cells("Question").Value = Ans.GetAttribute("Points")
                            .Cells("Question").ReadOnly = EvteRio.Windows.iGridLib.iGBool.True
                            .Cells("Bonus").Value = Ans.GetAttribute("Bonus")
                            .Cells("Comment").Value = Ans.InnerText

                        End If
                    Next
                    .Visible = True
                End With
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes one committed cell edit back into the team's XML through a new Answer built from the
    ''' row's hidden team element and ScoreQuestion's ID. Bonus and Answer edits recalculate doubles
    ''' and rebuild the grid through FillScore, so the Game and Round totals reflect the change; a
    ''' Comment edit is stored without a rebuild.
    ''' </summary>
    Private Sub IGridScores_AfterCommitEdit(sender As Object, e As EvteRio.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles IGridScores.AfterCommitEdit

        Dim Answer As Answer

        ' The edit is recorded against the question the grid shows, whichever row is selected in
        ' IGridGame.
        Dim Question As System.Xml.XmlElement = ScoreQuestion

        Answer = New Answer(IGridScores.Cells(e.RowIndex, "XML").Value, Question.GetAttribute("ID"))

        If Me.IGridScores.Cols(e.ColIndex).Key = "Bonus" Then
            Try
                Dim Bonus As Integer
                ' An empty cell or text such as "2.5" throws here and is caught; only the message
                ' is shown, the Answer is left unchanged, and the grid keeps the typed text.
                Bonus = Integer.Parse(CStr(Me.IGridScores.Cells(e.RowIndex, e.ColIndex).Value))
                Answer.Bonus = Bonus
                Answer.RecalculateDoubles()
                FillScore(Question)
            Catch ex As Exception
                MsgBox("Bonus must be an integer")
            End Try
        ElseIf Me.IGridScores.Cols(e.ColIndex).Key = "Comment" Then
            Answer.RecordComment(Me.IGridScores.Cells(e.RowIndex, e.ColIndex).Value)
        ElseIf Me.IGridScores.Cols(e.ColIndex).Key = "Answer" Then
            Answer.Answer = Me.IGridScores.Cells(e.RowIndex, e.ColIndex).Value
            Answer.RecalculateDoubles()
            FillScore(Question)

        End If
        ' Dirty is set after every commit, including a Bonus that failed to parse and edits to
        ' columns not handled above.
        SelectedGame.Dirty = True

    End Sub


#End Region

#Region "MenuStrip"


    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click

        ' In preview mode the Save item does nothing.
        If bGamePreview = False Then
            ' Dirty is set before Save(False), so the game is flagged as changed during the save
            ' even when no edit has set it.
            SelectedGame.Dirty = True
            SelectedGame.Save(False)
        End If

    End Sub

#End Region

End Class
