''' <summary>
''' Startup form that reads the game list on load, enables its buttons from the Game counts and
''' sends the user to download, upload, play or preview. Download and upload first run a
''' network-test dialog and go on only on OK. While the transfer dialog runs, this form is hidden;
''' the counts are then refreshed before it is shown again. The three play-style buttons open a game
''' picker and, on OK, set bGamePreview and frmMain.cmdNext's caption, then close this form.
''' Quitting commits the settings and deletes the xid*.js files before ending the process.
''' </summary>
Public Class frmStartup

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        DoProcessShutdown()
        End
    End Sub

    Private Sub DoProcessShutdown()
        iniBRILALIN.Commit()
        CleanUpXID()
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Dim frmTestNetwork As New frmTestNetwork
        frmTestNetwork.ShowDialog()
        frmTestNetwork.Dispose()
        ' Only an OK from the network test continues; any other result leaves the form as it was.
        If frmTestNetwork.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim frmData As New frmDataDownload
        Me.Hide()

        frmData.ShowDialog()
        frmData.Dispose()

        Dim frmPickGame As New frmPickGame
        ' The picker is built only to call FillGamesGrid and is never shown; FillGameCounts then
        ' resets the buttons from the Game counts.
        frmPickGame.FillGamesGrid()
        FillGameCounts()
        frmPickGame.Dispose()

        Me.Show()
    End Sub

    Private Sub cmdUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpload.Click

        Dim frmTestNetwork As New frmTestNetwork
        frmTestNetwork.ShowDialog()
        frmTestNetwork.Dispose()
        If frmTestNetwork.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim frmDataUpload As New frmDataUpload
        Me.Hide()
        frmDataUpload.ShowDialog()
        frmDataUpload.Dispose()

        Dim frmPickGame As New frmPickGame
        frmPickGame.FillGamesGrid()
        FillGameCounts()
        frmPickGame.Dispose()

        ' After an upload the games are read again and the buttons refreshed a second time, so the
        ' Download button follows the new PlayedCount.
        Game.ReadGames(Nothing, True)
        FillGameCounts()

        Me.Show()
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        _BrilaLinProperties.SetLast(True)
        Dim frmPickGame As New frmPickGame
        frmPickGame.GridFor("Play")
        frmPickGame.ShowDialog()

        ' OK starts a real game and closes startup; any other result calls fMain.SendScreenClose
        ' instead.
        If frmPickGame.DialogResult = Windows.Forms.DialogResult.OK Then
            bGamePreview = False
            frmMain.cmdNext.Text = "Start Game"
            Me.Close()
        Else
            fMain.SendScreenClose()
        End If
        frmPickGame.Dispose()
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        _BrilaLinProperties.SetLast(True)
        Dim frmPickGame As New frmPickGame
        frmPickGame.GridFor("Preview")
        frmPickGame.ShowDialog()
        If frmPickGame.DialogResult = Windows.Forms.DialogResult.OK Then
            bGamePreview = True
            frmMain.cmdNext.Text = "Begin Preview"
            Me.Close()
        End If
        frmPickGame.Dispose()
    End Sub

    ''' <summary>
    ''' RootPath is joined straight to "GameArt", so it must end with a path separator. Every file
    ''' matching xid*.js there is deleted.
    ''' </summary>
    Public Sub CleanUpXID()
        Dim dirInfo As New System.IO.DirectoryInfo(_BrilaLinProperties.RootPath & "GameArt")
        Dim fileInfo As System.IO.FileInfo
        For Each fileInfo In dirInfo.GetFiles("xid*.js")
            fileInfo.Delete()
        Next
    End Sub

    Private Sub frmStartup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = _BrilaLinProperties.Brand & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        Dim bFoundIt As Boolean = False
        ' Any brand other than "DJ Trivia" swaps the logo picture.
        If _BrilaLinProperties.Brand <> "DJ Trivia" Then
            picBrilaLin.Visible = False
            picTavernTrivia.Visible = True
        End If

        If _BrilaLinProperties.EnableMockPlay Then
            UltraButton1.Visible = True
        Else
            UltraButton1.Visible = False
            ' With the mock-play button hidden, Preview takes Play's width.
            cmdPreview.Width = cmdPlay.Width
        End If

        CleanUpXID()
        ' Games must be read before FillGameCounts, which reads the Game counts.
        Game.ReadGames(Nothing, False)
        FillGameCounts()
    End Sub

    Private Sub FindBrower()

        ' A stored browser path that no longer exists is reset to "Unset", which forces the
        ' internal search and a registry save.
        If _BrilaLinProperties.HTMLorFlash = "HTML" Or _BrilaLinProperties.HTMLorFlash = "None" Then
            If Not My.Computer.FileSystem.FileExists(_BrilaLinProperties.WebBrowser) Then
                _BrilaLinProperties.WebBrowser = "Unset"
            End If

            If _BrilaLinProperties.WebBrowser = "Unset" Then
                fMain.FindBrowserInternal()
                _BrilaLinProperties.SaveToRegistry()
            End If
        End If

    End Sub

    Private Sub FillGameCounts()
        cmdPlay.Enabled = Game.PlayCount > 0
        cmdPreview.Enabled = Game.PreviewCount > 0
        cmdUpload.Enabled = Game.PlayedCount > 0

        ' Download is locked while any played data is waiting. For example, PlayedCount 2 disables
        ' Download and adds the upload hint line.
        cmdDownload.Enabled = Game.PlayedCount = 0
        If Game.PlayedCount = 0 Then
            cmdDownload.Text = "Download Game Data"
        Else
            cmdDownload.Text = "Download Game Data" & vbCrLf & "(Upload Played Data to Enable)"
        End If

    End Sub

    ''' <summary>
    ''' Picks from the Preview grid but, on OK, starts a normal game with bGamePreview False.
    ''' </summary>
    Private Sub UltraButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraButton1.Click
        _BrilaLinProperties.SetLast(True)
        Dim frmPickGame As New frmPickGame
        frmPickGame.GridFor("Preview")
        frmPickGame.ShowDialog()
        If frmPickGame.DialogResult = Windows.Forms.DialogResult.OK Then
            bGamePreview = False
            frmMain.cmdNext.Text = "Start Game"
            Me.Close()
        End If
        frmPickGame.Dispose()
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub frmStartup_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs on Shown rather than Load, so the form is already visible while the browser is
        ' looked up.
        FindBrower()
    End Sub
End Class
