Imports System.IO
Imports System.Threading
Imports System.Xml
Imports BrilaLin

''' <summary>
''' Track files and the audio engine on the Bass.Net stand-in, which plays a file's bytes at 16000
''' a second.
''' </summary>
Public Class AudioTests
    Inherits WorkFolderTests

    ''' <summary>
    ''' The folder is found from the test assembly's location, so it is the same whatever the
    ''' current directory is; the VerifyMusic test takes game 101 and t1.mp3e from it.
    ''' </summary>
    Private ReadOnly served As String = Path.Combine(Path.GetDirectoryName(GetType(AudioTests).Assembly.Location), "GameServer")

    Public Sub New()
        ' Every test writes its .mp3e files here. CreateDirectory does nothing when the folder
        ' already exists, so running this for each test is harmless.
        Directory.CreateDirectory("C:/BrilaLin/bingo/music")
    End Sub

    ''' <summary>
    ''' Writes an .mp3e as the game server's are made: "IV,cipher" in Base64 under a random key,
    ''' and returns that key encrypted with the empty key, as Track/@Key holds it.
    ''' </summary>
    Private Function WriteMp3e(fileName As String, bytes As Byte()) As String
        ' The result is split at the comma: index 0 is used as the key and index 1 as the IV, as
        ' the next lines show.
        Dim keyAndIV As String() = XMLUtil.GenerateKey().Split(","c)
        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.IntializationVector = New Encryption.Data With {.Base64 = keyAndIV(1)}
        ' The IV is set on sym before Encrypt, so the cipher is made with the same IV string that
        ' is written in clear before the comma.
        File.WriteAllText(fileName, keyAndIV(1) & "," & sym.Encrypt(New Encryption.Data(bytes), New Encryption.Data With {.Base64 = keyAndIV(0)}).ToBase64)
        Return XMLUtil.Encrypt(keyAndIV(0), "", Nothing)
    End Function

    ''' <summary>
    ''' The files in the temp folder that hold these bytes: the decrypted copies of a track.
    ''' </summary>
    Private Shared Function DecryptedCopies(bytes As Byte()) As String()
        ' Comparing lengths first means only files of the track's size are read in full. Exists
        ' skips a file deleted after the folder was listed. Other .tmp files count only if every
        ' byte matches.
        Return New DirectoryInfo(Path.GetTempPath()).GetFiles("*.tmp").Where(Function(f) f.Exists AndAlso f.Length = bytes.Length AndAlso File.ReadAllBytes(f.FullName).SequenceEqual(bytes)).Select(Function(f) f.FullName).ToArray()
    End Function

    ''' <summary>
    ''' The audio window, counting the window handles it destroys.
    ''' </summary>
    Private Class CountingAudioWindow
        Inherits frmAudio

        Public Destroyed As Integer

        ''' <summary>
        ''' Overriding the On method counts every handle destruction of this window without
        ''' attaching a handler to the event.
        ''' </summary>
        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            Destroyed += 1
            MyBase.OnHandleDestroyed(e)
        End Sub
    End Class

    <Fact>
    Public Sub TheAudioWindowKeepsTheHandleItGivesTheEngine()
        Using window As New CountingAudioWindow
            ' Read inside the Using, before Dispose destroys the handle. Zero means that building
            ' the window did not destroy the handle it hands to the engine.
            Assert.Equal(0, window.Destroyed)
        End Using
    End Sub

    <Fact>
    Public Sub VerifyMusicPassesTheServedTrackAndReportsMissingAndUnreadableOnes()
        ' The global fAudio is set to a fresh window before VerifyMusic runs, so no window left by
        ' another test is used.
        fAudio = New frmAudio
        Dim game As New Game(Path.Combine(served, "101.xml"))
        Dim track As XmlElement = game.XML.SelectSingleNode("//Track")
        File.Copy(Path.Combine(served, "t1.mp3e"), EnryptedFile(track))
        ' CloneNode(False) copies the Track element's attributes, Key included, but not its
        ' children; each clone then gets its own File.
        Dim gone As XmlElement = track.CloneNode(False)
        gone.SetAttribute("File", "gone.mp3e")
        track.ParentNode.AppendChild(gone)
        Dim bad As XmlElement = track.CloneNode(False)
        bad.SetAttribute("File", "bad.mp3e")
        ' bad holds the real track's bytes but the key of another file, so it exists yet cannot be
        ' read with its own key.
        bad.SetAttribute("Key", WriteMp3e("C:/BrilaLin/bingo/music/other.mp3e", {1}))
        File.Copy(EnryptedFile(track), EnryptedFile(bad))
        track.ParentNode.AppendChild(bad)
        Dim noKey As XmlElement = track.CloneNode(False)
        noKey.SetAttribute("File", "nokey.mp3eb")
        ' noKey's Key decrypts to text that is not a key, so its file is unreadable too.
        noKey.SetAttribute("Key", XMLUtil.Encrypt("no key!", "", Nothing))
        File.Copy(EnryptedFile(track), EnryptedFile(noKey))
        track.ParentNode.AppendChild(noKey)

        Dim report As String = VerifyMusic(game, False, False)
        ' There are four tracks, the served one and three clones. Each clone counts as missing,
        ' the absent file and the two unreadable ones alike, while t1.mp3e passes.
        Assert.StartsWith("4 tracks, 3 missing.", report)
        Assert.Contains("gone.mp3e", report)
        Assert.Contains("bad.mp3e", report)
        Assert.Contains("nokey.mp3eb", report)
        Assert.DoesNotContain("t1.mp3e", report)
        ' The unreadable file is left closed, so a download can write it again.
        File.WriteAllBytes(EnryptedFile(noKey), {0})
    End Sub

    <Fact>
    Public Sub PlayDecryptsAnMp3eAndReportsProgressUntilStopHard()
        ' At 16000 bytes a second, 32000 bytes last 2 seconds, which PlayLength reports as 2.0.
        Dim music(31999) As Byte
        Dim random As New Random()
        random.NextBytes(music)
        Dim key As String = WriteMp3e("C:/BrilaLin/bingo/music/Two Seconds.mp3e", music)
        Dim player As New Audio(IntPtr.Zero)
        Dim percent As Decimal

        ' Play is given the key in its Track/@Key form. It decrypts into one temp copy, which
        ' DecryptedCopies finds.
        Assert.True(player.Play("C:/BrilaLin/bingo/music/Two Seconds.mp3e", False, 0, key))
        Assert.Equal(2.0F, player.PlayLength())
        Assert.Single(DecryptedCopies(music))
        Thread.Sleep(500)
        ' After 500 ms of a 2 s track about 25 percent has played. The range 20 to 50 leaves room
        ' for sleep and timer slack.
        Assert.Equal("00:02 (00:00 / 00:01)", player.StatusUpdate(percent))
        Assert.InRange(percent, 20D, 50D)
        ' StopHard ends play, makes StatusUpdate return an empty string and deletes the decrypted
        ' copy, as the next three asserts check.
        player.StopHard()
        Assert.False(player.bPlaying)
        Assert.Equal("", player.StatusUpdate(percent))
        Assert.Empty(DecryptedCopies(music))
    End Sub

    <Fact>
    Public Sub ATrackPlayedToItsEndIsFreedAndItsCopyGoesWhenTheNextPlays()
        ' 1600 bytes last 0.1 s, so up to 40 waits of 50 ms (2 s in all) leave ample time for play
        ' to end.
        Dim music(1599) As Byte
        Dim random As New Random()
        random.NextBytes(music)
        Dim key As String = WriteMp3e("C:/BrilaLin/bingo/music/Short.mp3e", music)
        Dim player As New Audio(IntPtr.Zero)

        Assert.True(player.Play("C:/BrilaLin/bingo/music/Short.mp3e", False, 0, key))
        ' The stream handle is kept before play ends so that it can still be checked after the
        ' player has let it go.
        Dim ended As Integer = player.strm
        For wait As Integer = 1 To 40
            If Not player.bPlaying Then Exit For
            Thread.Sleep(50)
        Next
        Assert.False(player.bPlaying)
        ' Bass returns -1 for a handle it no longer knows, so the stream was freed when it reached
        ' its end.
        Assert.Equal(-1L, Un4seen.Bass.Bass.BASS_ChannelGetLength(ended, Un4seen.Bass.BASSMode.BASS_POS_BYTES))
        Assert.True(player.Play("C:/BrilaLin/bingo/music/Short.mp3e", False, 0, key))
        ' Only one copy remains: the earlier play's temp copy was removed when the track played
        ' again.
        Assert.Single(DecryptedCopies(music))
        player.StopHard()
    End Sub

    <Fact>
    Public Sub PlayOfAMissingFileFailsWithErrorMsg()
        Dim player As New Audio(IntPtr.Zero)

        ' Play returns False instead of throwing, and ErrorMsg logs the path between > and <.
        Assert.False(player.Play("C:/BrilaLin/bingo/music/none.mp3e", False))
        Assert.False(player.bPlaying)
        Assert.Contains("File Missing! >C:/BrilaLin/bingo/music/none.mp3e<", File.ReadAllText(LogFile))
    End Sub
End Class
