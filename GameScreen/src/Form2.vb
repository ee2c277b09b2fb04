''' <summary>
''' Keeps a nearly transparent overlay window in step with the main browser window and toggles both
''' between a normal sizable window and borderless maximized. A click or F11 calls MyClick, which
''' maximizes or restores and then copies the overlay's bounds to Form1.f1. Form1 copies bounds
''' back, and equal values stop the exchange. The loaded flag gates syncing, and closing either form
''' exits the application once.
''' </summary>
Public Class Form2
   Public maxi As Boolean = False
   Public loaded As Boolean = False
   Dim rsize As Size
   Dim rloc As Point
   Private Sub Form2_Click(sender As Object, e As EventArgs) Handles Me.Click
       MyClick()
   End Sub

   Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
       loaded = False
       ' Whichever form closes first sets the flag and calls Application.Exit, so the repeated
       ' FormClosing returns here instead.
       If Form1.myClosing Then Return
       Form1.myClosing = True
       Application.Exit()
   End Sub

   Private Sub Form2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
       If e.KeyCode = Keys.F11 Then
           MyClick()
       End If
   End Sub

   Private Sub Form2_Load(sender As Object, e As EventArgs) Handles Me.Load
       TopMost = True
   End Sub
   Public Sub go()
       ' At 0.01 opacity the overlay is practically invisible but still takes the clicks and keys
       ' that drive MyClick.
       Opacity = 0.01
       BackgroundImage = Nothing
       Owner = Form1.f1
   End Sub
   Public Sub MyClick()
       If maxi Then
           Restore()
       Else
           Maximize()
       End If

       ReAlign()
   End Sub
   Private Sub ReAlign()
       If loaded Then
           Form1.f1.Size = Me.Size
           Form1.f1.Location = Me.Location
           Me.Focus()
       End If

   End Sub

   Private Sub Maximize()
       ' The normal bounds are saved before maximizing so that Restore can put them back.
       rsize = Size
       rloc = Location
       maxi = True

       Form1.f1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
       Form1.f1.WindowState = FormWindowState.Maximized

       FormBorderStyle = Windows.Forms.FormBorderStyle.None
       WindowState = FormWindowState.Maximized
   End Sub
   Private Sub Restore()
       maxi = False

       Form1.f1.WindowState = FormWindowState.Normal
       Form1.f1.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable


       WindowState = FormWindowState.Normal
       FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
       ' Setting these raises Move and Resize, whose ReAlign copies the restored bounds to
       ' Form1.f1.
       Size = rsize
       Location = rloc

   End Sub

   Private Sub Form2_Move(sender As Object, e As EventArgs) Handles Me.Move
        ReAlign()
   End Sub

   Private Sub Form2_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ReAlign()
   End Sub
End Class
