Imports System.Globalization
Imports System.IO
Imports BrilaLin

''' <summary>
''' The start path: settings, the games folder and the clock lock.
''' </summary>
Public Class StartTests
    Inherits WorkFolderTests

    ''' <summary>
    ''' Every test here writes games, so the folder is made in the constructor, after the base
    ''' constructor has switched to a fresh working folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory("C:/BrilaLin/Games")
    End Sub

    ''' <summary>
    ''' A plain game file with two rounds (q1, q2 and q3) scheduled on the given day.
    ''' </summary>
    Private Function GameFile(name As String, scheduled As Date, Optional attributes As String = "") As String
        Dim fileName As String = "C:/BrilaLin/Games/" & name & ".xml"
        ' The date is written as MM/dd/yyyy in the invariant culture so Scheduled doesn't depend
        ' on the machine's culture, and attributes land inside the Game tag, for example Started
        ' and Played for a game that is already finished.
        File.WriteAllText(fileName, "<Game Scheduled=""" & scheduled.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & """ Name=""Quiz"" Type=""League"" " & attributes & ">" &
            "<Venue Name=""Pub"" City=""Town""/>" &
            "<Round Name=""1""><GameQuestion ID=""q1""><Question>A?</Question></GameQuestion><GameQuestion ID=""q2""><Question>B?</Question></GameQuestion></Round>" &
            "<Round Name=""2""><GameQuestion ID=""q3""><Question>C?</Question></GameQuestion></Round></Game>")
        Return fileName
    End Function

    <Fact>
    Public Sub SettingsSaveLoadAndTheUpdateFileMergesOnce()
        ' The venue is saved first, so the merge below has to keep settings that already exist as
        ' well as add the update's WebService.
        _BrilaLinProperties.Venue = "The Pub"
        _BrilaLinProperties.SaveToRegistry()
        Dim update As New XMLINI("C:/BrilaLin/Xml/SettingsDJTUpdate.xml")
        update.SetValue(_BrilaLinProperties.RegistryPath, "WebService", "http://127.0.0.1:8090/")
        update.Commit()

        Dim merged As New BrilaLinProperties()
        Assert.Equal("The Pub", merged.Venue)
        Assert.Equal("http://127.0.0.1:8090/", merged.WebService)
        ' The update file is deleted once it has been read, which is how it is merged only once.
        Assert.False(File.Exists("C:/BrilaLin/Xml/SettingsDJTUpdate.xml"))

        ' With the update file gone, a later save must win when settings are loaded again.
        merged.WebService = "http://host.example/"
        merged.SaveToRegistry()
        Assert.Equal("http://host.example/", New BrilaLinProperties().WebService)
    End Sub

    <Fact>
    Public Sub ReadGamesCountsGamesAndArchivesAnOldOne()
        GameFile("today", Date.Today)
        GameFile("nextweek", Date.Today.AddDays(7))
        GameFile("played", Date.Today.AddDays(-3), "Started=""01/01/2020 10:00"" Played=""01/01/2020 12:00""")
        ' There are four games: today, next week, three days ago and already played, and 40 days
        ' ago; only the first three are expected to be read.
        GameFile("old", Date.Today.AddDays(-40))

        Assert.Equal(3, Game.ReadGames(Nothing, True).Count)
        ' One game to play, two to preview and one already played are expected from these four.
        Assert.Equal(1, Game.PlayCount)
        Assert.Equal(2, Game.PreviewCount)
        Assert.Equal(1, Game.PlayedCount)
        Assert.False(File.Exists("C:/BrilaLin/Games/old.xml"))
        ' The 40-day-old game is moved to Games/Archive under a single name matching
        ' old.xml.*.old.
        Assert.Single(Directory.GetFiles("C:/BrilaLin/Games/Archive", "old.xml.*.old"))
    End Sub

    <Fact>
    Public Sub PlayPicksTheGameAndNotItsVenue()
        GameFile("today", Date.Today)
        Using pick As New frmPickGame
            ' The grid is filled for Play, and the test then expects the chosen game to be Quiz
            ' rather than its venue, Pub.
            pick.GridFor("Play")
            pick.Show()
            Dim grid As EvteRio.Windows.iGridLib.iGrid = TeamsTests.Inside(pick, "iGridGames")
            Dim bounds As Drawing.Rectangle = TeamsTests.Inside(grid, "GetCellBounds", 0, 0)
            ' The click lands at the centre of cell (0, 0); backslash is integer division, so the
            ' coordinates are whole pixels.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, bounds.X + bounds.Width \ 2, bounds.Y + bounds.Height \ 2, 0)
            ' Both mouse down and mouse up are raised, as a real click on the grid would do.
            TeamsTests.Inside(grid, "OnMouseDown", e)
            TeamsTests.Inside(grid, "OnMouseUp", e)
            TeamsTests.Inside(pick, "OK_Button").PerformClick()
            Assert.Equal(DialogResult.OK, pick.DialogResult)
            Assert.Equal("Quiz", SelectedGame.GameName)
        End Using
    End Sub

    <Fact>
    Public Sub ABrowserSearchListsOnlyTheBrowserSearchedFor()
        ' firefox.exe sits one folder below chrome.exe, so finding it requires the search to look
        ' inside subfolders.
        Directory.CreateDirectory("apps/b")
        File.WriteAllText("apps/chrome.exe", "")
        File.WriteAllText("apps/b/firefox.exe", "")
        Using dlg As New BrowserSelect
            dlg.Show()
            Dim drive As ComboBox = TeamsTests.Inside(dlg, "cbDrive")
            ' Adding the apps folder as a drive and selecting it keeps the search inside this
            ' test's folder.
            drive.SelectedIndex = drive.Items.Add(Path.GetFullPath("apps"))
            ' The two searches run one after the other, and the list must end up holding only the
            ' browser searched for last.
            For Each name As String In {"chrome", "firefox"}
                TeamsTests.Inside(dlg, "cbBrowser").SelectedItem = name
                dlg.Search()
            Next
            Assert.Equal(Path.GetFullPath("apps/b/firefox.exe"), dlg.browserPath)
            Assert.Equal(1, TeamsTests.Inside(dlg, "lPaths").Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesAnEncryptedGameThatReadsBack()
        Dim g As New Game(GameFile("g", Date.Today))
        g.XML.DocumentElement.SetAttribute("Name", "Saved")
        ' The game's name is changed in its XML, and the test expects the saved file to read back
        ' with that name and a Started attribute.
        g.Save(True)

        ' The new name must not be visible in the raw text, which shows the file is not written as
        ' plain XML.
        Assert.False(File.ReadAllText("C:/BrilaLin/Games/g.xml").Contains("Saved"))
        Dim back As New Game("C:/BrilaLin/Games/g.xml")
        Assert.Equal("Saved", back.GameName)
        Assert.True(back.XML.DocumentElement.HasAttribute("Started"))
    End Sub

    <Fact>
    Public Sub SetLastStoresTheTimeAndItsKeyForTheNextLoad()
        ' SetLast must store both Last and a Key, with Key not containing the time as plain text.
        _BrilaLinProperties.SetLast(True)

        Dim key As String = iniBRILALIN.GetValue(_BrilaLinProperties.RegistryPath, "Key", "")
        Assert.Equal(_BrilaLinProperties.Last, iniBRILALIN.GetValue(_BrilaLinProperties.RegistryPath, "Last", ""))
        Assert.DoesNotContain(_BrilaLinProperties.Last, key)
        ' A newly loaded BrilaLinProperties must read back the same Last value.
        Assert.Equal(_BrilaLinProperties.Last, New BrilaLinProperties().Last)
    End Sub
End Class
