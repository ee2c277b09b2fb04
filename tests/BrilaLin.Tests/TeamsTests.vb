Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports BrilaLin
Imports EvteRio.Windows.iGridLib

''' <summary>
''' Teams, bonus points, winners and score corrections, through the forms as frmMain builds them,
''' on a game with two playing teams (Owls, 1 with q1 right; Brown Bears, 2) and one that is not
''' playing.
''' </summary>
Public Class TeamsTests
    Inherits WorkFolderTests

    ''' <summary>
    ''' main is built in the constructor and also assigned to fMain, so code that reaches fMain
    ''' finds this same window.
    ''' </summary>
    Private ReadOnly main As frmMain

    Public Sub New()
        Directory.CreateDirectory("C:/BrilaLin/Games")
        ' Owls have LocalID 1 and q1 answered "+" for 2 points with no bonus, Brown Bears have
        ' LocalID 2, and Old Team has no LocalID; darn and heck are bad words and heckler is a
        ' good word.
        File.WriteAllText("C:/BrilaLin/Games/g.xml", "<Game Scheduled=""" & Date.Today.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & """ Name=""Quiz"" Type=""League"">" &
            "<Venue Name=""Pub"" City=""Town"">" &
            "<Team ID=""T1"" Name=""Owls"" LocalID=""1"" PlayerCount=""4""><Answer TeamID=""1"" QuestionID=""q1"" Answer=""+"" Points=""2"" Bonus=""0""/></Team>" &
            "<Team ID=""D3"" Name=""Brown Bears"" LocalID=""2"" PlayerCount=""3""/>" &
            "<Team ID=""T9"" Name=""Old Team"" PlayerCount=""2""/></Venue>" &
            "<Round Name=""1""><GameQuestion ID=""q1"" Special=""Standard"" Points=""2""><Question>A?</Question><Answer Checked=""true"">A) Yes</Answer><Answer>B) No</Answer></GameQuestion></Round>" &
            "<BadWords>darn;heck</BadWords><GoodWords>heckler</GoodWords></Game>")
        ' SelectedGame is set before frmMain is constructed, since the window is built for that
        ' game.
        SelectedGame = New Game("C:/BrilaLin/Games/g.xml")
        main = New frmMain()
        fMain = main
    End Sub

    Public Overrides Sub Dispose()
        ' fTeams is disposed before main, which is the window it was reached through.
        main.fTeams.Dispose()
        main.Dispose()
        MyBase.Dispose()
    End Sub

    Private Function Team(name As String) As XmlElement
        Return SelectedGame.XML.SelectSingleNode("Game/Venue/Team[@Name='" & name & "']")
    End Function

    ''' <summary>
    ''' Reaches what a form keeps to itself: a control, a field, a method, or a grid's event raiser.
    ''' </summary>
    Friend Shared Function Inside(o As Object, name As String, ParamArray args() As Object) As Object
        ' Setting GetField, GetProperty and InvokeMethod together lets a single name reach a
        ' field, a property or a method, public or not, with args passed on when the name is a
        ' method.
        Return o.GetType().InvokeMember(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.GetField Or BindingFlags.GetProperty Or BindingFlags.InvokeMethod, Nothing, o, args)
    End Function

    ''' <summary>
    ''' Hands the next modal dialog to answer, from a timer ticking inside the dialog's own loop, and
    ''' counts it in dialogsAnswered.
    ''' </summary>
    Private Sub OnNextDialog(answer As Action(Of Form))
        ' The form count is taken now, so that a tick can tell when a new form has opened.
        Dim before As Integer = Application.OpenForms.Count
        ' A Windows Forms timer ticks on the UI thread's message loop, so it still fires while a
        ' dialog's ShowDialog loop is running.
        Dim t As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler t.Tick, Sub()
                               ' Each tick returns without doing anything until a form beyond the
                               ' ones counted earlier has opened.
                               If Application.OpenForms.Count <= before Then Return
                               ' The timer is disposed before the answer runs, so each call
                               ' answers exactly one dialog, and an answer can arm another call
                               ' for a dialog that it opens itself.
                               t.Dispose()
                               dialogsAnswered += 1
                               ' The most recently opened form is taken to be the dialog.
                               answer(Application.OpenForms(Application.OpenForms.Count - 1))
                           End Sub
    End Sub
    Private dialogsAnswered As Integer = 0

    ''' <summary>
    ''' The grids as the game shows them after question q1.
    ''' </summary>
    Private Sub PlayQ1()
        Dim q1 As XmlElement = SelectedGame.XML.SelectSingleNode("//GameQuestion[@ID='q1']")
        ' lastQuestion is private, so it is set to q1 by reflection before the grids are reloaded
        ' for that question.
        GetType(frmMain).GetField("lastQuestion", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(main, q1)
        Inside(main, "DoReloadAnswers", q1)
    End Sub

    <Fact>
    Public Sub NewTeamGetsTheNextNumberAndADisplayID()
        Dim teams As frmTeams = main.fTeams
        teams.Show()
        ' Closed and shown again, as Manage Teams does each time.
        Inside(Inside(teams, "cmdClose"), "OnClick", EventArgs.Empty)
        teams.Show()
        OnNextDialog(Sub(f)
                         Inside(f, "txtTeamName").Text = "Cats"
                         Inside(f, "txtPlayers").Text = "5"
                         Inside(f, "cmdOk").PerformClick()
                     End Sub)
        ' DoAddNewTeam opens the team dialog, which the timer armed above fills in as Cats with 5
        ' players.
        teams.DoAddNewTeam()

        Assert.Equal(1, dialogsAnswered)
        ' With LocalIDs 1 and 2 already in use, Cats is expected to get 3, and to get D4 as its
        ' ID, one past D3.
        Assert.Equal("3", Team("Cats").GetAttribute("LocalID"))
        Assert.Equal("D4", Team("Cats").GetAttribute("ID"))
        Assert.Contains(CType(Inside(teams, "iGridTeams"), iGrid).Rows.Cast(Of iGRow), Function(r) "Cats".Equals(r.Cells("Name").Value))
        Assert.True(CBool(main.bDirtyTeam))
    End Sub

    <Fact>
    Public Sub MovingATeamDownSwapsNumbersAndLocalIDs()
        Dim teams As frmTeams = main.fTeams
        teams.Show()
        Dim grid As iGrid = Inside(teams, "iGridTeams")
        ' The first row holds Owls, LocalID 1, before the move.
        grid.CurRow = grid.Rows(0)
        ' The designer hides the move buttons, so their click is raised directly.
        Inside(Inside(teams, "cmdMoveTeamDown"), "OnClick", EventArgs.Empty)

        Assert.Equal("2", Team("Owls").GetAttribute("LocalID"))
        Assert.Equal("1", Team("Brown Bears").GetAttribute("LocalID"))
        Assert.Equal("Brown Bears", grid.Rows(0).Cells("Name").Value)
        ' After the swap, the Number column follows the new LocalIDs, so row 1 shows 2.
        Assert.Equal(2, grid.Rows(1).Cells("Number").Value)
    End Sub

    <Fact>
    Public Sub ARankThenABonusKeepEachWinnersRowWithItsOwnTeamsScore()
        PlayQ1()
        Dim winners As iGrid = Inside(main, "iGridWinners")
        Assert.Equal("Owls", winners.Rows(0).Cells("TeamName").Value)
        ' Clicking column "1" in row 1, where Brown Bears are, ranks them first; the rows reorder
        ' and their Winner attribute becomes "1".
        Inside(winners, "OnCellClick", New iGCellClickEventArgs(1, winners.Cols("1").Index))

        Assert.Equal("Brown Bears", winners.Rows(0).Cells("TeamName").Value)
        Assert.Equal("1", Team("Brown Bears").GetAttribute("Winner"))

        Dim bonus As iGrid = Inside(main, "iGridBonus")
        ' A bonus of 3 is typed into row 0 and then committed through OnAfterCommitEdit, so Owls'
        ' q1 score becomes 2 + 3 = 5.
        bonus.Cells(0, "Bonus").Value = "3"
        Inside(bonus, "OnAfterCommitEdit", New iGAfterCommitEditEventArgs(0, bonus.Cols("Bonus").Index))

        Assert.Equal(5, New Answer(Team("Owls"), "q1").GetGameScore("q1"))
        ' Brown Bears keep the top row after the bonus, because the chosen rank holds even though
        ' Owls now have more points.
        Assert.Equal("Brown Bears", winners.Rows(0).Cells("TeamName").Value)
        For i As Integer = 0 To 1
            ' Each row's Game value must equal the score of the team stored in that same row's XML
            ' cell, so a team's score never lands on another team's row.
            Assert.Equal(New Answer(winners.Cells(i, "XML").Value, "q1").GetGameScore("q1"), CInt(winners.Cells(i, "Game").Value))
        Next
    End Sub

    <Fact>
    Public Sub ATeamWhoseLocalIDHoldsTheLastRowGetsARowOfItsOwn()
        ' Brown Bears are given Owls' LocalID of 1; after the reload they must get the second row
        ' and LocalID 2.
        Team("Brown Bears").SetAttribute("LocalID", "1")
        PlayQ1()
        Dim answers As iGrid = Inside(main, "iGridAnswers")
        Assert.Equal("Owls", answers.Cells(0, "TeamName").Value)
        Assert.Equal("Brown Bears", answers.Cells(1, "TeamName").Value)
        Assert.Equal("2", Team("Brown Bears").GetAttribute("LocalID"))
    End Sub

    <Fact>
    Public Sub ManageScoresEditsOnlyAnswerBonusAndCommentAndKeepsTheShownQuestionUnderARoundRow()
        Using f As New frmGameNavigator
            f.Show()
            Dim game As iGrid = Inside(f, "IGridGame")
            game.CurRow = game.Rows(0)
            ' A click on the first game row fills IGridScores with that row's teams.
            Inside(game, "OnClick", EventArgs.Empty)
            Dim scores As iGrid = Inside(f, "IGridScores")
            ' Typing 3 in each of four columns, Handled must come back True only for Bonus.
            For Each key As String In {"Game", "Round", "Question", "Bonus"}
                scores.CurCell = scores.Cells(0, key)
                Dim typed As New KeyPressEventArgs("3"c)
                Inside(scores, "OnKeyPress", typed)
                Assert.Equal(key = "Bonus", typed.Handled)
            Next
            ' Committing the typed 3 as a bonus raises Game from 2 to 5.
            Inside(scores, "CommitEdit")
            Assert.Equal(5, scores.Cells(0, "Game").Value)
        End Using
        ' The bonus is written back to Owls' answer in the game XML.
        Assert.Equal("3", Team("Owls").SelectSingleNode("Answer").Attributes("Bonus").Value)
    End Sub

    <Fact>
    Public Sub ABonusOfXInManageScoresIsRefusedAndChangesNothing()
        Using f As New frmGameNavigator
            f.Show()
            Dim scores As iGrid = Inside(f, "IGridScores")
            ' The value "x" is not a number, so a message is expected, and the armed answer closes
            ' it; the score stays 2 and Bonus stays "0".
            scores.Cells(0, "Bonus").Value = "x"
            OnNextDialog(Sub(m) m.Close())
            Inside(scores, "OnAfterCommitEdit", New iGAfterCommitEditEventArgs(0, scores.Cols("Bonus").Index))
            Assert.Equal(2, scores.Cells(0, "Game").Value)
        End Using

        Assert.Equal(1, dialogsAnswered)
        Assert.Equal("0", Team("Owls").SelectSingleNode("Answer").Attributes("Bonus").Value)
        Assert.Equal(2, New Answer(Team("Owls"), "q1").GetGameScore("q1"))
    End Sub

    <Fact>
    Public Sub TeamNamesMaskBadWordsUnlessAGoodWordIsInThemAndAUsedNameIsRefused()
        Dim refused As Boolean = False
        main.fTeams.Show()
        Using edit As New frmTeamEdit
            edit.FillWords(BadWords, "Game/BadWords")
            edit.FillWords(GoodWords, "Game/GoodWords")
            ' " Darn Owls?" is expected to become "**** Owls": the bad word is masked regardless
            ' of case, the outer spaces are trimmed and the question mark is dropped.
            Assert.Equal("**** Owls", Inside(edit, "SafeName", " Darn Owls?"))
            ' Heckler holds heck but is a good word, so the name is left as it is.
            Assert.Equal("Heckler Owls", Inside(edit, "SafeName", "Heckler Owls"))

            ' Sharing the teams form's used names lets the dialog refuse a name that is already
            ' taken.
            edit.UsedNames = main.fTeams.UsedNames
            ' The outer answer arms a second one for the message that OK raises, because "owls"
            ' clashes with Owls whatever the case; DialogResult stays None, and Cancel then closes
            ' the dialog.
            OnNextDialog(Sub(f)
                             OnNextDialog(Sub(m) m.Close())
                             Inside(f, "txtTeamName").Text = "owls"
                             Inside(f, "txtPlayers").Text = "2"
                             Inside(f, "cmdOk").PerformClick()
                             refused = (f.DialogResult = DialogResult.None)
                             Inside(f, "cmdCancel").PerformClick()
                         End Sub)
            edit.ShowDialog()
        End Using
        Assert.True(refused)
        ' The two dialogs are the edit form itself and the message it showed.
        Assert.Equal(2, dialogsAnswered)
    End Sub
End Class
