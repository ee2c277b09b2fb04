Imports System.IO
Imports System.Net
Imports System.Threading
Imports BrilaLin

''' <summary>
''' The HTML game screens: the local server, its page and state files, and the screens kept in
''' Screens.xml.
''' </summary>
Public Class ScreensTests
    Inherits WorkFolderTests

    ''' <summary>
    ''' The game is played until the screens have moved on twice, and then the page, the per-screen
    ''' script and the image are each fetched over HTTP to check that they agree on Step1.png.
    ''' </summary>
    <Fact>
    Public Sub ThePageAndTheStateFileShowTheStepAfterNext()
        ' The game file must be on disk before Game.ReadGames runs, because the game-pick dialog
        ' answered below chooses from the games that were read.
        Directory.CreateDirectory("C:/BrilaLin/Games")
        File.WriteAllText("C:/BrilaLin/Games/g.xml", "<Game Scheduled='01/01/2030' Name='Demo' Type='Demo'><Venue Name='Pub' City='Town'><Team ID='D1' Name='Ants' LocalID='1'/></Venue>" &
            "<Round Name='1'><GameQuestion ID='q1' Special='Standard' Points='1'><Question>Capital of France?</Question><Answer Checked='true'>Paris</Answer></GameQuestion></Round></Game>")
        ' Each test that serves screens uses its own port, which keeps this server apart from the
        ' one in AnUnknownScreenWaitsUntilAllowedAndIsSaved.
        _BrilaLinProperties.WebServerPort = "8391"
        ' The browser setting points at GameScreen.exe beside the test assembly, so
        ' main.HTMLProcess is that program and its exit can be awaited at the end.
        _BrilaLinProperties.WebBrowser = Path.Combine(Path.GetDirectoryName(GetType(ScreensTests).Assembly.Location), "GameScreen.exe")
        fAudio = New frmAudio
        fGame = New frmGame
        Game.ReadGames(Nothing, True)
        Dim main As New frmMain
        ' The answers for frmStartup and frmPickGame are arranged before main.Show, ahead of
        ' anything that could open those dialogs.
        RunGameTests.AnswerDialog(GetType(frmStartup), "cmdPlay")
        RunGameTests.AnswerDialog(GetType(frmPickGame), "OK_Button")
        main.Show()
        ' The second DoNextAction is the one after which the screens are expected to show
        ' Step1.png.
        TeamsTests.Inside(main, "DoNextAction")
        TeamsTests.Inside(main, "DoNextAction")

        Dim web As New WebClient
        ' Screen 10001's page must embed the same art path that its xid10001.js script then passes
        ' to show.
        Assert.Contains("<img id=""art"" src=""/GameArt/Step1.png"">", web.DownloadString("http://127.0.0.1:8391/?id=10001"))
        Assert.Equal("show(""/GameArt/Step1.png"", true);", web.DownloadString("http://127.0.0.1:8391/GameArt/xid10001.js"))
        ' The served image must match the file byte for byte.
        Assert.Equal(File.ReadAllBytes("C:/BrilaLin/GameArt/Step1.png"), web.DownloadData("http://127.0.0.1:8391/GameArt/Step1.png"))
        ' Closing the main window closes the browser that UseHTML started.
        main.Close()
        ' WaitForExit returns False if the browser is still running after five seconds, and that
        ' fails the test.
        Assert.True(main.HTMLProcess.WaitForExit(5000))
        ' These forms are disposed here because WorkFolderTests.Dispose only restores and deletes
        ' the working folder.
        main.fTeams.Dispose()
        fGame.Dispose()
        fAudio.Dispose()
    End Sub

    <Fact>
    Public Sub AnUnknownScreenWaitsUntilAllowedAndIsSaved()
        ' GameArt must exist, because the script for an allowed screen is written into it.
        Directory.CreateDirectory("C:/BrilaLin/GameArt")
        Screens.Serve("8392")
        ' The request is started asynchronously so the test can watch it stay open while the
        ' prompt waits.
        Dim request As Tasks.Task(Of String) = New WebClient().DownloadStringTaskAsync("http://127.0.0.1:8392/?id=Tablet")
        ' SpinUntil polls for up to ten seconds until an AllowScreenPrompt is open.
        Assert.True(SpinWait.SpinUntil(Function() Application.OpenForms.OfType(Of AllowScreenPrompt).Any(), 10000))
        Assert.False(request.IsCompleted)
        Assert.Null(New _Screens().getScreen("Tablet"))

        Dim prompt As AllowScreenPrompt = Application.OpenForms.OfType(Of AllowScreenPrompt).First()
        ' Invoke runs the click on the thread that owns the prompt rather than on the test thread.
        prompt.Invoke(Sub() CType(prompt.AcceptButton, Button).PerformClick())
        ' Result blocks until the reply arrives, and the reply must name the new screen's script.
        Assert.Contains("xidTablet.js", request.Result)
        Assert.True(File.Exists("C:/BrilaLin/GameArt/xidTablet.js"))
        ' A new _Screens reads the saved file, so this checks what was stored rather than what is
        ' in memory.
        Assert.True(New _Screens().getScreen("Tablet").Allow)
    End Sub

    <Fact>
    Public Sub OnlyAllowedScreensToSaveComeBackFromTheEncryptedFile()
        ' Three cases: allowed and saved, allowed only for this run, and saved while blocked and
        ' ignored; only the first is expected to come back.
        Dim kept As Screen = Screens.MakeNew()
        kept.Save = True
        Dim forThisRun As Screen = Screens.MakeNew()
        Dim blocked As Screen = Screens.MakeNew()
        blocked.Allow = False
        blocked.Ignore = True
        blocked.Save = True
        Screens.save()

        ' The ID must not appear as plain text, because the file is written encrypted.
        Assert.DoesNotContain(kept.ID, File.ReadAllText("C:/BrilaLin/Xml/Screens.xml"))
        Dim back As New _Screens
        ' The two screens are 10001 and the kept one.
        Assert.Equal(2, back.screens.Count)
        Assert.NotNull(back.getScreen("10001"))
        With back.getScreen(kept.ID)
            Assert.True(.Allow)
            Assert.True(.Save)
            Assert.False(.Ignore)
            Assert.Equal(kept.Key, .Key)
        End With
        Assert.Null(back.getScreen(forThisRun.ID))
        Assert.Null(back.getScreen(blocked.ID))

        ' A file that can't be read whole is kept as .bad, and the screens start again from the local one.
        Dim broken As New Xml.XmlDocument
        ' The second Screen has no ID, so the file can't be read as a whole.
        broken.LoadXml("<Screens><Screen ID='10001' Name='Game Screen 1' Allow='true'/><Screen Name='No ID'/></Screens>")
        XMLUtil.SaveXML(broken, "C:/BrilaLin/Xml/Screens.xml")
        Dim stored As String = File.ReadAllText("C:/BrilaLin/Xml/Screens.xml")
        Dim fresh As New _Screens
        ' The .bad copy must be exactly what was stored.
        Assert.Equal(stored, File.ReadAllText("C:/BrilaLin/Xml/Screens.xml.bad"))
        Assert.Equal("10001", fresh.screens.Keys.Single())
    End Sub
End Class
