' Runs the host's main window for a live game. Load prepares folders, asks which game to play,
' checks audio and music, fills the direct-display list, the question outline and the music list
' from the game's XML, and opens the game screen as a form, a browser page or both. A one-second
' clock then drives elapsed and remaining time, the hourglass countdown and deferred team
' refreshes. Clicks on the direct list send a file to the game screen and preview it, and the
' music commands play, restart, skip or stop tracks through the shared audio player. Closing saves
' the game, closes the browser and stops audio before temporary files are removed.
Imports System.Threading
Imports EvteRio.Windows.iGridLib
Imports Un4seen.Bass
Imports System.IO
Imports System.Xml

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Music list, built by the same PrepareGameDisplay and FillGameDisplay as the question outline
	''' but without the question columns; a click on it replays through mnuRestartSong_Click.
	''' </summary>
	Private WithEvents IGridMusic As EvteRio.Windows.iGridLib.iGrid
	Private WithEvents VMMWatcher As System.IO.FileSystemWatcher

	''' <summary>
	''' Application.Exit first closes the open forms, so frmMain_FormClosing still saves and cleans
	''' up; Environment.Exit then ends the process with code 0.
	''' </summary>
	Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
		Application.Exit()
		System.Environment.Exit(0)

	End Sub
	Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click
		Dim aDialog As New frmAbout
		aDialog.ShowDialog()
		aDialog.Dispose()
	End Sub

	Private Sub DoStartupSelection()
		Dim aDialog As New frmStartup
		aDialog.ShowDialog()
		aDialog.Dispose()
		' The rest of Load reads SelectedGame without null checks, so the application ends here
		' when the startup dialog closes without a game.
		If SelectedGame Is Nothing Then End
	End Sub


	Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' A previewed game is only viewed, so its state is not written back.
		If Not bGamePreview Then
			SelectedGame.Save(True)
		End If
		_BrilaLinProperties.SaveToRegistry()
		SendScreenClose()
		' The decrypted tracks are temporary files; the song stops first so that none is open.
		StopSong(False)
		TempFile.CleanTemp()
		Log("Exiting ..." & _BrilaLinProperties.Brand)
	End Sub

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The title is the brand followed by the major and minor version, for example version 3.2
		' gives "Brand 3.2".
		Me.Text = _BrilaLinProperties.Brand & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

		fMain = Me	  ''For static reference
		' Only one brand shows GroupBox1; every other brand hides it and names the first
		' right-hand tab after itself.
		If _BrilaLinProperties.Brand <> "DJ Trivia" Then
			uTabsRight.Tabs(0).Text = _BrilaLinProperties.Brand
			GroupBox1.Visible = False
		End If
		Log("Starting ..." & _BrilaLinProperties.Brand)

		mnuFastKeys.Checked = _BrilaLinProperties.FastKeys
		AutomateSlidesOnHostButtonToolStripMenuItem.Checked = _BrilaLinProperties.AutomateSlides
		EnableTouchScreenToolStripMenuItem.Checked = _BrilaLinProperties.TouchScreen
		SkipPlaySongToolStripMenuItem.Checked = _BrilaLinProperties.SkipPlaySong
		' Outside debug mode the properties, debug log, HTML preview and screen reset menus are
		' hidden.
		If Not _BrilaLinProperties.Debug Then
			mnuToolsProperties.Visible = False
			DebugToolStripMenuItem.Visible = False
			HTMLPreviewToolStripMenuItem.Visible = False
			ResetGameScreensToolStripMenuItem.Visible = False
		End If
		lblQuestion.Text = ""
		lblCurtainText.Text = ""
		lblRapidOutput.Text = ""
		lblTextQuestion.Text = ""
		' The answers label draws on its own bitmap of the label's size; gAnswers keeps the
		' Graphics for that bitmap for later drawing.
		lblTextAnswers.Image = New Bitmap(lblTextAnswers.Width, lblTextAnswers.Height)
		rbTextSolution.Text = ""
		gAnswers = Graphics.FromImage(lblTextAnswers.Image)
		pnlPreviewBig.Dock = DockStyle.Fill
		pnlPreviewBig.Visible = False

		' Each folder is made if it is missing before the game is chosen, so later file listings,
		' such as the Ads listing in DoPopulateDirectList, find it.
		CheckMakePath(_BrilaLinProperties.RootPath)
		CheckMakePath(_BrilaLinProperties.RootPath & "Ads")
		CheckMakePath(_BrilaLinProperties.RootPath & "Art")
		CheckMakePath(_BrilaLinProperties.RootPath & "Art/default")
		CheckMakePath(_BrilaLinProperties.RootPath & "GameArt")
		HidePath(_BrilaLinProperties.RootPath & "GameArt")
		CheckMakePath(_BrilaLinProperties.RootPath & "Games")
		CheckMakePath(_BrilaLinProperties.RootPath & "bingo")
		CheckMakePath(_BrilaLinProperties.RootPath & "bingo/music")
		CheckMakePath("C:/AMPS/")
		CheckMakePath("C:/AMPS/signal")
		CheckMakePath("C:/AMPS/vmmplay")


		DoStartupSelection()

		' In preview mode the team and score tabs and commands are disabled, matching the skipped
		' save on close.
		If bGamePreview Then
			uTabsRight.Tabs(1).Enabled = False
			uTabsRight.Tabs(2).Enabled = False
			cmdChangeTeams.Enabled = False
			mnuToolsTeams.Enabled = False
			mnuToolScores.Enabled = False
		End If

		' When the audio player did not initialize, the sound check dialog runs before the music
		' is verified and measured.
		If Not AudioTest() Then
			DoSoundCheck()
		End If

		VerifyMusic(SelectedGame, True, True)

		' The outline must be filled before the Winners or Answers choice below, because
		' FillGameDisplay sets Playing.
		DoRefreshDisplay()
		PrepareDirectGrid()
		DoPopulateDirectList()
		LoadStartup()
		tmrClock.Interval = 1000
		tmrClock.Enabled = True
		PrepareGameDisplay(IGridGameOutline, True)
		FillGameDisplay(IGridGameOutline, True)

		PrepareGameDisplay(IGridMusic, False)
		FillGameDisplay(IGridMusic, False)

		pnlSolution.Visible = False
		cmdPeek.Visible = True
		SetUpVMM(True)
		DoSetHighlight()
		DoReloadAnswers(Nothing)
		DoRefreshStatus()
		' Playing is the row of the last answered question. With two rounds of three questions the
		' outline has 8 rows (0 to 7); once the question in row 7 is answered Playing is 7, equal
		' to Count - 1, so Winners shows in place of Answers.
		If Playing < IGridGameOutline.Rows.Count - 1 Then
			uTabsRight.Tabs("Winners").Visible = False
			uTabsRight.Tabs("Answers").Visible = True
		Else
			uTabsRight.Tabs("Winners").Visible = True
			uTabsRight.Tabs("Answers").Visible = False
		End If
		' HTMLorFlash picks the game screen: "HTML" hides the form and opens the browser page,
		' "Both" keeps the form and also opens the page, "Flash" keeps only the form, "None" hides
		' the form and opens no page.
		If _BrilaLinProperties.HTMLorFlash = "HTML" Then
			HideFlashGame()
			UseHTML()
			cmdUnlockGame.Text = "Lock/Unlock"
			GroupBox2.Text = "Game Screen Controls"
			cmdResetWindow.Visible = False
			bResetScreen.Visible = True
		ElseIf _BrilaLinProperties.HTMLorFlash = "Both" Then
			UseHTML()
			GroupBox2.Text = "Debug Only Game Screen"
		ElseIf _BrilaLinProperties.HTMLorFlash = "Flash" Then
			GroupBox2.Text = "Wired Game Screen"
		ElseIf _BrilaLinProperties.HTMLorFlash = "None" Then
			HideFlashGame()
			cmdUnlockGame.Text = "Lock/Unlock"
			GroupBox2.Text = "Game Screen Controls"
		End If


		Dim screens = System.Windows.Forms.Screen.AllScreens
		Dim iScreenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
		Dim iScreenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
		' The music setting only applies when the game has tracks; otherwise its menus are hidden
		' and music stays off whatever the saved setting.
		If MusicInGame() Then
			UseMusicInGameToolStripMenuItem.Checked = _BrilaLinProperties.UseMusicInGame
			bUseMusic = _BrilaLinProperties.UseMusicInGame
		Else
			UseMusicInGameToolStripMenuItem.Visible = False
			VerifyMusicToolStripMenuItem.Visible = False
			bUseMusic = False
		End If
		' With music in the game, Next Song is hidden; mnuSetting_Click keeps this in step when
		' the setting changes.
		If bUseMusic Then
			mnuNextSong.Visible = False
		End If
	End Sub


	Private Function MusicInGame() As Boolean
		' True when the game XML has a Track element at any depth.
		If SelectedGame.XML.SelectNodes("//Track").Count > 0 Then Return True
		Return False
	End Function

	Private Sub LoadStartup()
		' Opens the game screen form just past the right edge of the main window.
		With fGame
			.Left = Me.Left + Me.Width
			.Show()
		End With
	End Sub

	Private Sub cmdLockGame_Click(sender As Object, e As EventArgs)
		LockWired()
	End Sub

	''' <summary>
	''' Saves the game screen position to the registry before locking it, then returns the host to
	''' the first tab with focus on entry.
	''' </summary>
	Private Sub LockWired()
		_BrilaLinProperties.GameLastLeft = fGame.Left
		_BrilaLinProperties.GameLastTop = fGame.Top
		_BrilaLinProperties.SaveToRegistry()
		fGame.DoLockWindow()
		cmdUseWired.Enabled = False
		cmdResetWindow.Enabled = False
		cmdUnlockGame.Enabled = True
		uTabsRight.SelectedTab = uTabsRight.Tabs(0)
		FocusEntry()
	End Sub


	Private Sub cmdResetWindow_Click(ByVal sender As System.Object,
	 ByVal e As System.EventArgs) Handles cmdResetWindow.Click

		FocusEntry()
		' Places the game screen 20 pixels below the main window's top, at its horizontal middle:
		' Left 100 and Width 800 give Left 500.
		fGame.Top = Me.Top + 20
		fGame.Left = Me.Left + (Me.Width / 2)
		_BrilaLinProperties.GameLastLeft = fGame.Left
		_BrilaLinProperties.GameLastTop = fGame.Top
		_BrilaLinProperties.SaveToRegistry()
	End Sub

	Private Sub cmdUnlockGame_Click(sender As Object, e As EventArgs) Handles cmdUnlockGame.Click
		' For HTML or no game screen the button toggles the browser screens' lock; for the form
		' screen its text holds the next action, switching between Unlock and Lock.
		If _BrilaLinProperties.HTMLorFlash = "HTML" Or _BrilaLinProperties.HTMLorFlash = "None" Then
			SendScreenToggle()
			FocusEntry()
		Else

			FocusEntry()
			If cmdUnlockGame.Text = "Unlock" Then
				cmdUseWired.Enabled = True
				cmdResetWindow.Enabled = True
				cmdUnlockGame.Text = "Lock"
				fGame.DoUnLockWindow()

			Else
				cmdUnlockGame.Text = "Unlock"
				LockWired()
			End If
		End If
	End Sub

	Private Sub DoRefreshStatus()
		sbVenue.Text = "Venue: " & SelectedGame.Venue
		sbGame.Text = "Game: " & SelectedGame.GameName
		' The team count is the number of rows in the answers grid.
		sbTeams.Text = "Teams: " & iGridAnswers.Rows.Count
		sbPlayers.Text = "Players: " & iPlayerCount
		sbHost.Text = "Host: " & HostName
	End Sub

	Private Sub DoRefreshDisplay()
		' The remaining time is shown only while a countdown runs.
		lblTimeRemaining.Visible = bCountDown
		lblRemainingLabel.Visible = bCountDown
		lblTimeRemaining.Text = PlayTimeFormat(lSecondsRemaining)
		lblTimeElapsed.Text = PlayTimeFormat(lSecondsElapsed)
		If uTabsRight.SelectedTab.Text = "Game View" Then
		End If
	End Sub

	''' <summary>
	''' Runs once a second (interval set in Load).
	''' </summary>
	Private Sub tmrClock_Tick(sender As Object, e As EventArgs) Handles tmrClock.Tick
		' Remaining time keeps falling past zero; it is reset to 0 only once it drops below -1000.
		lSecondsElapsed = lSecondsElapsed + 1
		lSecondsRemaining = lSecondsRemaining - 1
		' During the last minute of a countdown the timer display is switched on.
		If lSecondsRemaining > 0 And lSecondsRemaining < 60 And bTimer = False Then chkShowTimer.Checked = True
		If lSecondsElapsed = 160 And bTimer = False And bUseMusic = False Then
		End If
		' cmdNext, when disabled, comes back once elapsed seconds reach lEnableNext.
		If cmdNext.Enabled = False And lSecondsElapsed >= lEnableNext Then cmdNext.Enabled = True
		If lSecondsRemaining <= 0 Then
			bCountDown = False
			StopHourGlass()
		End If
		If bTimer Then DoHourglass()
		DoRefreshDisplay()
		If lSecondsRemaining < -1000 Then lSecondsRemaining = 0
		' Team changes flagged elsewhere are applied here on the next tick, without the dialog.
		If bDirtyTeam Then
			bDirtyTeam = False
			DoManageTeams(False)
		End If
	End Sub

	''' <summary>
	''' One step of the hourglass per clock tick. With iSand at 10 the caption counts 9 down to 0;
	''' the fourth tick reaches 6 and fades any song, and the eleventh reaches -1, unchecks the
	''' timer and stops any song still playing.
	''' </summary>
	Private Sub DoHourglass()
		If bTimer = False Then Exit Sub
		iSand = iSand - 1
		If iSand > -1 Then chkShowTimer.Text = sTime & " (" & iSand & ")"
		If iSand = 6 Then
			If SongPlaying() Then StopSong(True)
		End If
		If iSand < 0 Then
			chkShowTimer.Checked = False
			If SongPlaying() Then StopSong(True)
		End If
	End Sub

	''' <summary>
	''' Columns by index: 0 Use (check box), 1 Ext (hidden, file type icon), 2 Name, 3 Secs
	''' (hidden), 4 Fullpath (hidden). The click handler relies on Name being column 2.
	''' </summary>
	Private Sub PrepareDirectGrid()
		With iGridDirect
			.DefaultRow.Height = 26
			.RowMode = True
			.ReadOnly = False
			.FocusRect = False
			.SingleClickEdit = True
		End With


		Dim colUse As iGCol = iGridDirect.Cols.Add()

		With colUse
			.CellStyle.Type = iGCellType.Check
			.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
			.Width = 26
			.AllowSizing = False
			.Key = "Use"
			.Text = ""
		End With
		Dim colExt As iGCol = iGridDirect.Cols.Add
		With colExt
			.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
			.Width = 26
			.AllowSizing = False
			.Key = "Ext"
			.Text = ""
			.Visible = False
		End With

		Dim fileName As iGCol = iGridDirect.Cols.Add()
		With fileName
			.CellStyle.TextAlign = iGContentAlignment.MiddleLeft
			.Key = "Name"
			.Text = "Name"
		End With

		Dim secs As iGCol = iGridDirect.Cols.Add()
		With secs
			.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
			.Key = "Secs"
			.Text = "Secs"
			.Width = 10
			.Visible = False
		End With
		Dim fullpath As iGCol = iGridDirect.Cols.Add()
		With fullpath
			.Key = "Fullpath"
			.Text = "Fullpath"
			.Visible = False
		End With
		With iGridDirect
			.AutoResizeCols = True
			.Header.Visible = False
			.GridLines.Mode = iGGridLinesMode.None
		End With

	End Sub

	''' <summary>
	''' Rows come in three passes: the game's Information items, then Ads files whose name starts
	''' with "_", then the other Ads files, so underscore files list ahead of the rest.
	''' </summary>
	Private Sub DoPopulateDirectList()
		iGridDirect.Rows.Clear()


		''build a rowset from the games
		Dim xe As XmlElement
		For Each xe In SelectedGame.XML.SelectNodes("*/Information")
			Dim sExt As String = Path.GetExtension(xe.GetAttribute("SWF"))
			' Game items point at GameArt, named by their SWFID with the extension of their SWF
			' attribute.
			Dim fullpath As String = _BrilaLinProperties.RootPath & "GameArt/" & xe.GetAttribute("SWFID") & sExt
			Dim directrow As iGRow = iGridDirect.Rows.Add()
			directrow.Cells("Ext").Value = sExt
			directrow.Cells("Ext").ImageList = ImageList24
			' Image 1 marks .swf files, image 0 every other type.
			If sExt = ".swf" Then
				directrow.Cells("Ext").ImageIndex = 1
			Else
				directrow.Cells("Ext").ImageIndex = 0
			End If
			directrow.Cells("Ext").Flags = iGCellFlags.DisplayImage
			directrow.Cells("Name").Value = xe.GetAttribute("Name")
			directrow.Key = xe.GetAttribute("Name")
			' The instructions travel in the Name cell's AuxValue, and the item's whole XML in the
			' Fullpath cell's AuxValue.
			directrow.Cells("Name").AuxValue = xe.GetAttribute("Instructions")
			directrow.Cells("Fullpath").Value = fullpath
			directrow.Cells("Fullpath").AuxValue = xe.OuterXml
			directrow.Cells("Secs").Value = xe.GetAttribute("DisplaySecs")
			' AutoInstructions items are listed but hidden.
			If xe.GetAttribute("Type") = "AutoInstructions" Then directrow.Visible = False
		Next
		For Each aFile As String In My.Computer.FileSystem.GetFiles(_BrilaLinProperties.RootPath & "/Ads")
			Dim sFile As String = LCase(Path.GetFileNameWithoutExtension(aFile))
			If sFile.StartsWith("_") Then
				Dim spath As String = aFile
				Dim sExt As String = Path.GetExtension(aFile)
				Dim directrow As iGRow = iGridDirect.Rows.Add()
				directrow.Cells("Ext").Value = sExt
				directrow.Cells("Ext").ImageList = ImageList24
				If sExt = ".swf" Then
					directrow.Cells("Ext").ImageIndex = 1
				Else
					directrow.Cells("Ext").ImageIndex = 0
				End If
				directrow.Cells("Ext").Flags = iGCellFlags.DisplayImage
				directrow.Cells("Name").Value = sFile
				' Ads files have no display time in the XML, so they take 20 seconds.
				directrow.Cells("Secs").Value = 20
				directrow.Cells("Fullpath").Value = spath
			End If
		Next
		For Each aFile As String In My.Computer.FileSystem.GetFiles(_BrilaLinProperties.RootPath & "/Ads")
			Dim sFile As String = LCase(Path.GetFileNameWithoutExtension(aFile))
			If Not sFile.StartsWith("_") Then
				Dim sPath As String = aFile
				Dim sExt As String = Path.GetExtension(aFile)
				Dim directrow As iGRow = iGridDirect.Rows.Add()
				directrow.Cells("Ext").Value = sExt
				directrow.Cells("Ext").ImageList = ImageList24
				If sExt = ".swf" Then
					directrow.Cells("Ext").ImageIndex = 1
				Else
					directrow.Cells("Ext").ImageIndex = 0
				End If
				directrow.Cells("Ext").Flags = iGCellFlags.DisplayImage
				directrow.Cells("Secs").Value = 20
				directrow.Cells("Name").Value = sFile
				directrow.Cells("Fullpath").Value = sPath
			End If
		Next
	End Sub

	Private Sub iGridDirect_CellClick(sender As Object, e As iGCellClickEventArgs) Handles iGridDirect.CellClick
		If bSlideShowRunning Then Exit Sub
		If iGridDirect.Rows.Count < 1 Then Exit Sub
		' Only a click on the Name column shows the item.
		If e.ColIndex <> 2 Then Exit Sub
		' Shown without status; Enter in the list shows it with status.
		DoDirectDisplay(iGridDirect.CurRow.Cells("Fullpath").Text, False, True)
		DoPreviewFlash(iGridDirect.CurRow.Cells("Fullpath").Text)
		cmdNext.Text = "Return to Game"
		FocusEntry()
	End Sub

	Private Sub iGridDirect_CurRowChanged(sender As Object, e As EventArgs) Handles iGridDirect.CurRowChanged
	End Sub

	Private Sub iGridDirect_DoubleClick(sender As Object, e As EventArgs) Handles iGridDirect.DoubleClick
		If bSlideShowRunning Then Exit Sub
		If iGridDirect.Rows.Count < 1 Then Exit Sub
		DoDirectDisplay(iGridDirect.CurRow.Cells("Fullpath").Text, False, True)
		cmdNext.Text = "Return to Game"
		FocusEntry()
	End Sub

	''' <summary>
	''' bFullScreen is accepted but not used here. The file goes to both the game screen form and
	''' the browser screens, and the elapsed clock restarts.
	''' </summary>
	Private Sub DoDirectDisplay(ByVal sPath As String, ByVal bWithStatus As Boolean, ByVal bFullScreen As Boolean)
		fGame.DoFileDisplay(sPath, bWithStatus, Nothing)
		Screens.Show(sPath)
		DoResetElapsed()
	End Sub

	Private Sub DoResetElapsed()
		dtZero = Now
		lSecondsElapsed = 0
		' Showing an item re-enables cmdNext at once.
		cmdNext.Enabled = True
	End Sub

	Private Sub DoPreviewFlash(ByVal sMovie As String)
		pnlPreviewBig.Visible = True
		' The last preview is disposed, which frees its file; a file that is no picture (a Flash
		' item) previews blank, as frmGame.DoFileDisplay shows it.
		If pnlPreviewBig.BackgroundImage IsNot Nothing Then pnlPreviewBig.BackgroundImage.Dispose()
		Try
			pnlPreviewBig.BackgroundImage = Image.FromFile(sMovie)
		Catch ex As Exception
			pnlPreviewBig.BackgroundImage = Nothing
		End Try
		pnlPreviewBig.BringToFront()
		' The solution panel's visibility is kept in solutionvisible before it is hidden behind
		' the preview.
		solutionvisible = (pnlSolution.Visible)
		pnlSolution.Visible = False
	End Sub

	Private Sub iGridDirect_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles iGridDirect.KeyDown
		If bSlideShowRunning Then Exit Sub
		If e.KeyCode = Keys.Enter Then
			If iGridDirect.Rows.Count < 1 Then Exit Sub
			DoDirectDisplay(iGridDirect.CurRow.Cells("Fullpath").Text, True, True)
			DoPreviewFlash(iGridDirect.CurRow.Cells("Fullpath").Text)
			cmdNext.Text = "Return to Game"
		End If
		' Focus returns to entry after every key, not only Enter.
		FocusEntry()
	End Sub


	Private Sub PrepareGameDisplay(grid As iGrid, useQuestions As Boolean)
		With grid
			' Two temporary rows and columns let GetPreferredRowHeight measure a row; they are
			' cleared right after.
			grid.Cols.AddRange(2)   ' X columns
			grid.Rows.AddRange(2)   ' X rows

			' Set the height of all rows based on the height of the text with
			' which the header will be rendered within the 3D look style.
			grid.DefaultRow.Height = grid.GetPreferredRowHeight(True, True)

			grid.Rows.Clear()
			grid.Cols.Clear()

			'Highlight Selected Row Here

			DoSetHighlight()

			grid.Header.Visible = False   ' Hide the original grid header.

			'Add columns
			If useQuestions Then
				Dim colName As iGCol = grid.Cols.Add()
				With colName
					.Key = "Name"
					' Widths follow the question outline for both grids. The music Name column is
					' 50 narrower again, leaving room for the 50-wide PlayLength column.
					.Width = IGridGameOutline.Width - 22
				End With

			Else
				Dim colName As iGCol = grid.Cols.Add()
				With colName
					.Key = "Name"
					.Width = IGridGameOutline.Width - 72
				End With
				Dim colPlayLength As iGCol = grid.Cols.Add()
				With colPlayLength
					.Key = "PlayLength"
					.Width = 50
				End With
			End If
			' Both layouts end with hidden XML and Count columns, which FillGameDisplay fills with
			' the row's element and its number.
			Dim colXML As iGCol = grid.Cols.Add()
			With colXML
				.Key = "XML"
				.Visible = False
			End With
			Dim colCount As iGCol = grid.Cols.Add()
			With colCount
				.Key = "Count"
				.Visible = False
			End With

		End With
	End Sub

	''' <summary>
	''' Questions: a row per Round (level 0) and per GameQuestion (level 1), each with its element in
	''' XML; answered questions are shaded and Playing moves to the last of them. Music: a row per
	''' Track, with its file name and play length.
	''' </summary>
	Private Sub FillGameDisplay(grid As iGrid, useQuestions As Boolean)
		grid.Rows.Clear()
		If Not useQuestions Then
			For Each track As XmlElement In SelectedGame.XML.SelectNodes("//Track")
				With grid.Rows.Add()
					.Cells("Name").Value = Path.GetFileNameWithoutExtension(track.GetAttribute("File"))
					' The length is read by opening the track, faded in so nothing is heard.
					If fAudio._audio.Play(EnryptedFile(track), True, 0, track.GetAttribute("Key")) Then
						.Cells("PlayLength").Value = PlayTimeFormat(fAudio._audio.PlayLength())
						fAudio._audio.StopHard()
					End If
					.Cells("XML").Value = track
					' Tracks are numbered from 1 in list order.
					.Cells("Count").Value = .Index + 1
				End With
			Next
			Exit Sub
		End If
		' Playing falls back to 0 when no question has an answer.
		Playing = 0
		Dim iRound As Integer = 0
		For Each round As XmlElement In SelectedGame.XML.DocumentElement.SelectNodes("Round")
			iRound += 1
			With grid.Rows.Add()
				.Cells("Name").Value = "Round " & round.GetAttribute("Name")
				.Cells("XML").Value = round
				.Cells("Count").Value = iRound
				.TreeButton = iGTreeButtonState.Visible
				.Level = 0
			End With
			Dim iQuestion As Integer = 0
			For Each question As XmlElement In round.SelectNodes("GameQuestion")
				iQuestion += 1
				With grid.Rows.Add()
					.Cells("Name").Value = question.SelectSingleNode("Question").InnerText
					.Cells("XML").Value = question
					.Cells("Count").Value = iQuestion
					.Level = 1
					' A question counts as answered when any team under the venue has an Answer
					' with its ID.
					If SelectedGame.XML.SelectSingleNode("/Game/Venue/Team/Answer[@QuestionID='" & question.GetAttribute("ID") & "']") IsNot Nothing Then
						.CellStyle.BackColor = ReadOnlyColor
						Playing = .Index
					End If
				End With
			Next
		Next
	End Sub

	''' <summary>
	''' Watches C:/AMPS/signal, the folder an outside music player signals through.
	''' </summary>
	Private Sub SetUpVMM(enable As Boolean)
		' A new watcher is made on every call; enable only sets whether it raises events.
		VMMWatcher = New FileSystemWatcher("C:/AMPS/signal")
		VMMWatcher.EnableRaisingEvents = enable
	End Sub

	Private Function AudioTest() As Boolean
		Return fAudio._audio.bInitialized
	End Function

	Private Sub DoSoundCheck()
		Using f As New frmSoundCheck
			f.ShowDialog(Me)
		End Using
	End Sub

	Private Sub HideFlashGame()
		fGame.Hide()
	End Sub

	''' <summary>
	''' Opens the local game screen page in the browser of the WebBrowser setting.
	''' </summary>
	Private Sub UseHTML()
		Dim url As String = Screens.Serve(_BrilaLinProperties.WebServerPort)
		Try
			If _BrilaLinProperties.WebBrowser = "Default Browser" Then
				HTMLProcess = Process.Start(url)
			Else
				HTMLProcess = Process.Start(_BrilaLinProperties.WebBrowser, url)
			End If
			' The process name is kept next to the process.
			HTMLProcessName = HTMLProcess.ProcessName
		Catch ex As Exception
			ErrorMsg("Game screen browser: " & _BrilaLinProperties.WebBrowser & " " & ex.Message, ex.StackTrace, False, False)
		End Try
	End Sub

	''' <summary>
	''' Locks or unlocks the HTML game screens; TimerResetLock locks them again after an unlock.
	''' </summary>
	Private Sub SendScreenToggle()
		Screens.Locked = Not Screens.Locked
		Screens.Write()
		' The reset timer runs only while the screens are unlocked.
		TimerResetLock.Enabled = Not Screens.Locked
	End Sub

	Public Sub SendScreenClose()
		' Only a browser started by UseHTML and still running is killed.
		If HTMLProcess IsNot Nothing AndAlso Not HTMLProcess.HasExited Then
			HTMLProcess.Kill()
		End If
	End Sub

	''' <summary>
	''' Lets the host pick the game screen browser; Cancel keeps the setting.
	''' </summary>
	Public Sub FindBrowserInternal()
		Using dlg As New BrowserSelect
			If dlg.ShowDialog() = DialogResult.OK Then
				_BrilaLinProperties.WebBrowser = dlg.browserPath
			End If
		End Using
	End Sub

	Private Sub DoManageTeams(showDialog As Boolean)
		If showDialog Then fTeams.ShowDialog(Me)
		' The answers are reloaded for the last question shown, then the status bar counts are
		' refreshed.
		DoReloadAnswers(lastQuestion)
		DoRefreshStatus()
	End Sub

	Private Function SongPlaying() As Boolean
		Return fAudio._audio.bPlaying
	End Function

	Private Sub StopSong(fade As Boolean)
		If fade Then
			fAudio._audio.FadeOut()
		Else
			fAudio._audio.StopHard()
		End If
	End Sub

	Private Sub mnuToolsProperties_Click(sender As Object, e As EventArgs) Handles mnuToolsProperties.Click
		Using f As New frmProperties
			f.ShowDialog(Me)
		End Using
	End Sub

	''' <summary>
	''' The settings toggles of the Commands menu: each click flips its check and saves the
	''' settings. TouchScreen rebuilds the answer grids at its row height.
	''' </summary>
	Private Sub mnuSetting_Click(sender As Object, e As EventArgs) Handles mnuFastKeys.Click, EnableTouchScreenToolStripMenuItem.Click, SkipPlaySongToolStripMenuItem.Click, AutomateSlidesOnHostButtonToolStripMenuItem.Click, UseMusicInGameToolStripMenuItem.Click
		' One handler serves all five items: the clicked item flips, then every setting is written
		' from the current checks.
		With CType(sender, ToolStripMenuItem)
			.Checked = Not .Checked
		End With
		_BrilaLinProperties.FastKeys = mnuFastKeys.Checked
		_BrilaLinProperties.TouchScreen = EnableTouchScreenToolStripMenuItem.Checked
		_BrilaLinProperties.SkipPlaySong = SkipPlaySongToolStripMenuItem.Checked
		_BrilaLinProperties.AutomateSlides = AutomateSlidesOnHostButtonToolStripMenuItem.Checked
		' The music setting also changes the live flag and the Next Song menu.
		If sender Is UseMusicInGameToolStripMenuItem Then
			_BrilaLinProperties.UseMusicInGame = UseMusicInGameToolStripMenuItem.Checked
			bUseMusic = UseMusicInGameToolStripMenuItem.Checked
			mnuNextSong.Visible = Not bUseMusic
		End If
		_BrilaLinProperties.SaveToRegistry()
		' Touch screen changes the row height, so the answers are rebuilt for the last question.
		If sender Is EnableTouchScreenToolStripMenuItem Then DoReloadAnswers(lastQuestion)
	End Sub

	Private Sub DebugToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebugToolStripMenuItem.Click
		Dim F As New frmVerify
		F.Text = "Debug Log"
		' The log is read from disk each time the dialog opens.
		F.RichText.Text = File.ReadAllText(LogFile)
		F.ShowDialog()
	End Sub

	''' <summary>
	''' Plays the music list's current track, faded in; with no current track, the first.
	''' </summary>
	Private Sub PlaySong()
		If IGridMusic.Rows.Count = 0 Then Exit Sub
		If IGridMusic.CurRow Is Nothing Then IGridMusic.CurRow = IGridMusic.Rows(0)
		' The XML cell holds the Track element that FillGameDisplay stored.
		Dim track As XmlElement = IGridMusic.CurRow.Cells("XML").Value
		fAudio._audio.Play(EnryptedFile(track), True, 0, track.GetAttribute("Key"))
	End Sub

	Private Sub btnPlaySong_Click(sender As Object, e As EventArgs) Handles btnPlaySong.Click
		' With Skip Play Song set, the button only returns focus.
		If Not _BrilaLinProperties.SkipPlaySong Then PlaySong()
		FocusEntry()
	End Sub

	''' <summary>
	''' Restart Song plays the current track again from its start. A click on the music list makes
	''' the clicked track current, so it plays in place of the one playing.
	''' </summary>
	Private Sub mnuRestartSong_Click(sender As Object, e As EventArgs) Handles mnuRestartSong.Click, IGridMusic.Click
		StopSong(False)
		PlaySong()
	End Sub

	Private Sub mnuStopSong_Click(sender As Object, e As EventArgs) Handles mnuStopSong.Click
		StopSong(True)
	End Sub

	Private Sub mnuNextSong_Click(sender As Object, e As EventArgs) Handles mnuNextSong.Click
		' The current track is stopped at once rather than faded. Rows wrap around: in 5 tracks,
		' (4 + 1) Mod 5 = 0 moves from the last to the first. With no current row PlaySong starts
		' the first.
		StopSong(False)
		If IGridMusic.CurRow IsNot Nothing Then IGridMusic.CurRow = IGridMusic.Rows((IGridMusic.CurRow.Index + 1) Mod IGridMusic.Rows.Count)
		PlaySong()
	End Sub

	Private Sub VerifyMusicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerifyMusicToolStripMenuItem.Click
		' Unlike Load, which passes True for the last argument, the menu check passes False.
		VerifyMusic(SelectedGame, True, False)
	End Sub

	Private Sub btSoundCheck_Click(sender As Object, e As EventArgs) Handles btSoundCheck.Click
		DoSoundCheck()
		FocusEntry()
	End Sub

	Private Sub btAudioReset_Click(sender As Object, e As EventArgs) Handles btAudioReset.Click
		' The song is stopped before the audio player restarts.
		StopSong(False)
		fAudio.RestartAudio()
		FocusEntry()
	End Sub

End Class
