' Lets the user choose the path of an executable named browserName plus ".exe", or the "Default
' Browser" marker, and returns it in browserPath. Load lists the drive names in cbDrive. bSearch
' runs Search, which walks the chosen root recursively through GetFiles and adds matches to
' lPaths. While it runs, a Wait form shows progress, and its cancel flag can stop the walk.
' Picking a list entry, choosing "Windows Default Browser" or pressing bUseDefault sets
' browserPath and enables OK. Cancel resets browserPath to Nothing.
Imports System.IO

Public Class BrowserSelect
    Public browserName As String = "GameScreen"
    Public browserPath As String = Nothing
    ''' <summary>
    ''' Search creates this and GetFiles reads it, so GetFiles runs only while Search holds it open.
    ''' </summary>
    Dim fwait As Wait

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        browserPath = Nothing
        Me.Close()
    End Sub

    Private Sub BrowserSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OK_Button.Enabled = False
        browserPath = Nothing
        cbBrowser.SelectedItem = browserName
        Dim drive As DriveInfo

        For Each drive In DriveInfo.GetDrives()
            cbDrive.Items.Add(drive.Name)
        Next
        If cbDrive.Items.Count = 0 Then
            MsgBox("Could not find any drives to search")
        Else
            cbDrive.SelectedIndex = 0
        End If

    End Sub
   
    ''' <summary>
    ''' Each search starts from an empty lPaths, so only the selected browser's paths are listed.
    ''' </summary>
    Sub Search()
        lPaths.Items.Clear()
        fwait = New Wait
        fwait.Show()
        fwait.Refresh()

        Dim root As String = cbDrive.SelectedItem
        ' With no selection, the search falls back to the first listed entry.
        If root Is Nothing Then root = cbDrive.Items(0)
        ' Only these three labels are translated to special folders. Any other entry, such as a
        ' drive name like C:\, is searched as it is.
        If root = "Program Files" Then
            root = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
        ElseIf root = "Programs" Then
            root = My.Computer.FileSystem.SpecialDirectories.Programs
        ElseIf root = "Application Data" Then
            root = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        End If
        GetFiles(root, browserName + ".exe")

        If lPaths.Items.Count > 0 Then
            lPaths.SelectedIndex = 0
            OK_Button.Enabled = True
            browserPath = lPaths.SelectedItem
        End If
        fwait.Close()
        fwait.Dispose()
    End Sub
    Sub GetFiles(ByVal folder As String, ByVal filter As String)
        ' The flag is checked on entering each folder, so a cancel stops descent at the next
        ' folder, and matches already listed stay.
        If fwait.cancel Then Exit Sub
        Dim count As Integer = 0
        Dim foundFile As String
        Dim foundDir As String
        ' An error, such as from an unreadable folder, abandons the rest of that folder and its
        ' remaining subfolders, while the caller's loop goes on with the siblings.
        Try
            For Each foundFile In My.Computer.FileSystem.GetFiles(folder, FileIO.SearchOption.SearchTopLevelOnly, filter)
                lPaths.Items.Add(foundFile)
            Next
            For Each foundDir In My.Computer.FileSystem.GetDirectories(folder, FileIO.SearchOption.SearchTopLevelOnly, "*")
                count = count + 1
                ' Every 50th subfolder pumps messages so the Wait form stays responsive and a
                ' cancel can register even when details are hidden.
                If count = 50 Then
                    count = 0
                    Application.DoEvents()
                End If
                If fwait.showDetails Then
                    fwait.TextBox1.Text = foundDir
                    fwait.Refresh()
                    Application.DoEvents()
                End If
                GetFiles(foundDir, filter)
            Next
        Catch
        End Try
    End Sub
    Private Sub bSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSearch.Click
        Search()
    End Sub

    Private Sub cbBrowser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBrowser.SelectedIndexChanged
        browserName = cbBrowser.SelectedItem

        ' Only this choice sets a path directly. Other names leave browserPath as it is until a
        ' search or a list selection.
        If browserName = "Windows Default Browser" Then
            browserPath = "Default Browser"
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub bUseDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bUseDefault.Click
        browserPath = "Default Browser"
        OK_Button.Enabled = True
    End Sub


    Private Sub lPaths_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lPaths.SelectedIndexChanged
        If lPaths.Items.Count > 0 Then
            OK_Button.Enabled = True
            browserPath = lPaths.SelectedItem
        End If

    End Sub
End Class
