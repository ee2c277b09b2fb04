Imports System.IO
Imports System.Xml
Imports BrilaLin
Imports EvteRio.Windows.iGridLib

''' <summary>
''' Running a game, and the scoring rules its answers rest on, on a game of three rounds: q1 standard
''' (10 points), q2 multiple choice (B, 5 points), q3 Double Down Round; q4 Double Down Game, q5
''' Tie Breaker; q6 standard (4 points), q7 Double Down Round; teams Ants 1, Bees 2 and Cats 3, and
''' a Flash slide, GameArt/7.swf.
''' </summary>
Public Class RunGameTests
    Inherits WorkFolderTests

    Public Sub New()
        Directory.CreateDirectory("C:/BrilaLin/Games")
        ' Checked='true' marks each question's right answer (B for q2). Information's SWFID 7
        ' names the GameArt file written below.
        File.WriteAllText("C:/BrilaLin/Games/g.xml", "<Game Scheduled='01/01/2030' Name='Demo' Type='Demo'>" &
            "<Venue Name='Pub' City='Town'><Team ID='D1' Name='Ants' LocalID='1'/><Team ID='D2' Name='Bees' LocalID='2'/><Team ID='D3' Name='Cats' LocalID='3'/></Venue>" &
            "<Round Name='1'><GameQuestion ID='q1' Special='Standard' Points='10'><Question>Capital of France?</Question><Answer Checked='true'>Paris</Answer></GameQuestion>" &
            "<GameQuestion ID='q2' Special='Standard' Points='5'><Question>A fruit?</Question><Answer>A) Stone</Answer><Answer Checked='true'>B) Apple</Answer><Answer>C) Brick</Answer><Answer>D) Sand</Answer></GameQuestion>" &
            "<GameQuestion ID='q3' Special='Double Down Round'><Question>Sure?</Question></GameQuestion></Round>" &
            "<Round Name='2'><GameQuestion ID='q4' Special='Double Down Game'><Question>All in?</Question></GameQuestion>" &
            "<GameQuestion ID='q5' Special='Tie Breaker'><Question>Closest?</Question></GameQuestion></Round>" &
            "<Round Name='3'><GameQuestion ID='q6' Special='Standard' Points='4'><Question>Two and two?</Question></GameQuestion>" &
            "<GameQuestion ID='q7' Special='Double Down Round'><Question>Again?</Question></GameQuestion></Round>" &
            "<Information SWF='intro.swf' SWFID='7' Name='Intro' DisplaySecs='10'/></Game>")
        Directory.CreateDirectory("C:/BrilaLin/GameArt")
        File.WriteAllText("C:/BrilaLin/GameArt/7.swf", "FWS")
        ' Team, Points and Record all read this shared SelectedGame, so each test starts from this
        ' fresh game.
        SelectedGame = New Game("C:/BrilaLin/Games/g.xml")
    End Sub

    Private Shared Function Team(localID As Integer) As XmlElement
        ' LocalID is the team number typed in rapid entry, so "2+" goes to Bees.
        Return SelectedGame.XML.SelectSingleNode("Game/Venue/Team[@LocalID='" & localID & "']")
    End Function

    Private Shared Function Points(localID As Integer, questionID As String) As String
        ' The team must already have an Answer for the question; otherwise SelectSingleNode
        ' returns Nothing and the call fails.
        Return CType(Team(localID).SelectSingleNode("Answer[@QuestionID='" & questionID & "']"), XmlElement).GetAttribute("Points")
    End Function

    Private Shared Function Record(localID As Integer, questionID As String, answer As String) As Answer
        Dim a As New Answer(Team(localID), questionID)
        a.Answer = answer
        ' RecalculateDoubles updates the Double Down answers tied to this answer, so the returned
        ' Points include the earlier rounds.
        a.RecalculateDoubles()
        Return a
    End Function

    ''' <summary>
    ''' Clicks the button of the dialog once it opens, from a timer ticking inside the dialog's loop.
    ''' </summary>
    Friend Shared Sub AnswerDialog(dialog As Type, button As String)
        ' No Using here: the timer must outlive this call and keep ticking until the dialog opens,
        ' and then it disposes itself.
        Dim t As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler t.Tick, Sub()
                               ' A modal dialog opens last, so only the newest form is checked;
                               ' ticks do nothing until the wanted dialog is on top.
                               Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If f.GetType() IsNot dialog Then Return
                               ' The timer is disposed before the click, so a later tick cannot
                               ' click again while the button's handler runs.
                               t.Dispose()
                               TeamsTests.Inside(f, button).PerformClick()
                           End Sub
    End Sub

    <Fact>
    Public Sub NextStepsThroughTheGameAndRapidEntryAndTheButtonsRecordAnswers()
        _BrilaLinProperties.HTMLorFlash = "Flash"
        fAudio = New frmAudio
        fGame = New frmGame
        Game.ReadGames(Nothing, True)
        Dim main As New frmMain
        ' frmMain's load opens the startup dialog, whose Play opens the game picker.
        AnswerDialog(GetType(frmStartup), "cmdPlay")
        AnswerDialog(GetType(frmPickGame), "OK_Button")
        main.Show()
        Dim entry As TextBox = TeamsTests.Inside(main, "txtRapidEntry")
        Dim output As Label = TeamsTests.Inside(main, "lblRapidOutput")
        Dim rapid = Sub(text As String)
                        entry.Text = text
                        ' Enter goes through OnKeyDown as a typed key would, and that submits the
                        ' entry.
                        TeamsTests.Inside(entry, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                    End Sub

        ' The Name cell of the Flash slide shows it, with a blank preview, before the start.
        Dim direct As iGrid = TeamsTests.Inside(main, "iGridDirect")
        direct.CurRow = direct.Rows(0)
        TeamsTests.Inside(direct, "OnCellClick", New iGCellClickEventArgs(0, direct.Cols("Name").Index))
        Assert.Equal("Return to Game", TeamsTests.Inside(main, "cmdNext").Text)
        Assert.Null(TeamsTests.Inside(main, "pnlPreviewBig").BackgroundImage)

        ' Each DoNextAction moves one step: first the round title, then the round's first
        ' question.
        TeamsTests.Inside(main, "DoNextAction")
        Assert.Equal("Round 1", TeamsTests.Inside(main, "lblQuestion").Text)
        rapid("2+")
        ' Before any question, an entry is refused and nothing is recorded.
        Assert.Equal("No question yet", output.Text)
        TeamsTests.Inside(main, "DoNextAction")
        Assert.Equal("Round 1, Question 1", TeamsTests.Inside(main, "lblQuestion").Text)
        rapid("2+")
        Assert.Equal("Bees: +", output.Text)
        Assert.Equal("10", Points(2, "q1"))
        rapid("9+")
        ' Team 9 does not exist, and X is not a valid answer. The output shows "2X" upper-cased,
        ' and only Bees' q1 answer has been recorded.
        Assert.Equal("No team 9+", output.Text)
        rapid("2x")
        Assert.Equal("No answer 2X", output.Text)
        Assert.Equal(1, SelectedGame.XML.SelectNodes("//Answer[@Answer]").Count)

        TeamsTests.Inside(main, "DoNextAction")
        rapid("3b")
        ' "3b" matches q2's checked B, so Cats get q2's 5 points; the letter is read without
        ' regard to case.
        Assert.Equal("5", Points(3, "q2"))
        Dim answers As iGrid = TeamsTests.Inside(main, "iGridAnswers")
        Assert.Equal("B", answers.Cells(2, "Answer").Value)
        ' Clicking the AnswerA cell in row 0 gives Ants A, which is wrong for q2, so they get 0.
        TeamsTests.Inside(answers, "OnCellClick", New iGCellClickEventArgs(0, answers.Cols("AnswerA").Index))
        Assert.Equal("0", Points(1, "q2"))
        Assert.Equal("A", answers.Cells(0, "Answer").Value)
        Dim bonus As iGrid = TeamsTests.Inside(main, "iGridBonus")
        ' The Game column holds each team's running total: Bees 10 from q1, Cats 5 from q2.
        Assert.Equal(10, CInt(bonus.Cells(1, "Game").Value))
        Assert.Equal(5, CInt(bonus.Cells(2, "Game").Value))

        ' The forms built here are closed and disposed so they do not outlive the test; fTeams was
        ' built along with frmMain.
        main.Close()
        main.fTeams.Dispose()
        fGame.Dispose()
        fAudio.Dispose()
    End Sub

    <Fact>
    Public Sub DoubleDownsAndTheTieBreakerScoreFromTheEarlierRounds()
        Record(1, "q1", "+")
        Record(1, "q2", "B")
        ' Ants have 10 + 5 in round 1, so a right Double Down Round adds 15.
        Assert.Equal(15, Record(1, "q3", "+").Points)
        Record(2, "q1", "+")
        ' Bees have 10, and a wrong double takes it away: -10.
        Assert.Equal(-10, Record(2, "q3", "-").Points)
        ' Round 1 counts 10 + 5 + 15 for Ants.
        Assert.Equal(30, Record(1, "q4", "+").Points)
        ' A Double Down Round counts its own round alone.
        Record(1, "q6", "+")
        Assert.Equal(4, Record(1, "q7", "+").Points)
        Record(3, "q1", "+")
        ' Cats' game total before q4 is 10, which a wrong Double Down Game loses.
        Assert.Equal(-10, Record(3, "q4", "-").Points)
        ' A changed answer recalculates the doubles that follow it.
        Record(1, "q1", "-")
        ' With q1 now wrong, q3 doubles only q2's 5, and q4 doubles the round total 0 + 5 + 5 =
        ' 10.
        Assert.Equal("5", Points(1, "q3"))
        Assert.Equal("10", Points(1, "q4"))
        Record(3, "q5", "+")
        ' A right Tie Breaker sets Winner to 1, and a wrong one clears it.
        Assert.Equal("1", Team(3).GetAttribute("Winner"))
        Record(3, "q5", "-")
        Assert.Equal("", Team(3).GetAttribute("Winner"))
    End Sub

    <Fact>
    Public Sub GameAndRoundScoresCountOnlyUpToTheQuestion()
        Record(1, "q1", "+")
        Record(1, "q2", "B")
        Record(1, "q3", "+")
        Dim a As New Answer(Team(1), "q1")
        a.Bonus = 2
        ' Scores run up to and including the named question, plus the bonus of 2: q1 gives 10 + 2
        ' = 12, q2 gives 17, and q4 takes all of round 1, 10 + 5 + 15 = 30, plus 2 = 32.
        Assert.Equal(12, a.GetGameScore("q1"))
        Assert.Equal(17, a.GetGameScore("q2"))
        Assert.Equal(32, a.GetGameScore("q4"))
        ' An empty question ID counts nothing, not even the bonus.
        Assert.Equal(0, a.GetGameScore(""))
        ' Round scores add the bonus too: 17 up to q2, and 32 for the whole round. Round 2 has no
        ' answers and gives 0, without the bonus.
        Assert.Equal(17, a.GetRoundScore(Rounds("1"), "q2"))
        Assert.Equal(32, a.GetRoundScore(Rounds("1")))
        Assert.Equal(0, a.GetRoundScore(Rounds("2")))
    End Sub

End Class
