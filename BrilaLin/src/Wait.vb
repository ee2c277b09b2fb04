''' <summary>
''' Holds two flags for a wait form. Button1 toggles TextBox1 between shown and hidden and records
''' the choice in showDetails, while Button2 only sets cancel for other code to read.
''' </summary>
Public Class Wait
    Public showDetails As Boolean = False
    Public cancel As Boolean = False
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Button1.Text = "Show Details" Then
            Me.showDetails = True
            Button1.Text = "Hide Details"
            Me.TextBox1.Visible = True
        Else
            Me.showDetails = False
            Button1.Text = "Show Details"
            Me.TextBox1.Visible = False
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.cancel = True
    End Sub
End Class
