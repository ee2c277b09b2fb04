''' <summary>
''' The globals and helpers that the forms and classes share. MyApplication_Startup creates the
''' settings, the screens, the audio window and the game window before frmMain loads.
''' </summary>
Public Module Module1

    Public Enum enRegRoot
        HKEY_LOCAL_MACHINE
    End Enum

    Public Const LogFile As String = "C:/BrilaLin/BrilaLin.log"

    Public fMain As frmMain
    Public fGame As frmGame
    Public fAudio As frmAudio
    Public _BrilaLinProperties As BrilaLinProperties
    Public iniBRILALIN As XMLINI
    Public Screens As _Screens
    Public company As XmlDocument
    Public HostName As String
    Public bGamePreview As Boolean = False
    Public BadWords As Collection = Nothing
    Public GoodWords As Collection = Nothing
    Public ReadOnly ReadOnlyColor As Color = Color.Gainsboro
    Public iPlayerCount As Integer = 0
    Public lSecondsElapsed As Long = 0
    Public lSecondsRemaining As Long = 0
    Public Playing As Integer = 0

    ''' <summary>
    ''' Rounds holds one Collection per Round, keyed by Round/@Name, each with the IDs of its
    ''' GameQuestions as keys. Questions gives each GameQuestion ID its order number in the game.
    ''' </summary>
    Public Rounds As New Collection
    Public Questions As New Collection

    Private _SelectedGame As Game = Nothing

    ''' <summary>
    ''' Choosing a game rebuilds Rounds and Questions from its Round and GameQuestion elements.
    ''' </summary>
    Public Property SelectedGame As Game
        Get
            Return _SelectedGame
        End Get
        Set(ByVal value As Game)
            _SelectedGame = value
            Rounds = New Collection
            Questions = New Collection
            If value Is Nothing Then Return
            For Each round As XmlElement In value.XML.SelectNodes("/Game/Round")
                Dim inRound As New Collection
                For Each question As XmlElement In round.SelectNodes("GameQuestion")
                    inRound.Add(question.GetAttribute("ID"), question.GetAttribute("ID"))
                    Questions.Add(Questions.Count + 1, question.GetAttribute("ID"))
                Next
                Rounds.Add(inRound, round.GetAttribute("Name"))
            Next
        End Set
    End Property

    Public Sub Log(ByVal message As String)
        File.AppendAllText(LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & vbCrLf)
    End Sub

    Public Sub CheckMakePath(ByVal path As String)
        Directory.CreateDirectory(path)
    End Sub

    Public Sub HidePath(ByVal path As String)
        Dim di As New DirectoryInfo(path)
        di.Attributes = di.Attributes Or FileAttributes.Hidden
    End Sub

    ''' <summary>
    ''' Logs the message with its detail, and shows it in frmError when AlertOnError is set.
    ''' </summary>
    Public Sub ErrorMsg(ByVal message As String, ByVal detail As String, ByVal b1 As Boolean, ByVal b2 As Boolean)
        Log(message & " " & detail)
        If _BrilaLinProperties.AlertOnError Then
            Dim F As New frmError
            F.tbError.Text = message & vbCrLf & detail
            F.ShowDialog()
            F.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The settings live in iniBRILALIN; the root is ignored.
    ''' </summary>
    Public Function fnGetRegKey(ByVal root As enRegRoot, ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As String) As String
        Return iniBRILALIN.GetValue(keyPath, valueName, defaultValue)
    End Function

    Public Sub fnSaveRegKey(ByVal root As enRegRoot, ByVal keyPath As String, ByVal valueName As String, ByVal value As String)
        iniBRILALIN.SetValue(keyPath, valueName, value)
    End Sub

    ''' <summary>
    ''' Minutes and seconds, as "m:ss"; a negative count gets a leading "-".
    ''' </summary>
    Public Function PlayTimeFormat(ByVal seconds As Long) As String
        Dim sign As String = If(seconds < 0, "-", "")
        seconds = Math.Abs(seconds)
        Return sign & (seconds \ 60) & ":" & (seconds Mod 60).ToString("00")
    End Function

    ''' <summary>
    ''' Grows the grid to rowCount rows; the new rows are hidden until a caller fills them.
    ''' </summary>
    Public Sub FillRowsTo(ByVal grid As iGrid, ByVal rowCount As Integer)
        For i As Integer = grid.Rows.Count To rowCount - 1
            With grid.Rows.Add()
                .Visible = False
            End With
        Next
    End Sub

    ''' <summary>
    ''' The weekday name ("Monday") of an MM/dd/yyyy date, as Venue/@Day writes it.
    ''' </summary>
    Public Function myDayOfWeek(ByVal dateText As String) As String
        Return CType(myDayOfWeekInt(dateText), DayOfWeek).ToString()
    End Function

    ''' <summary>
    ''' 0 for Sunday to 6 for Saturday.
    ''' </summary>
    Public Function myDayOfWeekInt(ByVal dateText As String) As Integer
        Return Date.Parse(dateText, CultureInfo.InvariantCulture).DayOfWeek
    End Function

    ''' <summary>
    ''' The local encrypted file (.mp3e or .mp3eb) named by Track/@File.
    ''' </summary>
    Public Function EnryptedFile(ByVal track As XmlElement) As String
        Return _BrilaLinProperties.RootPath & "bingo/music/" & track.GetAttribute("File")
    End Function

    ''' <summary>
    ''' The download address of the track, Track/@URL.
    ''' </summary>
    Public Function CloudFile(ByVal track As XmlElement) As String
        Return track.GetAttribute("URL")
    End Function

    ''' <summary>
    ''' Checks that each Track's file exists and decrypts with its Key, and returns the report.
    ''' With showReport the report opens in frmVerify, with its Download Missing Tracks button when
    ''' tracks are missing; onlyIfMissing keeps it closed when none is.
    ''' </summary>
    Public Function VerifyMusic(ByVal game As Game, ByVal showReport As Boolean, ByVal onlyIfMissing As Boolean) As String
        Dim tracks As XmlNodeList = game.XML.SelectNodes("//Track")
        Dim missing As New Text.StringBuilder
        Dim iMissing As Integer = 0
        For Each track As XmlElement In tracks
            If Not File.Exists(EnryptedFile(track)) OrElse Not fAudio._audio.VerifyFile(EnryptedFile(track), track.GetAttribute("Key")) Then
                iMissing += 1
                missing.AppendLine("Missing: " & track.GetAttribute("File"))
            End If
        Next
        Dim report As String = tracks.Count & " tracks, " & iMissing & " missing." & vbCrLf & missing.ToString
        If showReport AndAlso (iMissing > 0 OrElse Not onlyIfMissing) Then
            Dim F As New frmVerify
            F.DownloadedGame = game
            F.btDownload.Visible = iMissing > 0
            F.RichText.Text = report
            F.ShowDialog()
        End If
        Return report
    End Function

End Module
