' Uploads each played game XML file in the Games folder to the configured web service, then
' archives or deletes it locally. The OK button handler drives the loop: it reads a file, posts it
' with the login and client fields from SetCommonParameters, and checks the XML reply for an Error
' element. Server errors go through CheckError, which throws so the per-file handler can offer to
' archive the file with a .bad suffix. A login rejection ends the whole run, and Log writes
' progress to the on-form text box.
Imports System.Xml

Public Class frmDataUpload
    ''' <summary>
    ''' Adds the fields every request carries: credentials, the current UTC time in invariant
    ''' month/day/year form, and the app version as Major.Minor, e.g. "2.5".
    ''' </summary>
    Private Sub SetCommonParameters(wc As MyWebClient)
        wc.SetPostXML("User", tbUser.Text)
        wc.SetPostXML("Pass", tbPassword.Text)
        wc.SetPostXML("Now", System.DateTime.UtcNow.ToString("MM/dd/yyyy HH:mm:ss 'GMT'", System.Globalization.CultureInfo.InvariantCulture))
        wc.SetPostXML("Version", My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString)


        If _BrilaLinProperties.Extra <> "" Then
            wc.SetPostXML("Extra", _BrilaLinProperties.Extra)
            ' Each send prepends one "|" until the value starts with "||", e.g. "abc" becomes
            ' "|abc", then "||abc", and then stays unchanged; each change is saved to the
            ' registry.
            If Not _BrilaLinProperties.Extra.StartsWith("||") Then
                _BrilaLinProperties.Extra = "|" & _BrilaLinProperties.Extra
                _BrilaLinProperties.SaveToRegistry()
            End If
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Kept disabled during the run so a second click can't start an overlapping upload;
            ' every exit path below re-enables it.
            OK_Button.Enabled = False
            Dim game_directory As New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games")
            For Each fi As IO.FileInfo In game_directory.GetFiles("*.xml")
                Dim gameName As String
                Dim ret As String
                Dim doc As XmlDocument
                Dim nodes As XmlNodeList
                Dim doArchive As Boolean
                Dim archive_dir As IO.DirectoryInfo
                Dim err As XmlNode

                Try
                    Dim gm As New Game(fi)
                    gameName = fi.Name
                    ' Unplayed games are skipped and stay in the folder untouched.
                    If gm.Played Then
                        doArchive = _BrilaLinProperties.ArchiveUploads
                        ' Demo games are never sent, but they still go through the
                        ' archive-or-purge step below.
                        If gm.GameName = "Demo" Then
                            Log("Demo Deleted ", False)
                        Else

                            Log("Uploading " & fi.Name & " ... ", False)

                            Dim r As IO.StreamReader = fi.OpenText
                            Dim content As String = r.ReadToEnd()
                            r.Close()

                            Dim wc As New MyWebClient(_BrilaLinProperties.WebService)
                            SetCommonParameters(wc)

                            wc.SetPostXML("Operation", "UploadFile")
                            wc.SetPostXML("GameXML", content)

                            ret = wc.DownloadString()

                            doc = New XmlDocument()

                            doc.LoadXml(ret)
                            nodes = doc.SelectNodes("Error")

                            ' A reply whose root is Error means the server rejected the file; any
                            ' other reply counts as success.
                            If nodes.Count > 0 Then
                                err = nodes(0).SelectSingleNode("Class")
                                ' For a missing-game reply the user chooses: No leaves the file
                                ' and its backups in place; Yes archives it even if archiving is
                                ' switched off.
                                If Not (err Is Nothing) AndAlso err.InnerText.Contains("MissingGameException") Then
                                    If MsgBox(nodes(0).SelectSingleNode("Message").InnerText & vbCr & "Archive without copying results?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                                        Log(nodes(0).InnerXml, False)
                                        Continue For
                                    Else
                                        doArchive = True
                                        Log(nodes(0).InnerXml, False)
                                    End If
                                Else
                                    CheckError(nodes)
                                End If
                            Else
                                Log(" Uploaded.", True)
                            End If
                        End If

                        If doArchive Then
                            archive_dir = New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games/Archive/")
                            archive_dir.Create()
                            ' The timestamp suffix keeps repeated archives of the same file name
                            ' from clashing, since MoveTo fails if the target already exists.
                            fi.MoveTo(_BrilaLinProperties.RootPath & "Games/Archive/" & fi.Name & "." & System.DateTime.Now.ToString("yyyyMMddhhmmssfff", System.Globalization.CultureInfo.InvariantCulture))
                            Log(" Archived.", True)
                        Else
                            fi.Delete()
                            Log(" Purged.", True)
                        End If

                        Dim backup_directory As New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games/Backup/")

                        ' Removes backup copies whose names start with the game file name, once
                        ' the file has been archived or purged.
                        For Each bfi As IO.FileInfo In backup_directory.GetFiles(gameName & "*")
                            bfi.Delete()
                        Next
                        'Save out Login Info
                        _BrilaLinProperties.User = tbUser.Text
                        _BrilaLinProperties.Password = tbPassword.Text

                    End If
                Catch ex As Exception
                    Log(ex.Message, False)
                    Dim msg As String = ex.Message.Trim()
                    ' Caps the message at 100 characters to keep the dialog short; null characters
                    ' are stripped before it is shown.
                    If msg.Length > 100 Then msg = msg.Substring(0, 100)
                    msg &= vbCr & fi.Name & vbCr & "Archive without uploading results?"

                    msg = msg.Replace(vbNullChar, "")
                    ' A login rejection stops processing all remaining files, so the user can
                    ' correct the credentials and press OK again.
                    If msg.StartsWith("Unrecognized Login") Then
                        MsgBox(ex.Message.Trim() & vbCr & "Please try again", MsgBoxStyle.Critical)
                        OK_Button.Enabled = True
                        Return
                    End If

                    If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        archive_dir = New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games/Archive/")
                        archive_dir.Create()
                        ' The ".bad" suffix marks files archived without a successful upload.
                        fi.MoveTo(_BrilaLinProperties.RootPath & "Games/Archive/" & fi.Name & "." & System.DateTime.Now.ToString("yyyyMMddhhmmssfff", System.Globalization.CultureInfo.InvariantCulture) & ".bad")
                        Log(fi.Name & " Archived.", True)
                    Else
                        Continue For
                    End If

                End Try
            Next
            Log("Process Complete.", False)
            OK_Button.Enabled = True
        Catch ex As Exception
            Log(ex.Message, False)
            MsgBox(ex.Message)
            OK_Button.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Throws with the first error's Message text, or its whole inner XML if it has none; does
    ''' nothing for an empty list.
    ''' </summary>
    Public Sub CheckError(ByVal err As XmlNodeList)
        If err.Count > 0 Then
            Dim e As XmlNode = err(0)
            Dim msg As XmlNodeList
            msg = e.SelectNodes("Message")
            If msg.Count > 0 Then
                Throw New Exception(msg(0).InnerText)
            Else
                Throw New Exception(e.InnerXml)
            End If
        End If
    End Sub

    ''' <summary>
    ''' With over True the text continues the current line, as with " Uploaded." after "Uploading x
    ''' ... "; otherwise it starts a new line.
    ''' </summary>
    Public Sub Log(ByVal message As String, Optional over As Boolean = False)
        If over Then
            tbLog.Text &= message
        Else
            tbLog.Text &= vbCrLf & message
        End If
        ' Placing the selection near the end lets ScrollToCaret bring the newest text into view.
        tbLog.Select(tbLog.Text.Length - 2, 1)
        tbLog.ScrollToCaret()
    End Sub

    Private Sub frmDataUpload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tbUser.Text = _BrilaLinProperties.User
        ' The password is read through GetPassword rather than the stored Password field.
        tbPassword.Text = _BrilaLinProperties.GetPassword()
    End Sub
End Class
