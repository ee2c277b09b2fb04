' Loads game definitions from XML files in a Games folder under a root path, caches them in a
' shared collection, and answers schedule and status questions from attributes on each document's
' root element. ReadGames creates each Game through the constructors and init, which parse the
' Scheduled attribute. It moves expired games to an archive folder, and it can archive unreadable
' files after asking the user. Save stamps start and played times, moves the previous file into a
' backup folder, and then writes the document. The shared counters are reset and recounted only
' when ReadGames does a fresh read.
Imports System.Globalization
Imports System.Xml.XPath

Public Class Game
    Public XML As New Xml.XmlDocument
    Private FileName As String = Nothing
    Private Scheduled As Date
    ''' <summary>
    ''' Only ReadGames sets this; Archive and Save build their paths from RootPath instead.
    ''' </summary>
    Private Shared _Path As String
    ''' <summary>
    ''' This is the time the object was created, not the XML Started attribute, so UniqueID differs
    ''' between loads made in different seconds.
    ''' </summary>
    Private Started As Date = Date.Now
    ''' <summary>
    ''' Starts True so the first Save writes; Save returns without writing while it is False and
    ''' clears it after writing.
    ''' </summary>
    Public Dirty As Boolean = True
    Public Shared PreviewCount As Integer = 0
    Public Shared PlayCount As Integer = 0
    Public Shared PlayedCount As Integer = 0

    ''' <summary>
    ''' Stays Nothing until the first ReadGames call; later calls return this same collection unless
    ''' ForceRead is set.
    ''' </summary>
    Private Shared Games As Collection = Nothing

    Public Shared Function ReadGames(Optional ByVal Path As String = Nothing, Optional ByVal ForceRead As Boolean = False) As Collection
        ' Return All Games
        Dim FileInfo As IO.FileInfo
        Dim G As Game

        If Games Is Nothing Or ForceRead Then
            If Path Is Nothing Then
                Path = _BrilaLinProperties.RootPath
            End If
            _Path = Path


            ' Initialize
            Games = New Collection
            PreviewCount = 0
            PlayCount = 0
            PlayedCount = 0

            ' Get all files *.xml files in the Games directory
            Dim di As New IO.DirectoryInfo(_Path & "Games")
            For Each FileInfo In di.GetFiles("*.xml")

                ' Try to open the Game
                Try
                    ' A file that fails to load, or whose Scheduled attribute does not parse,
                    ' throws here and is handled by the Catch.
                    G = New Game(FileInfo)

                    ' See if Game is Old
                    If G.Old Then
                        ' Archive and Ignore 
                        Archive(FileInfo, ".old")
                        ' Old games are archived before counting, so they add to no counter and
                        ' are not listed.
                        Continue For
                    End If


                    ' Count Games Available to Play
                    If G.Playable Then
                        ' One game can add to several counters; a game scheduled today counts as
                        ' both playable and previewable.
                        PlayCount += 1
                    End If
                    If G.Previewable Then
                        PreviewCount += 1
                    End If
                    If G.Played Then
                        PlayedCount += 1
                    End If


                    ' Add game to list
                    Games.Add(G)


                Catch ex As Exception
                    Dim ErrMessage As String = ex.Message.Trim

                    ' Display error
                    If ErrMessage.Length > 100 Then ErrMessage = ErrMessage.Substring(0, 100)
                    ' If the user answers No, the file stays in place, but the game is still not
                    ' added because the Catch ends without adding it.
                    ErrMessage = ErrMessage & vbCr & FileInfo.Name & vbCr & "Archive without Playing?"
                    ErrMessage = ErrMessage.Replace(vbNullChar, "") ' Remove \0 characters from end of file (since O/S may add it to the file erroneously)

                    ' Archive and Ignore if requested
                    If MsgBox(ErrMessage, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Archive(FileInfo, ".bad")
                        Continue For
                    End If
                End Try
            Next
        End If

        Return Games

    End Function

    Public Shared Sub Archive(ByVal file As System.IO.FileInfo, ByVal Ext As String)
        Dim di As New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games/Archive/")
        di.Create()
        ' The moved file keeps its name plus a timestamp and the given extension, e.g.
        ' game.xml.<stamp>.old; hh is a 12-hour clock and fff adds milliseconds.
        file.MoveTo(_BrilaLinProperties.RootPath & "Games/Archive/" + file.Name & "." & Date.Now.ToString("yyyyMMddhhmmssfff", CultureInfo.InvariantCulture) & Ext)
    End Sub

    Public Sub New(ByVal _filename As String)
        Dim file As New System.IO.FileInfo(_filename)
        Init(file)
    End Sub

    Public Sub New(ByVal fi As IO.FileInfo)
        Init(fi)
    End Sub


    Private Sub init(ByVal file As IO.FileInfo)
        FileName = file.FullName

        ' Read Game Xml (load into game.xml)
        XML = XMLUtil.LoadXML(FileName)
        With XML.DocumentElement
            ' Date.Parse uses the current culture; a missing or bad value throws out of the
            ' constructor.
            Scheduled = Date.Parse(.GetAttribute("Scheduled"))
        End With
       
    End Sub

    Public Sub Save(Optional ByVal setPlayed As Boolean = False)

        If Not Dirty Then Return

        ' Started is written only once, so if it is first set in the same call that sets Played,
        ' both hold this same minute stamp and Played reports False.
        Dim s As String = Date.Now.ToString("MM/dd/yyyy HH:mm", CultureInfo.InvariantCulture)

        ' Force Start Attribute
        If Not XML.DocumentElement.HasAttribute("Started") Then
            XML.DocumentElement.SetAttribute("Started", s)
        End If

        ' Set Played Attributes
        If setPlayed Then
            XML.DocumentElement.SetAttribute("Played", s)
            XML.DocumentElement.SetAttribute("Finished", s)
        End If

        ' Backup and Save (just in case it is a recovery)
        Dim file As New IO.FileInfo(FileName)
        If file.Exists Then
            Dim di As New IO.DirectoryInfo(_BrilaLinProperties.RootPath & "Games/Backup/")
            di.Create()
            ' Each save first moves the existing file to Backup under a timestamped name, so the
            ' previous version is kept.
            file.MoveTo(_BrilaLinProperties.RootPath & "Games/Backup/" + file.Name & "." & Date.Now.ToString("yyyyMMddhhmmssfff", CultureInfo.InvariantCulture))
        End If
        XMLUtil.SaveXML(XML, FileName)

        If _BrilaLinProperties.VerifyXMLWrites = True Then
            ' Double Check file save (by reading file into Game again)
            Try
                ' Building a Game re-reads and re-parses the written file; the instance itself is
                ' discarded.
                Dim G As New Game(FileName)
            Catch ex As Exception
                MsgBox("Error in saved Game file (" & FileName & "): " & ex.Message)
            End Try
        End If


        Dirty = False ' Set that information is not dirty
    End Sub

    Public ReadOnly Property Venue As String
        Get
            With CType(XML.DocumentElement.SelectSingleNode("Venue"), Xml.XmlElement)
                ' Missing attributes come back as empty strings, so the result can have a stray
                ' space.
                Return .GetAttribute("Name") & " " & .GetAttribute("City")
            End With
        End Get
    End Property

    Public ReadOnly Property GameName As String

        Get
            Return XML.DocumentElement.GetAttribute("Name")
        End Get

    End Property

    Public ReadOnly Property GameType As String
        Get
            Return XML.DocumentElement.GetAttribute("Type")
        End Get
    End Property

    Public ReadOnly Property ScheduledString As String
        Get
            Return XML.DocumentElement.GetAttribute("Scheduled")
        End Get
    End Property

    Public ReadOnly Property ID As String
        Get
            If XML.DocumentElement.HasAttribute("GameID") Then
                Return XML.DocumentElement.GetAttribute("GameID")
            End If
            ' The integer 0 is converted to the string "0".
            Return 0

        End Get
    End Property
    Public ReadOnly Property Brand As String
        Get
            If XML.DocumentElement.HasAttribute("Brand") Then
                Return XML.DocumentElement.GetAttribute("Brand")
            End If
            Return ""

        End Get
    End Property
    Public ReadOnly Property UniqueID As String
        Get
            ' ID 12 gives "12." followed by the creation time as yyyyMMdd.HHmmss.
            Return ID & "." & Started.ToString("yyyyMMdd.HHmmss", CultureInfo.InvariantCulture)
        End Get
    End Property

    Public ReadOnly Property Version As String
        Get
            If XML.DocumentElement.HasAttribute("Version") Then
                Return XML.DocumentElement.GetAttribute("Version")
            End If
            Return 0
        End Get
    End Property

    Public ReadOnly Property Previewable As Boolean
        Get
            Dim CurrentDate As Date = Date.Now.Date
            ' Today's midnight is compared with Scheduled, so any Scheduled time later today still
            ' qualifies.
            If CurrentDate <= Scheduled Then
                Return True
            End If

            Return False
        End Get
    End Property


    Public ReadOnly Property Playable As Boolean
        Get
            Dim CurrentDate As Date = Date.Now

            ' Is Game Scheduled to play today
            If CurrentDate.Date = Scheduled Or GameName = "Demo" Or (GameType.StartsWith("Feature") And CurrentDate.Date <= Scheduled) Then
                Return True
            End If

            Return False

        End Get
    End Property

    Public ReadOnly Property Played() As Boolean
        Get
            ' The stamps are compared as strings, so a game whose Played value equals its Started
            ' value counts as not played.
            If Not XML.DocumentElement.HasAttribute("Started") OrElse
               Not XML.DocumentElement.HasAttribute("Played") OrElse
                XML.DocumentElement.GetAttribute("Started") = XML.DocumentElement.GetAttribute("Played") Then
                Return False
            End If

            Return True
        End Get
    End Property

    Public ReadOnly Property Old() As Boolean
        ' See if Game is old

        Get
            ' Despite the name, this is 30 days after Scheduled, so a game becomes old from the
            ' 31st day on; Demo never does.
            Dim Yesterday As Date = DateAdd(DateInterval.Day, 30, Scheduled)
            Dim CurrentDate As Date = Date.Now.Date

            If CurrentDate > Yesterday And Not GameName = "Demo" Then
                Return True
            End If

            Return False
        End Get
    End Property


End Class
