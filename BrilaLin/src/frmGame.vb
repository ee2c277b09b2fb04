''' <summary>
''' The wired game screen, shown beside the main window. Locked, it has no border and stays on top.
''' </summary>
Public Class frmGame

    Public Sub DoLockWindow()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.TopMost = True
    End Sub

    Public Sub DoUnLockWindow()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.TopMost = False
    End Sub

    ''' <summary>
    ''' Shows an image file; any other file is shown by its name. withStatus also puts the name
    ''' under the image. The third argument is not used.
    ''' </summary>
    Public Sub DoFileDisplay(ByVal sPath As String, ByVal bWithStatus As Boolean, ByVal x As Object)
        lblStatus.Text = IO.Path.GetFileNameWithoutExtension(sPath)
        Try
            picDisplay.Image = Image.FromFile(sPath)
            lblStatus.Visible = bWithStatus
        Catch ex As Exception
            picDisplay.Image = Nothing
            lblStatus.Visible = True
        End Try
    End Sub
End Class
