Public Class frmAudio
    ''' <summary>
    ''' Reading Handle here creates the window handle during construction.
    ''' </summary>
    Public _audio As New BrilaLin.Audio(Me.Handle)

    Public Sub RestartAudio()
        ' Passes the current handle so the engine rebinds to this window.
        Me._audio.ReInit(Me.Handle)
    End Sub

    Private Sub frmAudio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
