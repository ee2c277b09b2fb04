Public Class frmAudio
    Public _audio As BrilaLin.Audio

    Public Sub New()
        InitializeComponent()
        ' The handle is read once InitializeComponent has set ShowInTaskbar, which would make a new one.
        _audio = New BrilaLin.Audio(Me.Handle)
    End Sub

    Public Sub RestartAudio()
        ' Passes the current handle so the engine rebinds to this window.
        Me._audio.ReInit(Me.Handle)
    End Sub

    Private Sub frmAudio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
