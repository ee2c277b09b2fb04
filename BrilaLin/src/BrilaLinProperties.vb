' Holds the application's settings, reading each one through fnGetRegKey under RegistryPath and
' writing them back through fnSaveRegKey, with iniBRILALIN committed after SaveToRegistry and
' SetLast. The parameterless constructor first makes sure the working folders exist, opens the XML
' settings file, merges and deletes any pending update file, and only then calls LoadFromRegistry.
' The path constructor skips all of that. Flags are kept as text and exposed as Boolean
' properties. Numbers are parsed with CInt on load and turned back into text with CStr on save.
' SetLast stamps the current time and can stop the program when the stored timestamp lies in the
' future.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Design
Imports System.ComponentModel


Public Class BrilaLinProperties

    Private _Company As String

    Private _Venue As String
    Private _User As String
    Private _Password As String
    Private _RootPath As String
    Private _RegistryPath As String
    Private _WebService As String
    ''' <summary>
    ''' Flag fields hold text such as "true" or "False". Their Boolean getters compare it
    ''' case-insensitively, so both the lower-case fallbacks in LoadFromRegistry and the
    ''' "True"/"False" text that Boolean.ToString produces read back correctly.
    ''' </summary>
    Private _ArchiveUploads As String
    Private _VerifyXMLWrites As String
    Private _EnableMockPlay As String
    ''' <summary>
    ''' Filled from the encoded "Key" value in LoadFromRegistry and set to Now by SetLast; when no
    ''' key is stored it holds the default Date.
    ''' </summary>
    Private _Last As Date
    Private _Extra As String
    Private _TouchScreen As String
    Private _Brand As String
    Private _BuyLink As String
    Private _GameLastLeft As Integer
    Private _GameLastTop As Integer
    Private _HtmlGameLastLeft As Integer
    Private _HtmlGameLastTop As Integer
    Private _HTMLorFlash As String
    Private _FadeFactor As Integer
    Private _FastKeys As String
    Private _AutomateSlides As String
    Private _Debug As String
    Private _WebBrowser As String
    Private _WebServerPort As String
    Private _SkipPlaySong As String
    Private _Version As String
    Private _StopWatchAdjust As String
    Private _AlertOnError As String
    Private _UseMusicInGame As String

    Public Property AlertOnError() As Boolean
        Get
            ' Any text other than "true" in some casing reads as False: "TRUE" gives True and
            ' "yes" gives False. The setter stores "True" or "False".
            Return (_AlertOnError.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _AlertOnError = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Kept and returned as text, "1.3" when nothing else is stored; no conversion to a number
    ''' happens in this class.
    ''' </summary>
    Public Property StopWatchAdjust() As String
        Get
            Return _StopWatchAdjust
        End Get
        Set(ByVal value As String)
            _StopWatchAdjust = value
        End Set
    End Property

    Public Property HTMLorFlash() As String
        Get
            Return _HTMLorFlash
        End Get
        Set(ByVal value As String)
            _HTMLorFlash = value
        End Set
    End Property

    Public Property WebBrowser() As String
        Get
            Return _WebBrowser
        End Get
        Set(ByVal value As String)
            _WebBrowser = value

        End Set
    End Property

    ''' <summary>
    ''' The port stays text, "8085" by default, and is not checked as a number here.
    ''' </summary>
    Public Property WebServerPort() As String
        Get
            Return _WebServerPort
        End Get
        Set(ByVal value As String)
            _WebServerPort = value

        End Set
    End Property

    Public Property EnableMockPlay() As Boolean
        Get
            ' LoadFromRegistry sets the backing text from the first line of the ini file rather
            ' than from the stored EnableMockPlay value. A value set here is written by
            ' SaveToRegistry but replaced on the next load.
            Return (_EnableMockPlay.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _EnableMockPlay = value.ToString
        End Set
    End Property

    Public Property SkipPlaySong() As Boolean
        Get
            Return (_SkipPlaySong.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _SkipPlaySong = value.ToString
        End Set
    End Property

    Public Property UseMusicInGame() As Boolean
        Get
            Return (_UseMusicInGame.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _UseMusicInGame = value.ToString
        End Set
    End Property
    Public Property VerifyXMLWrites() As Boolean
        Get
            Return (_VerifyXMLWrites.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _VerifyXMLWrites = value.ToString
        End Set
    End Property

    Public Property ArchiveUploads() As Boolean
        Get
            Return (_ArchiveUploads.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _ArchiveUploads = value.ToString
        End Set
    End Property

    Public Property Company() As String
        Get
            Return _Company
        End Get
        Set(ByVal value As String)
            _Company = value
        End Set
    End Property

    Public Property TouchScreen() As Boolean
        Get
            Return (_TouchScreen.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _TouchScreen = value.ToString
        End Set
    End Property

    Public Property FastKeys() As Boolean
        Get
            Return _FastKeys.Equals("true", StringComparison.CurrentCultureIgnoreCase)
        End Get
        Set(ByVal value As Boolean)
            _FastKeys = value.ToString
        End Set
    End Property

    Public Property AutomateSlides() As Boolean
        Get
            ' Returns False when the backing text is Nothing instead of calling Equals on it; on
            ' load the value otherwise falls back to "true".
            If _AutomateSlides Is Nothing Then Return False
            Return (_AutomateSlides.Equals("true", StringComparison.CurrentCultureIgnoreCase))
        End Get
        Set(ByVal value As Boolean)
            _AutomateSlides = value.ToString
        End Set
    End Property

    Public Property Debug() As Boolean
        Get
            Return _Debug.Equals("true", StringComparison.CurrentCultureIgnoreCase)
        End Get
        Set(ByVal value As Boolean)
            _Debug = value.ToString
        End Set
    End Property

    Public Property Brand() As String
        Get
            Return _Brand
        End Get
        Set(ByVal value As String)
            _Brand = value
        End Set
    End Property

    Public Property BuyLink() As String
        Get
            Return _BuyLink
        End Get
        Set(ByVal value As String)
            _BuyLink = value
        End Set
    End Property

    Public Property Extra() As String
        Get
            Return _Extra
        End Get
        Set(ByVal value As String)
            _Extra = value
        End Set
    End Property

    Public Property Venue() As String
        Get
            Return _Venue
        End Get
        Set(ByVal value As String)
            _Venue = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return _User
        End Get
        Set(ByVal value As String)
            _User = value
        End Set
    End Property

    Public Property Password() As String
        Get
            ' The getter always returns the fixed mask, so the property grid never shows the
            ' stored password; code that needs the real value calls GetPassword.
            Return "********"
        End Get
        Set(ByVal value As String)
            ' Stores whatever text it is given, which SaveToRegistry then writes out under
            ' "Password".
            _Password = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the unmasked value held in _Password, as loaded by LoadFromRegistry or assigned
    ''' through the setter.
    ''' </summary>
    Public Function GetPassword() As String
        Return _Password
    End Function

    Public Property RootPath() As String
        Get
            Return _RootPath
        End Get
        Set(ByVal value As String)
            _RootPath = value
        End Set
    End Property

    Public Property RegistryPath() As String
        Get
            Return _RegistryPath
        End Get
        Set(ByVal value As String)
            _RegistryPath = value
        End Set
    End Property

    Public Property WebService() As String
        Get
            Return _WebService
        End Get
        Set(ByVal value As String)
            _WebService = value
        End Set
    End Property

    ''' <summary>
    ''' Hands the Date back as text through Visual Basic's implicit conversion in the current
    ''' culture's format; SetLast turns it back into a Date with CDate for its clock check.
    ''' </summary>
    Public ReadOnly Property Last() As String
        Get
            Return _Last
        End Get
    End Property

    ''' <summary>
    ''' The window position values are plain integers, saved with CStr and reloaded with CInt, each
    ''' 0 until something else is stored; FadeFactor works the same way with 1800.
    ''' </summary>
    Public Property HtmlGameLastLeft() As Integer
        Get
            Return _HtmlGameLastLeft
        End Get
        Set(ByVal Value As Integer)
            _HtmlGameLastLeft = Value
        End Set
    End Property

    Public Property HtmlGameLastTop() As Integer
        Get
            Return _HtmlGameLastTop
        End Get
        Set(ByVal Value As Integer)
            _HtmlGameLastTop = Value
        End Set
    End Property


    Public ReadOnly Property Version() As String
        Get
            Return My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
        End Get
    End Property

    Public Property GameLastLeft() As Integer
        Get
            Return _GameLastLeft
        End Get
        Set(ByVal Value As Integer)
            _GameLastLeft = Value
        End Set
    End Property

    Public Property GameLastTop() As Integer
        Get
            Return _GameLastTop
        End Get
        Set(ByVal Value As Integer)
            _GameLastTop = Value
        End Set
    End Property

    Public Property FadeFactor() As Integer
        Get
            Return _FadeFactor
        End Get
        Set(ByVal Value As Integer)
            _FadeFactor = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the working folders and iniBRILALIN before loading, because the settings file lives in
    ''' the Xml folder.
    ''' </summary>
    Public Sub New()
        ' Set before LoadFromRegistry runs, because every read there goes through RegistryPath.
        _RegistryPath = "SOFTWARE\SYMEDOR\BrilaLin\Options"
        Dim mainDir As String = ""
        Dim strWorkingFolders As String = ""
        mainDir = "C:/BrilaLin/"
        strWorkingFolders = mainDir
        ' Each folder is created only when missing; the root is checked first, then its Xml
        ' subfolder where the settings file lives.
        If Not My.Computer.FileSystem.DirectoryExists(strWorkingFolders) Then
            MkDir(strWorkingFolders)
        End If

        'Ensure this folder exists
        strWorkingFolders = mainDir & "Xml/"
        If Not My.Computer.FileSystem.DirectoryExists(strWorkingFolders) Then
            MkDir(strWorkingFolders)
        End If
        Dim defaultsFile As String = "C:/BrilaLin/Xml/SettingsDJT.xml"

        ' iniBRILALIN is assigned only here. SaveToRegistry and SetLast call Commit on it.
        iniBRILALIN = New XMLINI(defaultsFile)
        ' need to check for update now
        Dim updateFile As String = "C:/BrilaLin/Xml/SettingsDJTUpdate.xml"
        If My.Computer.FileSystem.FileExists(updateFile) Then
            'merge ini with the defaults, to inject in new defaults
            Dim iniBRILALINUpdate As XMLINI = New XMLINI(updateFile)
            ' Values from the update file are merged into the freshly opened settings, and the
            ' file is deleted right afterwards so the same update is merged once.
            iniBRILALINUpdate.MergeInto(iniBRILALIN)
            ' no longer need this file
            My.Computer.FileSystem.DeleteFile(updateFile)
        End If
        ' Loading comes last, after the folders exist and any update has been merged.
        LoadFromRegistry()
    End Sub

    ''' <summary>
    ''' Only reads the registry at path. It creates no folders, merges no update file and does not
    ''' assign iniBRILALIN.
    ''' </summary>
    Public Sub New(ByVal path As String)

        _RegistryPath = path
        LoadFromRegistry()

    End Sub

    ''' <summary>
    ''' Each value falls back to the default given here when fnGetRegKey supplies it. Last and
    ''' EnableMockPlay are not taken from their own named values.
    ''' </summary>
    Public Sub LoadFromRegistry()
        ' Each read passes HKEY_LOCAL_MACHINE, RegistryPath, the value name and a fallback text;
        ' flag fallbacks are lower-case, which the Boolean getters accept.
        _Company = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Company", "")
        _Venue = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Venue", "")
        _User = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "User", "")
        _Password = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Password", "")
        _RootPath = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "RootPath", "C:/BrilaLin/")
        _WebService = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebService", "http://games.example/BrilaLin/WebService")
        _ArchiveUploads = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "ArchiveUploads", "false")
        _VerifyXMLWrites = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "VerifyXMLWrites", "true")
        _Extra = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Extra", "")
        _TouchScreen = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "TouchScreen", "false")
        _FastKeys = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "FastKeys", "true")
        _Debug = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Debug", "false")
        _Brand = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Brand", "DJ Trivia")
        _BuyLink = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "BuyLink", "http://profiles.example/BrilaLin/CompanyProfile.jsp")
        ' CInt turns the stored text into numbers, e.g. "1800" becomes 1800 for FadeFactor; text
        ' that is not numeric makes CInt throw, and LoadFromRegistry stops at that value.
        _GameLastLeft = CInt(fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "GameLastLeft", "0"))
        _GameLastTop = CInt(fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "GameLastTop", "0"))
        _HtmlGameLastLeft = CInt(fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HtmlGameLastLeft", "0"))
        _HtmlGameLastTop = CInt(fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HtmlGameLastTop", "0"))
        _HTMLorFlash = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HTMLorFlash", "HTML")
        _FadeFactor = CInt(fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "FadeFactor", "1800"))
        _WebBrowser = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebBrowser", "C:/Program Files (x86)/DJ Trivia/GameScreen.exe")
        _WebServerPort = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebServerPort", "8085")
        _SkipPlaySong = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "SkipPlaySong", "false")
        _UseMusicInGame = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "UseMusicInGame", "true")
        _Version = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Version", "")
        _StopWatchAdjust = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "StopWatchAdjust", "1.3")
        _AlertOnError = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "AlertOnError", "false")
        _AutomateSlides = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "AutomateSlides", "true")

        Dim strData As String
        Dim strFile As String

        ' The last-run time is read back only from the "Key" value, which XMLUtil.Load turns into
        ' date text for Date.Parse; the plain "Last" value that SetLast also writes is not read
        ' here.
        Dim strLastKey As String = fnGetRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Key", "")
        If strLastKey = "" Then
            ' Nothing gives the default Date, which is never later than Now, so SetLast's clock
            ' check passes when no key is stored.
            _Last = Nothing
        Else
            Dim strKey As String = XMLUtil.Load(strLastKey)
            ' Date.Parse uses the current culture, as does the _Last.ToString text that SetLast
            ' encodes, so the stamp reads back under the same culture settings.
            _Last = Date.Parse(strKey)
        End If
        strData = ""
        strFile = "C:/BrilaLin/BrilaLin.ini"
        ' Cleared first so EnableMockPlay reads False rather than failing on Nothing when the file
        ' is missing, empty or lacks the marker.
        _EnableMockPlay = ""
        If System.IO.File.Exists(strFile) Then
            ' Display the file contents by using a StreamReader.
            ' Create an instance of StreamReader to read from a file.
            Dim sr As StreamReader = New StreamReader(strFile)
            Dim line As String
            ' Only the first line is read, and the reader is disposed at once. The marker match is
            ' case-sensitive and may sit anywhere in that line, so "#MockPlay on" turns mock play
            ' on.
            line = sr.ReadLine()
            sr.Dispose()
            If line IsNot Nothing AndAlso line.Contains("MockPlay") Then
                _EnableMockPlay = "true"
            End If
        End If


    End Sub

    ''' <summary>
    ''' Writes every field back as text under the names LoadFromRegistry reads, plus EnableMockPlay.
    ''' Integers go through CStr, and Version and StopWatchAdjust go through their properties. Last
    ''' and Key are left to SetLast, and iniBRILALIN.Commit runs once after the whole batch.
    ''' </summary>
    Public Sub SaveToRegistry()
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Company", _Company)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Venue", _Venue)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "User", _User)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Password", _Password)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "RootPath", _RootPath)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebService", _WebService)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "ArchiveUploads", _ArchiveUploads)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "VerifyXMLWrites", _VerifyXMLWrites)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "EnableMockPlay", _EnableMockPlay)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Extra", _Extra)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "TouchScreen", _TouchScreen)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "FastKeys", _FastKeys)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Debug", _Debug)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Brand", _Brand)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "BuyLink", _BuyLink)

        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "GameLastLeft", CStr(_GameLastLeft))
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "GameLastTop", CStr(_GameLastTop))
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HtmlGameLastLeft", CStr(_HtmlGameLastLeft))
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HtmlGameLastTop", CStr(_HtmlGameLastTop))
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "HTMLorFlash", _HTMLorFlash)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "FadeFactor", CStr(_FadeFactor))
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebBrowser", _WebBrowser)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "WebServerPort", _WebServerPort)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "SkipPlaySong", _SkipPlaySong)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "UseMusicInGame", _UseMusicInGame)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Version", Version)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "StopWatchAdjust", StopWatchAdjust)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "AlertOnError", _AlertOnError)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "AutomateSlides", _AutomateSlides)
        ' this is the new way
        iniBRILALIN.Commit()

    End Sub

    ''' <summary>
    ''' With check set, a stored timestamp later than now means the clock was moved back. The check
    ''' reads and updates the shared _BrilaLinProperties instance, not necessarily this one.
    ''' </summary>
    Public Sub SetLast(ByVal check As Boolean)
        If check Then
            ' If the stored stamp is tomorrow 10:00 and the clock says today, the check fails. The
            ' current time is appended to Extra after a "|" separator and saved, a message is
            ' shown, and the End statement then ends the process at once.
            If CDate(_BrilaLinProperties.Last) > Now Then
                _BrilaLinProperties.Extra = _BrilaLinProperties.Extra & "|" & Now.ToString
                _BrilaLinProperties.SaveToRegistry()
                MsgBox("Invalid System Clock Setting")
                End
            End If
        End If
        ' The new stamp is written twice: as plain text under "Last" and encoded by XMLUtil.Save
        ' under "Key". Only "Key" is read back by LoadFromRegistry, and Commit follows both
        ' writes.
        _Last = Now
        Dim value As String = _Last.ToString
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Last", value)
        fnSaveRegKey(enRegRoot.HKEY_LOCAL_MACHINE, RegistryPath, "Key", XMLUtil.Save(value))
        iniBRILALIN.Commit()
    End Sub
End Class
