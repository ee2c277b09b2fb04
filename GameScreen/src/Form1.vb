Imports EO.WebBrowser

Public Class Form1
   Public f2 As New Form2
   ''' <summary>
   ''' Set in Load so Form2 can move and resize this window through Form1.f1.
   ''' </summary>
   Public f1 As Form1
   Public  myClosing As Boolean = False
   Private Sub Form1_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated, MyBase.Shown
       ReAlign()
   End Sub

   Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
       f2.loaded = False
       ' Mono's Application.Exit raises FormClosing again on every open form, so only the first close calls it.
       If myClosing Then Return
       myClosing = True
       Application.Exit()
   End Sub

   Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
       ' Stays minimized while the page loads, then opens at 480x270, a 16:9 size.
       Me.WindowState = FormWindowState.Minimized
       f1 = Me
       TopMost = True
       EO.WebBrowser.Runtime.AddLicense("YOUR-EO-WEBBROWSER-LICENSE-KEY")
       EO.Base.Runtime.EnableEOWP = True
       go()
   End Sub
   Private Sub go()
       ' The overlay is shown first so its stand-by image covers the screen while the page loads.
       OpenCurtain()

       Dim url As String = "https://www.quiz-night.example"
       If My.Application.CommandLineArgs.Count > 0 Then
           ' Only the first argument is used, and it replaces the default page.
           url = My.Application.CommandLineArgs.ElementAt(0)
       End If

       ' Blocks until the load finishes, so the sizing and f2.go() below run after it.
       WebView2.LoadUrlAndWait(url)


       Me.WindowState = FormWindowState.Normal
       Me.Height = 270
       Me.Width = 480
       WebControl1.Dock = DockStyle.Fill
       f2.go()




   End Sub
   Private Sub OpenCurtain()
       If Not myClosing Then
           f2.Show()
           f2.loaded = True
           ReAlign()
       End If
   End Sub

   ''' <summary>
   ''' Mirrors this window's bounds onto the overlay and raises it above this window, also once this
   ''' window is shown. Form2 copies them back, and equal values cause no further change.
   ''' </summary>
   Private Sub ReAlign()

       If f2.loaded Then
           f2.Size = Me.Size
           f2.Location = Me.Location
           f2.BringToFront()
           f2.Focus()
       End If


   End Sub

   Private Sub Form1_Move(sender As Object, e As EventArgs) Handles Me.Move
        ReAlign()
   End Sub

   Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ReAlign()
   End Sub

   Private Sub WebView2_LoadFailed(sender As Object, e As LoadFailedEventArgs) Handles WebView2.LoadFailed
       e.ErrorMessage = e.ErrorMessage & "<br><br>Uh, oh!  The Game Screen did not load properly.  :(   Please close and then reopen application to fix."
   End Sub
End Class
