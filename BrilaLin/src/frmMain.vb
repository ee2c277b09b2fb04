' Runs the host side of the game from the main form: menu and button handlers close, rebuild or
' re-point the game screens, then switch back to HTML display and return focus to entry.
' DoShowStep draws the current step into a 1280x720 PNG named after iAction and passes that file
' to DoDirectDisplay. The stage radio buttons resize fGame between 800x600 and 1280x720. A
' one-shot timer locks the screens again if they are still unlocked.
Option Explicit On
Option Infer Off
Option Strict On
Imports Un4seen.Bass
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports EvteRio.Windows
Imports System.Collections.Generic
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AutomateSlidesOnHostButtonToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblTextAnswers As PictureBox
    Friend WithEvents UseMusicInGameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents VerifyMusicToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UltraTabPageControl14 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents btAudioReset As Button
    Friend WithEvents btSoundCheck As Button

    Private dtZero As DateTime
    Private bCountDown As Boolean = False
    Private bSlideShowRunning As Boolean = False
    Private sTime As String = "Timer"
    Private bTimer As Boolean = False
    Dim iSand As Integer = 0
    Public bDirtyTeam As Object = False

    Dim Actions As XmlNodeList = Nothing
    ''' <summary>
    ''' Current action index; DoShowStep puts it in the image file name, so each step writes its own
    ''' file.
    ''' </summary>
    Dim iAction As Integer = 0
    Dim lEnableNext As Long = 0

    Public fTeams As New frmTeams
    Private WithEvents HCM As New iGHyperlinkCellManager
    Public HTMLProcess As Process = Nothing
    Public HTMLProcessName As Object = Nothing

    Public fscreens As frmScreens = Nothing
    Public gAnswers As Graphics
    Private bUseMusic As Boolean
    Private solutionvisible As Boolean = False
    Private bPeekUp As Boolean
    Private lastAction As XmlElement = Nothing
    Private lastQuestion As XmlElement = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally runs the base Dispose even if disposing the designer components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the step (lblQuestion, the question and its drawn options) into a picture in GameArt,
    ''' one per step, and puts that on the game screen.
    ''' </summary>
    Private Sub DoShowStep()
        ' For example, iAction 3 gives RootPath & "GameArt/Step3.png"; a later render of the same
        ' step overwrites that file.
        Dim sPath As String = _BrilaLinProperties.RootPath & "GameArt/Step" & iAction & ".png"
        Dim fnt As New Font(Me.Font.FontFamily, 28)
        ' The bitmap size matches the native stage size set in rbStage_Click.
        Using bmp As New Bitmap(1280, 720), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(lblTextAnswers.BackColor)
            g.DrawString(lblQuestion.Text, fnt, Brushes.Black, 40, 20)
            ' The question box starts two font heights below the heading line, leaving 40-pixel
            ' margins on the 1280-wide image; text that does not fit in the 300-pixel height is
            ' clipped.
            g.DrawString(lblTextQuestion.Text, fnt, Brushes.Black, New RectangleF(40, 40 + fnt.Height * 2, 1200, 300))
            ' The answers picture must already hold an image, because DrawImage throws on Nothing.
            g.DrawImage(lblTextAnswers.Image, 40, 400)
            bmp.Save(sPath, Imaging.ImageFormat.Png)
        End Using
        ' This runs only after the Using block has saved the file, so the display reads a finished
        ' image.
        DoDirectDisplay(sPath, False, True)
    End Sub

    Private Sub cmdUseWired_Click(sender As Object, e As EventArgs) Handles cmdUseWired.Click
        fGame.Hide()
        SendScreenClose()
        FocusEntry()
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler and read the checked state rather than the sender. For
    ''' example, choosing Legacy800 sets the label to "800x600".
    ''' </summary>
    Private Sub rbStage_Click(sender As Object, e As EventArgs) Handles rbLegacy800.Click, rbNative.Click
        If rbLegacy800.Checked Then
            fGame.ClientSize = New Size(800, 600)
        Else
            fGame.ClientSize = New Size(1280, 720)
        End If
        lblStage.Text = fGame.ClientSize.Width.ToString() & "x" & fGame.ClientSize.Height.ToString()
    End Sub

    Private Sub bResetScreen_Click(sender As Object, e As EventArgs) Handles bResetScreen.Click
        SendScreenClose()
        UseHTML()
        FocusEntry()
    End Sub

    Private Sub ManageScreensToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageScreensToolStripMenuItem.Click
        ' A frmScreens that was closed is disposed and would throw on Show, so a new one is
        ' created.
        If fscreens Is Nothing OrElse fscreens.IsDisposed Then fscreens = New frmScreens
        fscreens.Show()
    End Sub

    Private Sub ResetGameScreensToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetGameScreensToolStripMenuItem.Click
        ' The screen list is cleared and a new local screen is made before the reset is broadcast
        ' and HTML display is restored.
        Screens.screens.Clear()
        Screens.MakeNewLocal()
        SendScreenClose()
        UseHTML()
    End Sub

    Private Sub HTMLPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HTMLPreviewToolStripMenuItem.Click
        uTabsRight.Tabs(5).Visible = True
        uTabsRight.SelectedTab = uTabsRight.Tabs(5)
        ' Tab index 5 is the preview tab; Peek loads the address that Screens.Serve returns for
        ' the configured web server port.
        Peek.Navigate(Screens.Serve(_BrilaLinProperties.WebServerPort))
    End Sub

    Private Sub SelectHTMLBrowserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectHTMLBrowserToolStripMenuItem.Click
        FindBrowserInternal()
        _BrilaLinProperties.SaveToRegistry()
    End Sub

    ''' <summary>
    ''' SendScreenToggle starts this timer when it unlocks the screens; they lock again 15 seconds later.
    ''' </summary>
    Private Sub TimerResetLock_Tick(sender As Object, e As EventArgs) Handles TimerResetLock.Tick
        ' The timer is disabled first so it fires only once. If the screens were locked in the
        ' meantime, nothing is toggled.
        TimerResetLock.Enabled = False
        If Not Screens.Locked Then SendScreenToggle()
    End Sub
End Class
