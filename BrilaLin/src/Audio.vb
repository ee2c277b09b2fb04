Imports Un4seen.Bass
Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Audio

    'Player
    ' some private help vars
    Private m_MixerSynchProc As SYNCPROC                        ' the synchronizer is invoked when a currentTrack ends / changes
    Private m_MixerSyncHandle As Integer = 0                    ' handle of event which monitors the currentTrack end
    Public bPlaying As Boolean = False                        ' is a currentTrack playing?
    Public bInitialized As Boolean = False
    Public strm As Integer = 0                                  ' stream handle
    Dim len As Long                                             ' length
    Dim tLength As Single                                       ' length of the currentTrack in seconds
    Public Status As String = ""                                ' status of the player

    'Variables used to play mp3e files
    Dim _AudioPath As String = Nothing
    Dim _Key As String = ""
    'Low level file system cache
    Dim _fs As Byte() = Nothing
    Dim _fs_position As Integer = 0
    Dim _filePath As String = Nothing
    Dim _myStreamCreateUser As BASS_FILEPROCS
    Dim _fadeTimer As System.Threading.Timer                     ' FadeOut's timer, held until it fires

    Public Sub New(ByVal Handle As IntPtr)
        _myStreamCreateUser = _
            New BASS_FILEPROCS(AddressOf MyFileProcUserClose, _
                    AddressOf MyFileProcUserLength, AddressOf MyFileProcUserRead, AddressOf MyFileProcUserSeek)
        'Register our bass.net license
        InitAudio(Handle)
    End Sub

    Public Sub ReInit(ByVal Handle As IntPtr)
        'Releases all information playback
        Bass.BASS_Free()
        'Reinitializes the Bass. Must pass a hande.
        InitAudio(Handle)
    End Sub

    Private Sub InitAudio(ByVal Handle As IntPtr)
        ' Assign bass.net ID Code
        BassNet.Registration("registrant@mail.example", "BASSNET-REGISTRATION-KEY")
        'Initiallize bass. It requires you pass a Windows handle. One reason why it's in your application code
        If Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, Handle) = False Then
            bInitialized = False
            MsgBox("Audio output failed to initialize!", , "Sound Engine Error")
            Exit Sub
        Else
            bInitialized = True
        End If

        ' Create the MixerSynchProc callback
        m_MixerSynchProc = AddressOf CurrentTrackEnded
    End Sub
    Private Sub CurrentTrackEnded(ByVal MixerHandle As Integer, ByVal Channel As Integer, ByVal Data As Integer, ByVal User As System.IntPtr)
        'Free the stream, as the stop methods skip it once the flag is false
        Bass.BASS_StreamFree(Channel)
        'Set the playing flag to false so we know nothing is playing
        bPlaying = False
    End Sub
    ''' <summary>
    ''' Play a file. Check that it is valid, and exists.
    ''' </summary>
    ''' <param name="FilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Play(ByVal FilePath As String, ByVal bFade As Boolean, Optional ByVal ClipPosition As Integer = 0, Optional ByVal key As String = "") As Boolean
        'First check to see if we are currently playing a song, if so just exit
        If bPlaying = True Then Return True
        If File.Exists(FilePath) = False Then
            ErrorMsg("File Missing! >" & FilePath & "<", "", False, False)
            Return False
        End If
        strm = 0                                                           ' stream handle
        _AudioPath = FilePath
        Try
            Dim x As Integer = -1       ' Used to record the bass error code
            If _AudioPath.EndsWith(".mp3") Then
                strm = Bass.BASS_StreamCreateFile(_AudioPath, 0, 0, BASSFlag.BASS_DEFAULT) ' create the stream
            ElseIf _AudioPath.EndsWith(".mp3e") Or _AudioPath.EndsWith(".mp3eb") Then 'Mp3 Encrypted or Mp3 BinaryEncrypted 
                '' create the stream
                strm = Bass.BASS_StreamCreateFile(WriteEncrypted(_AudioPath, key), 0, 0, BASSFlag.BASS_DEFAULT)
            End If
            If strm = 0 Then
                'Bass had an error opening the file.
                Status = "Play ERROR!"
                x = CInt(Bass.BASS_ErrorGetCode()) 'p.s. in error handling you should always catch the bass error code...
                ErrorMsg("Play Error! " & x & " in " & _AudioPath, "", False, False)
                Return False
            End If
            'sync to end of stream
            m_MixerSyncHandle = Bass.BASS_ChannelSetSync(strm, _
                BASSSync.BASS_SYNC_END Or BASSSync.BASS_SYNC_MIXTIME, 0, m_MixerSynchProc, IntPtr.Zero)
            len = Bass.BASS_ChannelGetLength(strm, BASSMode.BASS_POS_BYTES)  ' length of data in bytes
            ' the length in seconds, need to convert it with Bass.BASS_ChannelBytes2Seconds
            tLength = Bass.BASS_ChannelBytes2Seconds(strm, len)
            bPlaying = True
            Status = "...Playing..."
            If ClipPosition > 0 Then
                DoJumpBySeconds(ClipPosition)
            End If
            If bFade Then
                Bass.BASS_ChannelSetAttribute(strm, BASSAttribute.BASS_ATTRIB_VOL, 0)
            End If
            Bass.BASS_ChannelPlay(strm, False)                                ' start playing
            If bFade Then
                Bass.BASS_ChannelSlideAttribute(strm, BASSAttribute.BASS_ATTRIB_VOL, 1, 2000) ' Slide volume from 0 to 1 in 2 seconds
            End If
            Return True
        Catch ex As Exception
            ErrorMsg("Audio Error: " & _AudioPath & " " & ex.Message, ex.StackTrace, False, False)
            Return False
        End Try
    End Function

    Private Sub DoJumpBySeconds(ByVal value As Integer)
        'change the position in the stream by jumping a certain value in seconds
        If Me.bPlaying Then
            Dim bytePosition As Object = Bass.BASS_ChannelSeconds2Bytes(strm, value)
            If bytePosition > -1 Then
                Dim result As Object = Bass.BASS_ChannelSetPosition(strm, bytePosition)
            End If

            'we need to re-set the channel volume, as we might have "cut off" 
            'the samples with the sync callback
            Bass.BASS_ChannelSetAttribute(strm, _
                BASSAttribute.BASS_ATTRIB_VOL, 0)
            Bass.BASS_ChannelSlideAttribute(strm, _
                BASSAttribute.BASS_ATTRIB_VOL, 1, 2000) ' Slide volume from 0 
        End If
    End Sub

    Public Sub FadeOut()
        'Start a timer that stops the music once the fade out is done
        If Me.bPlaying Then
            Bass.BASS_ChannelSlideAttribute(strm, _
                BASSAttribute.BASS_ATTRIB_VOL, 0, 6000) ' Slide volume to 0 
            _fadeTimer = New System.Threading.Timer(AddressOf DelayStop, strm, 6000, Timeout.Infinite)

        End If
    End Sub

    Public Sub DelayStop(ByVal state As Object)
        ' state is the stream that faded; a song started since the fade plays on.
        If bPlaying And state = strm Then
            bPlaying = False                                            ' nothing is playing
            Bass.BASS_ChannelStop(strm)                                  ' stop the stream
            Bass.BASS_StreamFree(strm)                                   ' free it all up
            TempFile.CleanTemp()                                         ' and delete its decrypted copy
        End If
    End Sub
    Public Sub StopHard()
        ' Stop the music NOW
        If Me.bPlaying Then
            bPlaying = False                                            ' nothing is playing
            Bass.BASS_ChannelStop(strm)                                  ' stop the stream
            Bass.BASS_StreamFree(strm)                                   ' free it all up
            TempFile.CleanTemp()                                         ' and delete its decrypted copy
        End If
    End Sub

    Public Sub StopSoft()
        If Me.bPlaying Then
            Bass.BASS_ChannelSlideAttribute(strm, _
                BASSAttribute.BASS_ATTRIB_VOL, 0, 1000) ' Slide volume to 0 
            Threading.Thread.Sleep(1000)
            bPlaying = False                                            ' nothing is playing
            Bass.BASS_ChannelStop(strm)                                  ' stop the stream
            Bass.BASS_StreamFree(strm)                                   ' free it all up
            TempFile.CleanTemp()                                         ' and delete its decrypted copy
        End If
    End Sub

    Public Sub Pause()
    End Sub

    Public Function PlayLength() As Single
        'Return the time in seconds that the stream will take to play
        Return tLength
    End Function

    Public Function StatusUpdate(ByRef percentage As Decimal) As String
        'Display the time progress of the song with percentage
        ' just some temp vars
        Dim tmp As String
        Dim tmpLen As String
        ' return nothing if stopped
        If Me.bPlaying = False Then Return ""
        ' get the current stream position (in bytes)
        Dim bytes As Long = Bass.BASS_ChannelGetPosition(strm)
        ' calculate the current position in seconds
        Dim secs As Single = Bass.BASS_ChannelBytes2Seconds(strm, bytes)
        ' convert the current position to a timespan string
        tmp = Utils.FixTimespan(CDbl(secs), "MMSS")
        Dim remaining As Single = tLength - secs      ' calc total - current
        tmpLen = Utils.FixTimespan(CDbl(remaining), "MMSS")

        percentage = CDec(secs) / CDec(tLength) * 100
        Return Utils.FixTimespan(tLength, "MMSS") & " (" & tmp & " / " & tmpLen & ")"
    End Function

    Public Sub DoJumpByPercent(ByVal percent As Integer)
        'change the position in the stream by jumping a percentage of the total
        If Me.bPlaying Then
            'Gets rounded to whole seconds
            Dim p As Integer = (tLength / 100) * percent

            Dim bytePosition As Object = Bass.BASS_ChannelSeconds2Bytes(strm, p)
            If bytePosition > -1 Then
                Dim result As Object = Bass.BASS_ChannelSetPosition(strm, bytePosition)
            End If

        End If
    End Sub

    Private Function WriteEncrypted(ByVal _filePath As String, ByVal key As String) As String
        'Takes a file full path an key and decrypts a 128 bit AES MP3 file. Writes to temp file
        'This is the decryption key from the decrypted xml file
        Dim DecryptKey As String = XMLUtil.Decrypt(key, "", Nothing)
        'Open the file to be possibly decrypted
        Dim sourceFile As FileInfo = New FileInfo(_filePath)
        Dim _file As FileInfo
        'The last track's stream is freed, so its decrypted copy goes before this one is written
        TempFile.CleanTemp()
        'Get a temp file name to write our decrypted data
        Dim tempPath As String = TempFile.GetTempFile
        If _filePath.EndsWith(".mp3eb") Then
            'This is a zPaq File
            _fs = XMLUtil.LoadBinary(_filePath, DecryptKey)
        Else
            'Load the cache with the encrypted file.
            _fs = XMLUtil.LoadByte(_filePath, DecryptKey)
        End If
        'Once our audio file is decrypted write it to a temp file
        'Open a temp file for saving audiodata
        _file = New FileInfo(tempPath)
        'Create a stream to write information to the file
        Dim outStream As FileStream = _file.OpenWrite()
        'Write the bytes to the file
        outStream.Write(_fs, 0, _fs.Length)
        outStream.Close()
        Return tempPath
    End Function
    Public Function VerifyFile(ByVal _filePath As String, ByVal key As String) As Boolean
        'Decrypts the file to check that it can be read
        Try
            'Take an encrypted file and decrypt it with the password
            Dim DecryptKey As String = XMLUtil.Decrypt(key, "", Nothing)
            'Open the file to be possibly decrypted
            Dim sourceFile As FileInfo = New FileInfo(_filePath)
            If _filePath.EndsWith(".mp3eb") Then
                'This is a zPaq File
                _fs = XMLUtil.LoadBinary(_filePath, DecryptKey)
            Else
                'Load the cache with the encrypted file.
                _fs = XMLUtil.LoadByte(_filePath, DecryptKey)
            End If
            Return True
        Catch ex As Exception
            ErrorMsg("Download Error: " & _filePath & " " & ex.Message, ex.StackTrace, False, False)
            Return False
        End Try
    End Function
    Private Sub OpenNewFile()
        ' keeps track on what is loaded into the cache
        If _filePath Is Nothing Or _fs Is Nothing Or _filePath <> _AudioPath Then


            MyFileProcUserClose(Nothing)

            'release last file
            _filePath = _AudioPath
            '_AudioPath is the path we are playing while _filePath is the path to the file the cache was last loaded from

            If _filePath.EndsWith(".mp3eb") Then
                'This is a zPaq File
                Dim DecryptKey As String = XMLUtil.Decrypt(_Key, "", Nothing)
                'Load the cache with a decrypted binary file
                _fs = XMLUtil.LoadBinary(_filePath, DecryptKey)
                'Open a file for saving audiodata
                Dim _file As FileInfo = New FileInfo(_filePath & ".mp3")
                'Create a stream to write information to the file
                Dim outStream As FileStream = _file.OpenWrite()
                'Write the bytes to the file
                outStream.Write(_fs, 0, _fs.Length)
                outStream.Close()
            ElseIf _filePath.EndsWith(".mp3e") Then
                'Take an encrypted file and decrypt it with the password
                Dim DecryptKey As String = XMLUtil.Decrypt(_Key, "", Nothing)
                'Load the cache with the encrypted file.
                _fs = XMLUtil.LoadByte(_filePath, DecryptKey)
            Else
                'Open the file to be read
                Dim sourceFile As FileInfo = New FileInfo(_filePath)
                Dim size As Long = sourceFile.Length
                'Adjust the cache to hold the bytes in the file
                Dim buffer(size - 1) As Byte
                _fs = buffer
                'Create a stream to read the file in bytes into memory
                Dim fileReader As FileStream = sourceFile.OpenRead()
                ' read from the file
                fileReader.Read(_fs, 0, CInt(size))
                fileReader.Close()
            End If
            _fs_position = 0 ' set position

        End If
    End Sub

    Private Sub MyFileProcUserClose(ByVal [user] As IntPtr)
        'close - release the file content
        If _fs IsNot Nothing Then
            _fs = Nothing
        End If

    End Sub

    'Bass library does not understand .mp3e so we have to read code with our own function
    Private Function MyFileProcUserLength(ByVal [user] As IntPtr) As Long
        OpenNewFile()
        'Return the length of the file loaded into the cache
        If _fs Is Nothing Then Return 0
        Return _fs.Length
    End Function

    Private Function MyFileProcUserRead(ByVal buffer As IntPtr, _
        ByVal length As Integer, ByVal [user] As IntPtr) As Integer
        OpenNewFile()
        'If we haven't loaded the file yet, don't do anything.
        If _fs Is Nothing Then Return 0
        Try
            ' check if we have enough data
            If _fs_position + length > _fs.Length Then
                length = _fs.Length - _fs_position
            End If
            Marshal.Copy(_fs, _fs_position, buffer, length)
            ' increment current position in buffer
            _fs_position += length
            Return length
        Catch
            Return 0 ' if error occurs just return 0
        End Try
    End Function

    Private Function MyFileProcUserSeek(ByVal offset As Long, ByVal [user] As IntPtr) As Boolean

        OpenNewFile()
        If _fs Is Nothing Then Return False
        Try ' catch the exception here, because the conversion throws if the offset is out of range
            _fs_position = CInt(offset)
            Return True
        Catch
            Return False ' if error occurs just return false
        End Try
    End Function
End Class
