' Lists the mp3 clips found in a soundcheck folder beside the application and plays whichever clip
' is selected through the shared fAudio._audio player. Selecting an entry rebuilds its full path
' in sSelectedFile and calls DoPreview, which starts playback and a 100 ms timer. Each tick copies
' the player's status text and position into the progress bar. An empty status stops the clip and
' starts it again, so the preview loops. Clicking the bar seeks by percentage once a preview has
' started, and closing stops any playback first.
Imports System.IO

Public Class frmSoundCheck
    Private sClipPath As String = ""
    Private sSelectedFile As String = ""
    ''' <summary>
    ''' Set by DoPreview and never cleared here, this flag gates seeking from clicks on progPreview.
    ''' </summary>
    Private bPreviewHot As Boolean = False

#Region "sound check click events"
    Private Sub lblX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblX.Click
        DoStopSoundCheck()
    End Sub
    ''' <summary>
    ''' Shared by btClose and lblX; it stops playback before closing so the clip does not keep
    ''' playing after the form is gone.
    ''' </summary>
    Private Sub DoStopSoundCheck()
        CheckStopAudio()
        Me.Close()
    End Sub
#End Region

#Region "form load handlers"
    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        DoStopSoundCheck()
    End Sub

    Private Sub btRestartAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRestartAudio.Click
        If fAudio._audio.bPlaying Then
            DoStopAudio()
        End If
        ' Any playing clip is stopped before the restart, and the selected clip is then previewed
        ' again.
        fAudio.RestartAudio()

        DoPreview()

        btClose.Focus()
    End Sub
    Private Sub DoStopAudio()
        Me.tmrPreviewProgress.Enabled = False
        Me.progPreview.Visible = False
        Me.progPreview.Text = ""
        Me.progPreview.Value1 = 0
        CheckStopAudio()
    End Sub
    Private Sub CheckStopAudio()
        If (fAudio._audio.bPlaying) Then
            tmrPreviewProgress.Enabled = False
            fAudio._audio.StopHard()
        End If
    End Sub
    
    Private Sub tmrPreviewProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPreviewProgress.Tick
        If Me.tmrPreviewProgress.Enabled Then
            UpdatePreviewStatus()
        End If
    End Sub
    Private Sub UpdatePreviewStatus()
        Dim sStatus As String
        Dim nPos As Decimal = 0

        sStatus = ""
        If (fAudio._audio.bPlaying) Then
            ' nPos is filled in by StatusUpdate; it stays 0 when nothing is playing.
            sStatus = fAudio._audio.StatusUpdate(nPos)
        Else
            sStatus = "Error"
        End If
        progPreview.Value1 = nPos

        progPreview.Text = sStatus
        ' An empty status counts as the end of the clip, so the same file is replayed, looping the
        ' preview.
        If (sStatus = "") Then
            DoStopAudio()
            DoPreview()
        End If

    End Sub
    Private Sub DoPreview()
        ' With no selection, such as an empty folder, no preview starts.
        If sSelectedFile = "" Then Exit Sub
        If fAudio._audio.bPlaying Then
            fAudio._audio.StopHard()
        End If

        If Not fAudio._audio.Play(sSelectedFile, False, 0, "") Then
            MsgBox("Error playing soundcheck file")
            fAudio._audio.StopHard()
        End If

        tmrPreviewProgress.Interval = 100
        tmrPreviewProgress.Enabled = True
        progPreview.Visible = True
        bPreviewHot = True
    End Sub

    Private Sub frmSoundCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DoLoadSoundCheckFiles()
        If Me.lstTracks.Items.Count > 0 Then
            ' Setting index 0 raises SelectedIndexChanged, which starts previewing the first clip
            ' immediately.
            lstTracks.SelectedIndex = 0
        End If

    End Sub
    Private Sub DoLoadSoundCheckFiles()
        Dim file As FileInfo
        Dim diI As New DirectoryInfo(Path.Combine(My.Application.Info.DirectoryPath, "soundcheck"))
        ' sClipPath keeps the folder so a full path can be rebuilt whenever a list entry is
        ' selected.
        sClipPath = Path.Combine(My.Application.Info.DirectoryPath, "soundcheck")
        If Not diI.Exists Then
            diI.Create()
        End If
        For Each file In diI.GetFiles("*.mp3")
            Me.lstTracks.Items.Add(Path.GetFileNameWithoutExtension(file.FullName))
        Next
    End Sub

#End Region

    Private Sub btComputerAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btComputerAudio.Click
        Try
            ' mmsys.cpl in the system directory opens the Windows sound settings; if that fails, a
            ' message is shown.
            System.Diagnostics.Process.Start(Path.Combine(Environment.SystemDirectory, "mmsys.cpl"))
        Catch ex As Exception
            MsgBox("error opening control panel audio settings", 0, "System Error")
        End Try
        btClose.Focus()
    End Sub

    Private Sub progPreview_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles progPreview.MouseDown
        'allow preview jumping 
        ' compute as percent
        Dim nProgWidth As Integer = progPreview.Width
        Dim nPercent As Integer
        Dim nClick As Integer = e.X

        ' The VB / operator divides as floating point and then rounds to Integer, so a click at
        ' x=150 on a 400-wide bar gives 37.5, which becomes 38.
        nPercent = (nClick / nProgWidth) * 100
        If Me.bPreviewHot Then
            fAudio._audio.DoJumpByPercent(nPercent)
        End If

    End Sub

    Private Sub lstTracks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTracks.SelectedIndexChanged
        If Me.lstTracks.Items.Count > 0 Then
            ' List items hold names without extension, so the path is rebuilt with .mp3 appended;
            ' only .mp3 clips are listed.
            Me.sSelectedFile = Path.Combine(Me.sClipPath, Me.lstTracks.Items(Me.lstTracks.SelectedIndex) + ".mp3")
        End If
        ' This also runs when the list is empty; DoPreview then returns early because
        ' sSelectedFile is still empty.
        DoPreview()
    End Sub
End Class
