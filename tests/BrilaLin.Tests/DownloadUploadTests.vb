Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Xml
Imports BrilaLin
Imports EvteRio.Windows.iGridLib

''' <summary>
''' Download Game Data and Upload Played Data through frmDataDownload and frmDataUpload, against the
''' game server stand-in on a loopback port with a copy of its data folder (login host / quiz; game
''' 101 on Mondays at venue 11 "Anchor Pub Duluth", 102 on Thursdays at venue 12 "Corner Tap Superior").
''' </summary>
Public Class DownloadUploadTests
    Inherits WorkFolderTests
    Implements IDisposable

    ''' <summary>
    ''' Started in the constructor and stopped in Dispose, so each test has its own server on its
    ''' own port.
    ''' </summary>
    Private ReadOnly server As GameServer
    Private ReadOnly dialogs As New List(Of Form)
    ''' <summary>
    ''' Each test sets this through LogIn or Upload, and Dispose relies on it.
    ''' </summary>
    Private form As Form

    Public Sub New()
        ' These are the folders that downloads and uploads write into; Games/Backup creates Games
        ' as well.
        For Each folder As String In {"Xml", "Games/Backup", "GameArt", "bingo/music"}
            Directory.CreateDirectory("C:/BrilaLin/" & folder)
        Next
        ' Each test gets a fresh copy of the server's data under "server", so files the server
        ' writes, such as server/Uploads, always start from the same state.
        My.Computer.FileSystem.CopyDirectory(Path.Combine(Path.GetDirectoryName(GetType(GameServer).Assembly.Location), "Data"), "server")
        ' Port 0 lets the system pick a free port. The listener is stopped at once so that the
        ' game server can bind that port.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        server = New GameServer("server", port)
        server.Start()
        _BrilaLinProperties.WebService = "http://127.0.0.1:" & port & "/"
        _BrilaLinProperties.User = "host"
        ' The download test reads fAudio._audio, so the window must exist before any test runs.
        fAudio = New frmAudio
    End Sub

    ''' <summary>
    ''' Shadows the base Dispose: the form goes first, then the server, then the work folder
    ''' cleanup.
    ''' </summary>
    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        server.Stop()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Reaches what a form keeps to itself: a control or a method.
    ''' </summary>
    Private Shared Function Inside(o As Object, name As String, ParamArray args() As Object) As Object
        ' NonPublic reaches private members. GetProperty reads fields and properties, WithEvents
        ' controls included, and InvokeMethod calls methods with args. The result is Object, so
        ' callers use it late bound.
        Return o.GetType().InvokeMember(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.GetProperty Or BindingFlags.InvokeMethod, Nothing, o, args)
    End Function

    ''' <summary>
    ''' Runs action while a timer in the dialog loop keeps each modal dialog in dialogs and closes it,
    ''' with the button answer where one is named.
    ''' </summary>
    Private Sub Answering(action As Action, Optional answer As String = Nothing)
        ' A WinForms Timer ticks from the message loop, so it keeps firing inside a modal dialog's
        ' own loop while action waits in ShowDialog.
        Using t As New Timer With {.Interval = 50, .Enabled = True}
            AddHandler t.Tick, Sub()
                                   ' ToList takes a copy first, because closing a form changes
                                   ' OpenForms while the loop runs.
                                   For Each d As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                       dialogs.Add(d)
                                       ' When answer is Nothing no button text matches, so the
                                       ' dialog is only closed.
                                       Dim button As Button = d.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = answer)
                                       ' Every dialog is added to dialogs before it is answered,
                                       ' so tests can check how many appeared and of which type.
                                       If button Is Nothing Then d.Close() Else button.PerformClick()
                                   Next
                               End Sub
            action()
        End Using
    End Sub

    Private Function LogIn(password As String) As iGrid
        form = New frmDataDownload
        form.Show()
        Inside(form, "tbPassword").Text = password
        Answering(Sub() Inside(form, "DoLoginAttempt"))
        ' The grid is returned even after a refused login; the wrong-password test expects it to
        ' be empty.
        Return Inside(form, "iGridGames")
    End Function

    ''' <summary>
    ''' Shows the day's tab and clicks the game's check box there, as the host ticks it.
    ''' </summary>
    Private Sub Tick(grid As iGrid, day As Integer, rowKey As String, gameID As String)
        ' The grid shows only the selected day's rows and columns, so the tab is chosen first, or
        ' the cell may be hidden.
        Inside(form, "dayTabs").Tabs(day).Selected = True
        Dim cell As iGCell = grid.Cells(rowKey, gameID)
        Dim bounds As Rectangle = Inside(grid, "GetCellBounds", cell.RowIndex, cell.ColIndex)
        ' The click lands at the cell's centre and goes through OnMouseDown and OnMouseUp as a
        ' real click does, so the grid's own check-box handling sets the value.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, bounds.X + bounds.Width \ 2, bounds.Y + bounds.Height \ 2, 0)
        Inside(grid, "OnMouseDown", e)
        Inside(grid, "OnMouseUp", e)
        Assert.Equal(True, cell.Value)
    End Sub

    <Fact>
    Public Sub ALoginFillsTheGamesGridForTheDayFilter()
        Dim grid As iGrid = LogIn("quiz")
        ' Tab 4 shows Thursday: game 102 and its row are visible, 101 is hidden, and 103 is not in
        ' the grid at all.
        Inside(form, "dayTabs").Tabs(4).Selected = True

        Assert.Equal("Harbor Trivia", Inside(form, "tbCompany").Text)
        Assert.True(grid.Cells("Corner Tap SuperiorThursday", "102").Row.Visible)
        Assert.False(grid.Cells("Anchor Pub DuluthMonday", "101").Row.Visible)
        Assert.True(grid.Cols("102").Visible)
        Assert.False(grid.Cols("101").Visible)
        Assert.False(grid.Cols.KeyExists("103"))
        ' A login also fetches game art and stores the password, which a new BrilaLinProperties
        ' reads back.
        Assert.True(File.Exists("C:/BrilaLin/GameArt/57.png"))
        Assert.Equal("quiz", New BrilaLinProperties().GetPassword())
    End Sub

    <Fact>
    Public Sub APaidGameDownloadsWithItsArtAndTracks()
        ' Both games are marked paid, so the download goes through without the purchase dialog.
        server.MarkPaid("101")
        server.MarkPaid("102")
        Dim grid As iGrid = LogIn("quiz")
        ' Art already fetched at login is deleted so that the download must fetch it again.
        File.Delete("C:/BrilaLin/GameArt/57.png")
        Tick(grid, 1, "Anchor Pub DuluthMonday", "101")
        Tick(grid, 4, "Corner Tap SuperiorThursday", "102")

        ' On a machine whose dates read day first, the game of 01/04/2029 is still named for January 4.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' en-GB reads dates day first. The file name must still follow the game's month-first
        ' schedule.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Answering(Sub() Inside(form, "cmdDownload_Click"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Empty(dialogs)
        ' Game files are named by schedule, venue ID, game ID and version.
        Assert.True(File.Exists("C:/BrilaLin/Games/20290104_12_102,1.xml"))
        Dim game As New Game("C:/BrilaLin/Games/20290101_11_101,1.xml")
        Assert.Equal("Anchor Pub Duluth", game.Venue)
        Assert.True(File.Exists("C:/BrilaLin/GameArt/57.png"))
        ' The downloaded track must decrypt with the key saved in the game's Track element.
        Assert.True(fAudio._audio.VerifyFile("C:/BrilaLin/bingo/music/t1.mp3e", game.XML.SelectSingleNode("//Track/@Key").Value))
        ' After the download, the game's cell changes from the ticked True to x.
        Assert.Equal("x", grid.Cells("Anchor Pub DuluthMonday", "101").Value)

        ' Verify Music's Download fetches a track lost since, and closing the report leaves this
        ' window usable.
        File.Delete("C:/BrilaLin/bingo/music/t1.mp3e")
        ' This is set up before VerifyMusic, whose report dialog is modal; the timer clicks the
        ' report's Download button.
        RunGameTests.AnswerDialog(GetType(frmVerify), "btDownload")
        VerifyMusic(game, True, True)
        Assert.True(File.Exists("C:/BrilaLin/bingo/music/t1.mp3e"))
        ' A modal dialog disables the other windows while it shows, so this form must be enabled
        ' again once the report closes.
        Assert.True(form.Enabled)
    End Sub

    <Fact>
    Public Sub AnUnpaidGameOpensThePurchaseDialog()
        Dim grid As iGrid = LogIn("quiz")
        Tick(grid, 4, "Corner Tap SuperiorThursday", "102")

        ' Without MarkPaid the server answers with a purchase problem and frmPurchase opens.
        ' Answering closes it without Retry.
        Answering(Sub() Inside(form, "cmdDownload_Click"))

        Assert.IsType(Of frmPurchase)(dialogs.Single())
        Assert.StartsWith("Purchase Problem:", Inside(dialogs(0), "lErrorText").Text)
        Assert.False(File.Exists("C:/BrilaLin/Games/20290104_12_102,1.xml"))
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefused()
        Dim grid As iGrid = LogIn("wrong")

        ' A refused login shows one dialog, resets the company box and grid, and writes no
        ' Company.xml.
        Assert.Equal("Login error", dialogs.Single().Text)
        Assert.Equal("Needs To Be Refreshed", Inside(form, "tbCompany").Text)
        Assert.Equal(0, grid.Rows.Count)
        Assert.False(File.Exists("C:/BrilaLin/Xml/Company.xml"))
    End Sub

    ''' <summary>
    ''' Saves game id as played, encrypted as the program saves it, and uploads it.
    ''' </summary>
    Private Function Upload(id As String, Optional answer As String = Nothing) As String
        Dim fileName As String = "C:/BrilaLin/Games/20290101_11_" & id & ",1.xml"
        Dim doc As New XmlDocument
        doc.LoadXml("<Game Scheduled=""01/01/2029"" Name=""League Night 1"" Type=""League"" GameID=""" & id & """ Version=""1"" Started=""01/01/2029 19:00"" Played=""01/01/2029 21:00""><Venue Name=""Anchor Pub"" City=""Duluth""/></Game>")
        ' SaveXML writes the game the way the program stores games, so the upload reads it as one
        ' of its own.
        XMLUtil.SaveXML(doc, fileName)
        form = New frmDataUpload
        form.Show()
        Inside(form, "tbPassword").Text = "quiz"
        ' Both arguments of the click handler are passed. answer goes to any dialog the upload
        ' opens.
        Answering(Sub() Inside(form, "OK_Button_Click", Nothing, EventArgs.Empty), answer)
        Return fileName
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub AnUploadedGameIsArchivedOrPurged(archive As Boolean)
        ' ArchiveUploads decides whether an uploaded game moves to Games/Archive or is removed.
        _BrilaLinProperties.ArchiveUploads = archive

        Dim fileName As String = Upload("101")

        Assert.Empty(dialogs)
        Assert.False(File.Exists(fileName))
        ' The archived copy has a suffix after .xml, which the wildcard matches.
        Assert.Equal(archive, Directory.Exists("C:/BrilaLin/Games/Archive") AndAlso Directory.GetFiles("C:/BrilaLin/Games/Archive", "20290101_11_101,1.xml.*").Length = 1)
        Assert.Single(Directory.GetFiles("server/Uploads"))
    End Sub

    <Fact>
    Public Sub AMissingGameStaysWhenTheAnswerIsNo()
        ' The server does not know game 999; its dialog is answered No.
        Dim fileName As String = Upload("999", "No")

        Assert.Single(dialogs)
        Assert.True(File.Exists(fileName))
        ' With No, the local file stays and nothing reaches the server.
        Assert.Empty(Directory.GetFiles("server/Uploads"))
    End Sub
End Class
