''' <summary>
''' Asks whether to allow the Screen in the public screen field, which must be set before showing
''' because Load reads its Name and ID. OK marks it allowed and Cancel marks it ignored, and both
''' persist the change through Screens.save before closing.
''' </summary>
Public Class AllowScreenPrompt
    Public screen As Screen
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        screen.Allow = True
        screen.Ignore = False
        ' Save is only raised here, so an unticked box keeps any earlier True.
        If CheckBox1.Checked Then screen.Save = True
        Screens.save()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        screen.Allow = False
        screen.Ignore = True
        screen.Save = False
        Screens.save()
        Me.Close()
    End Sub
    Private Sub AllowScreenPrompt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Do you want to allow game screen named " & screen.Name & " which has ID of " & screen.ID & "?"
    End Sub
End Class
