' Lets the user sign in to the web service, lists the company's venues and games in a grid with
' one row per venue and one checkbox column per game, and saves the checked games as XML files
' under the Games folder, together with their display-template art and, optionally, their music
' tracks. RefreshCompany stores the server reply in the shared company document, which
' FillGameTypeCombo and FillGamesGrid then read. The grid is always rebuilt in the order
' PrepareGamesGrid, FillGamesGrid, FilterGamesGrid. Every request first gets the common credential
' fields from SetCommonParameters. DownloadedGame links a freshly downloaded game file to the
' later music merge.
Imports System.Globalization
Imports System.IO
Imports System.Xml

Imports EvteRio.Windows.iGridLib

Imports Infragistics.Win.UltraWinTabControl

Public Class frmDataDownload

    Private bConnected As Boolean = False
    ''' <summary>
    ''' When True, newly offered games leave the download button disabled, so only a changed-version
    ''' game found in FillGamesGrid can enable it.
    ''' </summary>
    Private bOverlimit As Boolean = False

    ''' <summary>
    ''' Values 0 to 6 follow DayOfWeek, with Sunday as 0. The value 7 shows only rows with an empty
    ''' Day. Load overwrites the starting value with today's weekday.
    ''' </summary>
    Private iDayFilter As Integer = 7
    ''' <summary>
    ''' FillGamesGrid sets this when a listed game's version differs from the server's version.
    ''' FormClosing then offers to download that update.
    ''' </summary>
    Private bHasRecall As Boolean = False

    ''' <summary>
    ''' Yes cancels the close and runs the download, so the user must close again afterwards. No
    ''' lets the form close. Cancel keeps it open.
    ''' </summary>
    Private Sub frmDataDownload_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If bHasRecall Then

            Dim result As MsgBoxResult

            result = MsgBox("There is a game update.  Download it?", MsgBoxStyle.YesNoCancel, "Download Recalled Game")

            If result = MsgBoxResult.Yes Then

                e.Cancel = True

                cmdDownload_Click()

            ElseIf result = MsgBoxResult.No Then

            ElseIf result = MsgBoxResult.Cancel Then

                e.Cancel = True

            End If

        End If


    End Sub
    Private Sub frmDataDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dtNow As DateTime = Now
        ' The tab index is taken to equal the DayOfWeek value, so Wednesday (3) selects the fourth
        ' tab.
        Dim idow As Integer = dtNow.DayOfWeek

        iDayFilter = idow

        dayTabs.Tabs(idow).Selected = True

        tbUser.Text = _BrilaLinProperties.User
        tbPassword.Text = _BrilaLinProperties.GetPassword()
        ' This placeholder stays until RefreshCompany writes the company Name from the server
        ' reply.
        tbCompany.Text = "Needs To Be Refreshed"

        PrepareGamesGrid()

        tbPassword.Focus()
        tbPassword.Select()

        ' Music files not accessed for more than 180 days are deleted on every open of the form.
        PurgeExpiredTracks()

    End Sub

    ''' <summary>
    ''' Only clears the grid here. FillGameTypeCombo, reached through RefreshCompany, sets the
    ''' selected game type, and the selection-change handler then refills and filters the grid.
    ''' </summary>
    Private Sub DoLoginAttempt()

        PrepareGamesGrid()

        RefreshCompany()

    End Sub

    ''' <summary>
    ''' Adds the fields every request carries: credentials, the current UTC time in a fixed
    ''' invariant format ending in GMT, and the client version.
    ''' </summary>
    Private Sub SetCommonParameters(ByVal wc As MyWebClient)


        wc.SetPostXML("User", tbUser.Text)
        wc.SetPostXML("Pass", tbPassword.Text)
        wc.SetPostXML("Now", Date.UtcNow.ToString("MM/dd/yyyy HH:mm:ss 'GMT'", CultureInfo.InvariantCulture))
        wc.SetPostXML("Version", _BrilaLinProperties.Version)

        If _BrilaLinProperties.Extra <> "" Then

            wc.SetPostXML("Extra", _BrilaLinProperties.Extra)

            ' Extra is sent as it stands, then stored with one more leading bar until it begins
            ' with two. For example, "abc" is sent and saved as "|abc"; the next call sends "|abc"
            ' and saves "||abc"; after that it no longer changes.
            If Not _BrilaLinProperties.Extra.StartsWith("||") Then
                _BrilaLinProperties.Extra = "|" + _BrilaLinProperties.Extra
                _BrilaLinProperties.SaveToRegistry()
            End If


        End If

    End Sub
    Private Sub RefreshCompany()

        Dim wc As New MyWebClient(_BrilaLinProperties.WebService)

        SetCommonParameters(wc)

        wc.SetPostXML("Operation", "GetCompanyInfo")

        Try
            Dim reply As String = wc.DownloadString()
            Dim xml As New XmlDocument
            Dim nl As XmlNodeList

            xml.LoadXml(reply)

            ' A root Error element is handled in one of two ways. A login rejection shows a dialog
            ' and returns before company is touched. Any other error goes through CheckError,
            ' which throws into the Catch below.
            nl = xml.SelectNodes("Error")
            If nl.Count > 0 Then

                Dim emsg As String
                emsg = nl.Item(0).InnerText

                If emsg.Contains("Unrecognized Login") Then

                    MessageBox.Show("Your login credentials were not accepted.", "Login error", MessageBoxButtons.OK)

                    tbPassword.Focus()

                    Exit Sub

                End If

                CheckError(nl)

            End If

            Dim wel As XmlElement
            ' A Warning is logged and shown. Its presence also forces islast to True further down.
            wel = xml.SelectSingleNode("*/Warning")

            If wel IsNot Nothing Then

                Dim wmsg As String
                wmsg = wel.InnerText

                Log(wmsg)

                MessageBox.Show(wmsg, "Warning", MessageBoxButtons.OK)

            End If


            Dim ne As XmlElement

            ' The shared company document is replaced here, before the Company element is read.
            company = xml

            Log("Login accepted.  ")

            ne = xml.SelectSingleNode("*/Company")

            tbCompany.Text = ne.GetAttribute("Name")

            ' The music checkbox stays visible and checked only when UseMusic is exactly "true".
            ' Any other value, or no attribute at all, unchecks and hides it.
            If ne.HasAttribute("UseMusic") Then

                If ne.GetAttribute("UseMusic").Equals("true") Then

                    cbUseMusic.Checked = True

                Else

                    cbUseMusic.Checked = False

                    cbUseMusic.Visible = False

                End If

            Else

                cbUseMusic.Checked = False

                cbUseMusic.Visible = False

            End If

            Dim islast As Boolean

            ' islast is False only when there is no warning and ResetClockLock is "1". Every other
            ' combination gives True.
            If wel Is Nothing AndAlso ne.GetAttribute("ResetClockLock") = "1" Then
                islast = False
            Else
                islast = True
            End If

            _BrilaLinProperties.SetLast(islast)

            company.Save(_BrilaLinProperties.RootPath + "Xml/Company.xml")

            ' Credentials are stored only after the server has accepted them and the reply has
            ' been processed this far.
            _BrilaLinProperties.User = tbUser.Text
            _BrilaLinProperties.Password = tbPassword.Text
            _BrilaLinProperties.SaveToRegistry()

            ' Template art is fetched before the game-type combo is filled, which in turn triggers
            ' the grid rebuild.
            DownloadFiles(xml.SelectNodes("*/DisplayTemplate"))

            FillGameTypeCombo()

            bConnected = True

            Log("Ready.")

        Catch ex As Exception
            ' Network, XML parse and CheckError failures all land here. Each is logged and shown,
            ' and bConnected is left unchanged.
            Log(ex.Message)
            MsgBox(ex.Message)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Lists "All" followed by each distinct non-empty Type, in document order. For example, the
    ''' Types League, Demo, League and "" give All, League, Demo, with League selected.
    ''' </summary>
    Public Sub FillGameTypeCombo()

        Dim typeName As String

        cbGameType.Items.Clear()

        cbGameType.Items.Add("All")

        For Each NE As XmlElement In company.SelectNodes("*/Game")

            typeName = NE.GetAttribute("Type")

            If typeName.Length > 0 Then
                If Not cbGameType.Items.Contains(typeName) Then
                    cbGameType.Items.Add(typeName)

                End If

            End If

        Next

        If cbGameType.Items.Contains("League") Then
            cbGameType.SelectedItem = "League"
        Else
            cbGameType.SelectedItem = "All"
        End If


    End Sub

    ''' <summary>
    ''' Adds one row per Venue and one column per Game that passes the type filter. It then marks
    ''' the cells of the games returned by Game.ReadGames, either as already present or as an update
    ''' to download.
    ''' </summary>
    Public Sub FillGamesGrid()

        Dim key As String

        Dim dow As String

        For Each NE As XmlElement In company.SelectNodes("*/Venue")

            Dim row As iGRow = iGridGames.Rows.Add()

            ' The row key is Name, a space, City, and then Day with no separator. For example,
            ' "Hall", "Town" and "Friday" give "Hall TownFriday". The lookup further down rebuilds
            ' the key as Venue plus a weekday name.
            row.Key = NE.GetAttribute("Name") + " " + NE.GetAttribute("City") + NE.GetAttribute("Day")

            row.Cells("Venue").Value = NE.GetAttribute("Name") + " " + NE.GetAttribute("City")

            row.Cells("Venue").Selectable = iGBool.True

            ' It makes no sense to allow editing of the text...
            row.Cells("Venue").ReadOnly = iGBool.True

            ' The venue ID kept in the row Tag is later sent as VenueID and becomes part of the
            ' game file name.
            row.Tag = NE.GetAttribute("ID")


            row.Cells("Day").Value = NE.GetAttribute("Day")

        Next

        iGridGames.Cols(0).AutoWidth()

        ' The recall flag and the download button are worked out again on every fill.
        bHasRecall = False

        cmdDownload.Enabled = False


        For Each ne As XmlElement In company.SelectNodes("*/Game")

            ' "All" includes every type except Demo. A specific type includes only games of that
            ' type, so Demo games appear only when Demo is selected.
            If (cbGameType.SelectedItem = "All" And Not ne.GetAttribute("Type") = "Demo") OrElse cbGameType.SelectedItem = ne.GetAttribute("Type") Then

                Dim col As iGCol

                ' The default header is the weekday name, a line break, then the date. League
                ' games keep this default.
                key = myDayOfWeek(ne.GetAttribute("Scheduled")) + vbCrLf + ne.GetAttribute("Scheduled")

                If ne.GetAttribute("Type") = "Demo" Then

                    key = "Demo"

                    ' The Demo date is rewritten to today in the in-memory company document, so
                    ' the column Tag and the file name both carry today's date.
                    ne.SetAttribute("Scheduled", Date.Now.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture))

                ElseIf ne.GetAttribute("Type").StartsWith("Feature") Then

                    key = ne.GetAttribute("Name")

                ElseIf ne.GetAttribute("Type") = "League" Then


                Else

                    key = ne.GetAttribute("Name")

                    ' Drops the Name up to its first space. For example, "Week 12" becomes "12". A
                    ' Name with no space gives IndexOf -1, so the whole name is kept.
                    key = key.Substring(key.IndexOf(" ") + 1)

                    key = key + vbCrLf + ne.GetAttribute("Scheduled")

                End If


                ' The column key is the game ID, which the matching step further down compares
                ' with game.ID.
                col = iGridGames.Cols.Add(ne.GetAttribute("ID"), key)

                col.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap

                col.CellStyle.TextAlign = iGContentAlignment.MiddleCenter

                col.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter

                col.AutoWidth()

                col.CellStyle.Selectable = iGBool.True

                If ne.HasAttribute("Version") Then

                    ' The Tag holds "ID,Version,Scheduled,Type", with a missing Version stored as
                    ' 0. Field 1 is compared with the listed game's version, field 2 is used for
                    ' date matching and file names, and field 3 drives the Feature test in
                    ' FilterGamesGrid.
                    col.Tag = ne.GetAttribute("ID") + "," + ne.GetAttribute("Version") + "," + ne.GetAttribute("Scheduled") + "," + ne.GetAttribute("Type")

                Else

                    col.Tag = ne.GetAttribute("ID") + ",0," + ne.GetAttribute("Scheduled") + "," + ne.GetAttribute("Type")

                End If

                Dim cell As iGCell

                ' Each cell of the new game column starts as an unchecked, editable checkbox.
                For Each cell In col.Cells

                    If cell.ColIndex <> iGridGames.Cols("Day").Index Then
                        cell.Value = False
                        cell.Type = iGCellType.Check
                        cell.ReadOnly = iGBool.False
                        cell.Selectable = iGBool.False
                        cmdDownload.Enabled = Not bOverlimit
                    Else
                        cell.Type = iGCellType.Text
                    End If

                Next

            End If

        Next

        ' Fill republisheds.

        Dim games As Collection

        ' The recall flag and the button state set below come from these games.
        games = Game.ReadGames(Nothing, True)

        For Each game As Game In games

            Dim gdow As String
            gdow = game.ScheduledString

            dow = myDayOfWeek(game.ScheduledString)

            ' Demo games are matched against today's date, in line with the Scheduled rewrite
            ' above.
            If game.GameName = "Demo" Then
                dow = myDayOfWeek(Date.Now.ToShortDateString())
                gdow = Date.Now.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture)
            End If

            ' When a row is keyed by the bare Venue, that row is used. Otherwise the venue plus
            ' the weekday name of the game date is used.
            If iGridGames.Rows.KeyExists(game.Venue) Then
                dow = ""
            End If

            For Each col As iGCol In iGridGames.Cols

                If Not col.Tag Is Nothing Then

                    Dim vals As String() = col.Tag.ToString().Split(","c)

                    ' A game matches a column by ID. A game with ID 0 matches instead by an
                    ' identical Scheduled string. In both cases the target row must exist.
                    If ((col.Key = game.ID) Or (game.ID = 0.0 And gdow = vals(2))) AndAlso iGridGames.Rows.KeyExists(game.Venue + dow) Then

                        Dim cell As iGCell

                        cell = col.Cells(game.Venue + dow)


                        ' With the same version, the cell becomes the text "x" and keeps the game
                        ' in AuxValue, so the download loop, which only takes checkbox cells,
                        ' skips it. With a different version, the cell becomes a checked,
                        ' read-only checkbox, which the next download re-fetches.
                        If vals(1) = game.Version Then

                            cell.AuxValue = game

                            cell.Type = iGCellType.Text
                            cell.Value = "x"
                            cell.Selectable = iGBool.False
                            cell.ReadOnly = iGBool.False

                        Else

                            cell.Value = True
                            cell.Type = iGCellType.Check
                            cell.ReadOnly = iGBool.True
                            cell.Selectable = iGBool.False

                            cmdDownload.Enabled = True
                            bHasRecall = True


                        End If

                    End If

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Shows the rows whose Day text contains the selected weekday name, ignoring case, and the
    ''' columns scheduled for that weekday. Filter 7 shows rows with an empty Day and all game
    ''' columns.
    ''' </summary>
    Private Sub FilterGamesGrid()

        Dim visible As Integer = 0

        Dim day As String = ""

        Select Case iDayFilter
            Case 0
                day = "sunday"
            Case 1
                day = "monday"
            Case 2
                day = "tuesday"
            Case 3
                day = "wednesday"
            Case 4
                day = "thursday"
            Case 5
                day = "friday"
            Case 6
                day = "saturday"
            Case Else
                day = "day"
        End Select


        For Each row As iGRow In iGridGames.Rows
            Dim bvis As Boolean = False

            If iDayFilter = 7 Then
                If row.Cells("day").Text <> "" Then
                    bvis = False
                Else
                    bvis = True
                End If

            Else
                ' Contains means a Day text that holds several weekday names matches each of them.
                bvis = row.Cells("day").Text.ToLower.Contains(day)

            End If

            row.Visible = bvis

            If bvis Then
                visible += 1
            End If


        Next

        For Each col As iGCol In iGridGames.Cols

            Dim key As String = col.Key

            ' Venue and Day have no Tag, so this default keeps the vals(2) and vals(3) lookups
            ' within range.
            Dim vals As String() = {"0", "0", "0", "0"}

            If Not iGridGames.Cols(key).Tag Is Nothing Then
                vals = iGridGames.Cols(key).Tag.ToString().Split(","c)
            End If

            Dim binc As Boolean = False

            If key = "Venue" Then
                binc = True
            ElseIf key = "Day" Then
                binc = True
            ElseIf vals(3).StartsWith("Feature") Then
                binc = True
            ElseIf iDayFilter = 7 Or myDayOfWeekInt(vals(2)) = iDayFilter Then
                binc = True
            End If

            ' When no row is visible, every column is hidden, including Venue and Day.
            col.Visible = binc And (visible > 0)

        Next
    End Sub

    ''' <summary>
    ''' With over True the message continues the current line, which is how progress dots are drawn.
    ''' Otherwise it starts a new line. The selection and scroll keep the newest text in view.
    ''' </summary>
    Public Sub Log(message As String, Optional over As Boolean = False)

        If over Then
            tbLog.Text += message
        Else
            tbLog.Text += vbCrLf
            tbLog.Text += message
        End If


        tbLog.Select(tbLog.Text.Length - 2, 1)

        tbLog.ScrollToCaret()


    End Sub

    ''' <summary>
    ''' Set by DownloadFiles(String) and MergeTracks. cmdDownload_Click reads it to decide on the
    ''' music merge.
    ''' </summary>
    Public DownloadedGame As Game = Nothing

    ''' <summary>
    ''' Reads the saved game file. If the file is XML, a root Error element throws through
    ''' CheckError into the caller's Catch, before any Game is built. Unless RadioButton3 is
    ''' checked, it then fetches the game's display-template art.
    ''' </summary>
    Public Sub DownloadFiles(GameFile As String)

        Dim fi As IO.FileInfo

        fi = New IO.FileInfo(GameFile)

        Dim sr As IO.StreamReader = fi.OpenText()
        Dim st As String = sr.ReadToEnd

        sr.Close()

        If st.StartsWith("<") Then
            Dim xdoc As New XmlDocument
            xdoc.LoadXml(st)

            CheckError(xdoc.SelectNodes("Error"))
        End If


        DownloadedGame = New Game(GameFile)

        If Not (RadioButton3.Checked) Then

            DownloadFiles(DownloadedGame.XML.SelectNodes("*/DisplayTemplate"))

        End If

    End Sub

    ''' <summary>
    ''' Does nothing for an empty list. Otherwise it throws with the first error's first Message
    ''' text, or with the error's inner XML when there is no Message child.
    ''' </summary>
    Public Sub CheckError(err As XmlNodeList)

        If err.Count > 0 Then
            Dim node As XmlNode

            node = err.Item(0)

            Dim msgs As XmlNodeList

            msgs = node.SelectNodes("Message")

            If msgs.Count > 0 Then

                Log(msgs(0).InnerText)

                Throw New Exception(msgs(0).InnerText)

            Else

                Throw New Exception(node.InnerXml)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Saves each binary under GameArt. When UseName is "true" the server Name is kept; otherwise
    ''' the file is named by ID plus the extension of Name, so ID 42 with Name "logo.png" becomes
    ''' "42.png".
    ''' </summary>
    Public Sub DownloadFiles(bins As XmlNodeList)

        Dim bs As Int32 = 0

        Log("Downloading support files, Please wait ...")

        Dim fname As String
        Dim fi As FileInfo

        For Each ne As XmlElement In bins

            bs += 1
            fname = ne.GetAttribute("Name")

            If ne.GetAttribute("UseName").Equals("true") Then

                fname = _BrilaLinProperties.RootPath + "GameArt/" + fname

            Else
                fname = _BrilaLinProperties.RootPath + "GameArt/" + ne.GetAttribute("ID") + fname.Substring(fname.LastIndexOf("."))

            End If

            ' Rejects names that resolve outside GameArt, such as "../x.png" with UseName set.
            If Not IsInsideFolder(fname, _BrilaLinProperties.RootPath + "GameArt") Then

                Log("Skipped file with invalid name: " + ne.GetAttribute("Name"))

                Continue For

            End If

            fi = New FileInfo(fname)

            ' RadioButton1 forces every file to download again. Otherwise a file is fetched when
            ' it is missing, or when its last-write time or size differs from FileModified or
            ' FileSize.
            If RadioButton1.Checked Then

                Log(".", True)

                DownloadFile(ne, fname)

            ElseIf Not fi.Exists Then

                Log(".", True)

                DownloadFile(ne, fname)

            Else

                If fi.LastWriteTime <> DateTime.Parse(ne.GetAttribute("FileModified"), CultureInfo.InvariantCulture) _
                    OrElse fi.Length <> ne.GetAttribute("FileSize") Then

                    Log(".", True)

                    DownloadFile(ne, fname)

                End If

            End If


        Next

        Log(" Complete. ", True)

    End Sub
    ''' <summary>
    ''' Posts GetFile with the BinaryID and gives the client the target path. It then stamps
    ''' LastWriteTime with FileModified, so an unchanged file compares as current in DownloadFiles
    ''' next time. A failure is logged and shown but not rethrown, so the caller's loop moves on to
    ''' the next file.
    ''' </summary>
    Public Sub DownloadFile(f As XmlElement, filename As String)

        Dim wc As MyWebClient


        wc = New MyWebClient(_BrilaLinProperties.WebService, filename)

        SetCommonParameters(wc)


        wc.SetPostXML("Operation", "GetFile")

        wc.SetPostXML("BinaryID", f.GetAttribute("ID"))

        Try
            wc.Download()

            Dim info As New FileInfo(filename)

            info.LastWriteTime = DateTime.Parse(f.GetAttribute("FileModified"), CultureInfo.InvariantCulture)

        Catch ex As Exception

            Log(ex.Message, True)

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid with only Venue at index 0 and Day at index 1. Game columns are appended
    ''' after these, and the ColIndex &gt; 0 test in cmdDownload_Click relies on this order.
    ''' </summary>
    Private Sub PrepareGamesGrid()

        With iGridGames

            .Rows.Clear()

            .Cols.Clear()

            .DefaultRow.Height = 40

            .RowMode = False

            .SingleClickEdit = True

            .FocusRect = False

            .Header.Height = 40

            .Header.AutoHeight()

            Dim c As iGCol

            c = .Cols.Add()

            c.ColHdrStyle.TextFormatFlags = iGStringFormatFlags.NoWrap

            c.CellStyle.TextAlign = iGContentAlignment.MiddleLeft

            c.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter

            c.Key = "Venue"

            c = Nothing

            c = .Cols.Add()

            c.Key = "Day"

            ' The header is set to the longest weekday name while AutoWidth runs, then renamed, so
            ' the column is wide enough for any day.
            c.Text = "Wednesday"

            c.CellStyle.TextAlign = iGContentAlignment.MiddleLeft

            c.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter

            c.Visible = True

            c.AutoWidth()

            c.Text = "Day"

            c = Nothing

            .AutoResizeCols = False

        End With

    End Sub

    Private Sub tbPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles tbPassword.KeyDown

        If e.KeyCode = Keys.Return Then

            ' Handled and SuppressKeyPress keep Enter from reaching the text box once the login
            ' has been started.
            e.Handled = True

            DoLoginAttempt()

            e.SuppressKeyPress = True

        End If

    End Sub

    ''' <summary>
    ''' Any change of game type rebuilds the grid from scratch.
    ''' </summary>
    Private Sub cbGameType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbGameType.SelectedIndexChanged
        PrepareGamesGrid()
        FillGamesGrid()
        FilterGamesGrid()
    End Sub


    Private Sub DoProcessWebArt()

        Log("Art is current.")

    End Sub

    Private Sub dayTabs_SelectedTabChanged(sender As Object, e As SelectedTabChangedEventArgs) Handles dayTabs.SelectedTabChanged
        ' The tab Tag holds 0 to 7, the same values as iDayFilter.
        Dim idow As Integer = dayTabs.SelectedTab.Tag

        iDayFilter = idow

        FilterGamesGrid()

    End Sub

    Private Sub iGridGames_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles iGridGames.RequestEdit

        ' Day cells cannot be edited. Requests to edit game cells follow the grid's default
        ' behaviour.
        If e.ColIndex = iGridGames.Cols("Day").Index Then
            e.DoDefault = False
            Exit Sub
        End If

    End Sub


    Private Sub cmdRefreshCompany_Click(sender As Object, e As EventArgs) Handles cmdRefreshCompany.Click

        DoLoginAttempt()

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click

        Close()

    End Sub
    Private Sub cmdDownload_Click(sender As Object, e As EventArgs) Handles cmdDownload.Click

        cmdDownload_Click()


    End Sub
    ''' <summary>
    ''' Does nothing until company has been loaded. It downloads every checked checkbox cell outside
    ''' the Venue column, which covers both offered games the user ticked and version updates
    ''' already checked.
    ''' </summary>
    Private Sub cmdDownload_Click()

        Dim fi As FileInfo
        Dim wc As MyWebClient

        If IsNothing(company) Then
            Exit Sub
        End If

        Dim iDownloaded As Integer = 0

        For Each cell As iGCell In iGridGames.Cells

            If cell.ColIndex > 0 AndAlso cell.Type = iGCellType.Check AndAlso cell.Value = True Then

                Dim val As String = cell.Col.Tag.ToString()

                Dim vals As String() = val.Split(","c)

                Dim gameid As String = vals(0)

                Dim scheduled As DateTime = DateTime.Parse(vals(2), CultureInfo.InvariantCulture)

                Dim recall As String = ""

                Dim fname As String

                ' The file name is the scheduled date as yyyyMMdd, venue ID, game ID and version.
                ' For example, venue 15, game 42, version 3 gives "<yyyyMMdd>_15_42,3.xml".
                fname = _BrilaLinProperties.RootPath + "Games/" + scheduled.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "_" & cell.Row.Tag & "_" & vals(0) & "," & vals(1) & ".xml"

                Dim sname As String = "Game " + scheduled.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "_" & cell.Row.Tag & "_" & vals(0) & "," & vals(1)

                If Not IsInsideFolder(fname, _BrilaLinProperties.RootPath + "Games") Then

                    Log("Skipped game with invalid name: " + sname)

                    Continue For

                End If

                fi = New FileInfo(fname)

                If fi.Exists Then
                    ' Answering No stops the whole batch and leaves the grid as it was.
                    If MsgBox(fname + " exists.  Replace?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

                fi.Delete()

                Dim di As New DirectoryInfo(_BrilaLinProperties.RootPath + "Games")

                Dim olds As FileInfo()

                ' Every version of the same date, venue and game is moved to Archive with a
                ' timestamp suffix. Their names are joined into recall and sent to the server.
                olds = di.GetFiles(scheduled.ToString("yyyyMMdd", CultureInfo.InvariantCulture) + "_" & cell.Row.Tag & "_" & vals(0) & ",*.xml")

                Dim fo As FileInfo

                Dim dia As DirectoryInfo

                For Each fo In olds

                    dia = New DirectoryInfo(_BrilaLinProperties.RootPath + "Games/Archive/")

                    dia.Create()

                    recall += fo.Name

                    fo.MoveTo(_BrilaLinProperties.RootPath + "Games/Archive/" + fo.Name + "." + DateTime.Now.ToString("yyyyMMddhhmmssfff", CultureInfo.InvariantCulture))

                Next

' Each retry builds a fresh client and posts all parameters again.
Retry:
                ' The game is written to a ".downloading" name and renamed only after it has been
                ' parsed, its art fetched and its music merged. A final-named file therefore
                ' appears only for a download that got that far.
                wc = New MyWebClient(_BrilaLinProperties.WebService, fname + ".downloading")

                SetCommonParameters(wc)

                wc.SetPostXML("Operation", "GetGame")

                wc.SetPostXML("VenueID", cell.Row.Tag)

                wc.SetPostXML("GameID", gameid)

                wc.SetPostXML("Recall", recall)

                Dim bUseMusic As String

                bUseMusic = "false"

                If cbUseMusic.Checked Then
                    bUseMusic = "true"
                End If


                wc.SetPostXML("UseMusic", bUseMusic)

                Try

                    Log("Downloading  " + sname + "  Please Wait ... ")

                    wc.Download()

                    DownloadFiles(fname + ".downloading")

                    If cbUseMusic.Checked And HasMusic(DownloadedGame) Then

                        MergeTracks(DownloadedGame)

                    End If

                    My.Computer.FileSystem.MoveFile(fname + ".downloading", fname)

                    Log("Download Complete")

                    iDownloaded += 1

                    ' Persist login.

                    _BrilaLinProperties.User = tbUser.Text
                    _BrilaLinProperties.Password = tbPassword.Text


                Catch ex As Exception

                    Log(ex.Message, True)

                    ' A purchase problem opens frmPurchase and retries if that form's Retry is
                    ' True. Otherwise the loop goes on to the next cell. For other errors, Cancel
                    ' also goes on to the next cell and Retry repeats the download.
                    If ex.Message.StartsWith("Purchase Problem:") Then

                        Dim F As New frmPurchase

                        F.lErrorText.Text = ex.Message

                        F.ShowDialog()

                        Dim bretry As Boolean = F.Retry

                        F.Dispose()

                        If bretry Then

                            GoTo Retry

                        End If

                    ElseIf MsgBoxResult.Cancel = MsgBox("An error occurred while downloading. " + ex.Message, MsgBoxStyle.RetryCancel, "Download Exception") Then
                    Else

                        GoTo Retry

                    End If

                End Try

            End If

        Next

        ' The grid is rebuilt so that the downloaded games now show as "x".
        PrepareGamesGrid()

        FillGamesGrid()

        FilterGamesGrid()

        If iDownloaded > 0 Then
            Log("  All Downloads Complete.", True)
        End If


    End Sub

    ''' <summary>
    ''' Both paths are made absolute, and the folder is given a trailing separator. This means
    ''' "GameArt2\x" is not counted as inside "GameArt". The comparison is ordinal and ignores case.
    ''' </summary>
    Private Function IsInsideFolder(candidate As String, folder As String) As Boolean

        Dim full As String = IO.Path.GetFullPath(candidate)
        Dim baseDir As String = IO.Path.GetFullPath(folder)

        If Not baseDir.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
            baseDir += IO.Path.DirectorySeparatorChar
        End If

        Return full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)

    End Function

    Public Function HasMusic(game As Game) As Boolean

        ' True when a Track element exists anywhere in the game document.
        Return game.XML.SelectNodes("//Track").Count > 0

    End Function

    ''' <summary>
    ''' A single progress form is reused for every merge. It is shown and hidden, never recreated.
    ''' </summary>
    Dim fProgress2 As New frmProgress2

    ''' <summary>
    ''' Counts the missing tracks, shows progress while downloading them, and logs the VerifyMusic
    ''' result. It saves the game whether or not the downloads succeeded, and returns False after
    ''' showing frmVerify when they did not.
    ''' </summary>
    Public Function MergeTracks(game As Game) As Boolean

        Dim bSuccess As Boolean = True
        Dim sb As New Text.StringBuilder

        Dim iCurrentTrack As Integer = 0

        Dim iMissingTracks As Integer = CountMissingTracks(game)

        DownloadedGame = game

        fProgress2.pbProgress.Value1 = 0

        fProgress2.lblStatus.Text = "Downloading Game Music"

        fProgress2.pbProgress.Text = iMissingTracks & " tracks"

        fProgress2.Show()

        bSuccess = DownloadMissingTracks(iMissingTracks)

        ' This text is built before the result is known and is shown only when the downloads
        ' failed.
        sb.Append("Your current internet connection prevented DJ Trivia from downloading the required game files.  We recommend trying an alternate high-speed internet connection to download the game")

        fProgress2.Hide()

        Log(VerifyMusic(DownloadedGame, True, True))

        DownloadedGame.Save(False)

        If bSuccess Then
            Return True
        End If

        Dim F As New frmVerify
        F.RichText.Text = sb.ToString
        F.ShowDialog()
        F.Dispose()

        Return False

    End Function

    ''' <summary>
    ''' A track counts as missing when its EnryptedFile path does not exist. DownloadMissingTracks
    ''' uses the same test, so this total matches its loop.
    ''' </summary>
    Private Function CountMissingTracks(game As Game) As Integer

        Dim iCount As Integer = 0

        For Each track As XmlElement In game.XML.SelectNodes("//Track")

            Dim fi As New FileInfo(EnryptedFile(track))

            If Not fi.Exists Then
                iCount += 1
            End If

        Next

        Return iCount

    End Function
    ''' <summary>
    ''' Each missing track is tried twice. The third track that fails both tries makes the method
    ''' return False at once, while up to two such failures still return True. For example, with a
    ''' total of 4, the third track shows "3 of 4 tracks" and 75 percent.
    ''' </summary>
    Private Function DownloadMissingTracks(total As Integer) As Boolean

        Dim iLoop As Integer = 0
        Dim iFailures As Integer = 0

        For Each track As XmlElement In DownloadedGame.XML.SelectNodes("//Track")

            Dim fi As New FileInfo(EnryptedFile(track))

            If Not fi.Exists Then

                iLoop += 1

                fProgress2.pbProgress.Text = iLoop & " of " & total & " tracks"

                If Not DownloadTrack(CloudFile(track), fi, track.GetAttribute("Key")) Then
                    If Not DownloadTrack(CloudFile(track), fi, track.GetAttribute("Key")) Then

                        iFailures += 1

                        If iFailures > 2 Then
                            Return False
                        End If


                    End If
                End If

                fProgress2.pbProgress.Value1 = CInt(100 * iLoop / total)
                fProgress2.Refresh()
            End If
        Next

        Log("Downloaded " & iLoop & "tracks.")

        Return True

    End Function

    ''' <summary>
    ''' Downloads the track, then checks it against its key. A file that fails the check is deleted,
    ''' so it still counts as missing for the second try and for CountMissingTracks.
    ''' </summary>
    Public Function DownloadTrack(cloudfile As String, diskfi As FileInfo, key As String) As Boolean

        If DownloadCloudFile(cloudfile, diskfi) Then

            If fAudio._audio.VerifyFile(diskfi.FullName, key) Then
                Return True
            End If

            diskfi.Delete()
            Return False


        Else

            ' did not download.

            Return False

        End If

    End Function

    ''' <summary>
    ''' Picks the first unused temporary name, ".0.downloading", ".1.downloading" and so on, so a
    ''' leftover partial file is never reused. For example, if ".0.downloading" exists, ".1" is
    ''' used. Only a completed download is moved to the final name, and any exception is logged and
    ''' returns False.
    ''' </summary>
    Public Function DownloadCloudFile(cloudfile As String, diskfi As FileInfo) As Boolean

        Dim iLoop As Integer = 0
        Dim tmpfi As FileInfo

        tmpfi = New FileInfo(diskfi.FullName + "." + iLoop.ToString + ".downloading")

        While tmpfi.Exists
            iLoop += 1
            tmpfi = New FileInfo(diskfi.FullName + "." + iLoop.ToString + ".downloading")
        End While

        Dim wc = New MyWebClient(cloudfile, tmpfi.FullName)

        Try
            If wc.Download() Then

                ' Under Mono MoveTo trusts the Exists state that the loop above cached, so it is read again.
                tmpfi.Refresh()

                tmpfi.MoveTo(diskfi.FullName)

                Return True

            Else

                Return False

            End If

        Catch ex As Exception

            Log(ex.Message, True)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Deletes files in the music folder whose last access lies more than 180 calendar days back. A
    ''' file last accessed 181 days ago is removed, one accessed 180 days ago is kept.
    ''' </summary>
    Private Sub PurgeExpiredTracks()

        For Each fi As FileInfo In New DirectoryInfo("C:/BrilaLin/bingo/music/").GetFiles()
            Dim iDays
            iDays = DateDiff(DateInterval.Day, fi.LastAccessTime, DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            If iDays > 180 Then
                fi.Delete()
            End If
        Next

    End Sub

End Class
