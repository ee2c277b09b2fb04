Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
''' <summary>
''' Every property reads or writes the wrapped Screen element directly, so changes land in the node
''' that _Screens.save imports. The string getters throw when their attribute is absent, because
''' Attributes(name) then returns Nothing.
''' </summary>
Public Class Screen
    Private node As XmlElement
    Public Property xml As XmlNode
        Get
            Return node
        End Get
        Set(value As XmlNode)
            node = value
        End Set
    End Property
    Public Property ID() As String
        Get
            Return node.Attributes("ID").Value
        End Get
        Set(value As String)
            node.SetAttribute("ID", value)
        End Set
    End Property
    Public Property Name As String
        Get
            Return node.Attributes("Name").Value
        End Get
        Set(value As String)
            node.SetAttribute("Name", value)
        End Set
    End Property
    Public Property IV As String
        Get
            Return node.Attributes("IV").Value
        End Get
        Set(value As String)
            node.SetAttribute("IV", value)
        End Set
    End Property
    Public Property Key As String
        Get
            Return node.Attributes("Key").Value
        End Get
        Set(value As String)
            node.SetAttribute("Key", value)
        End Set
    End Property
    Public Property Last As String
        Get
            Return node.Attributes("Last").Value
        End Get
        Set(value As String)
            node.SetAttribute("Last", value)
        End Set
    End Property
    Public Property First As String
        Get
            Return node.Attributes("First").Value
        End Get
        Set(value As String)
            node.SetAttribute("First", value)
        End Set
    End Property

    ''' <summary>
    ''' First is stamped only when it is missing, so a loaded screen keeps its first-seen time. The
    ''' escaped slashes and the invariant culture fix the text to the MM/dd/yyyy HH:mm shape on any
    ''' machine.
    ''' </summary>
    Public Sub New(ByVal xml As XmlNode)
        node = xml
        If (node.Attributes("First") Is Nothing) Then
            node.SetAttribute("First", Date.Now.ToString("MM\/dd\/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture))
        End If
    End Sub
    ''' <summary>
    ''' A missing attribute reads as False, and only the exact text "true" reads as True.
    ''' </summary>
    Public Property Allow() As Boolean
        Get
            If (node.Attributes("Allow") Is Nothing) Then
                Return False
            Else
                Return (node.Attributes("Allow").Value = "true")
            End If
        End Get
        Set(ByVal value As Boolean)
            If (value) Then
                node.SetAttribute("Allow", "true")
            Else
                node.SetAttribute("Allow", "false")
            End If
        End Set
    End Property
    ''' <summary>
    ''' _active is never written to the XML, and every set of Active, whether True or False,
    ''' re-stamps Last.
    ''' </summary>
    Private _active As Boolean = False
    Public Property Active As Boolean
        Get
            Return _active
        End Get
        Set(ByVal value As Boolean)
            _active = value
            node.SetAttribute("Last", Date.Now.ToString("MM\/dd\/yyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture))
        End Set
    End Property
    Private Sub setLast()
        If (Not Active) Then
            Active = True
        End If
    End Sub
    Public Save As Boolean = False
    Public RePrompt As Boolean = False
    Public Ignore As Boolean = False

    ''' <summary>
    ''' Encrypt and Decrypt use this screen's own base64 Key and IV, so GenKey or a loaded element
    ''' must supply them first.
    ''' </summary>
    Public Function Encrypt(ByVal plain As String) As String
        Dim cypher As String
        cypher = XMLUtil.Encrypt(plain, Key, IV)
        Return cypher
    End Function
    Public Function Decrypt(ByVal c As String) As String
        Dim plain As String
        plain = XMLUtil.Decrypt(c, Key, IV)
        Return plain
    End Function
    ''' <summary>
    ''' GenerateKey returns "key,iv", and base64 has no commas, so the first comma splits it
    ''' cleanly.
    ''' </summary>
    Public Sub GenKey()
        Dim Key As String = XMLUtil.GenerateKey
        Dim pos As Integer
        pos = Key.IndexOf(",")
        Me.Key = Key.Substring(0, pos)
        Me.IV = Key.Substring(pos + 1)
    End Sub
    ''' <summary>
    ''' Encrypts the whole element, Key and IV attributes included, with XMLUtil's built-in key and
    ''' IV.
    ''' </summary>
    Public ReadOnly Property Initialization As String
        Get
            Dim str As String = node.OuterXml
            Return XMLUtil.Encrypt(str)
        End Get
    End Property
End Class
''' <summary>
''' Keeps screens sorted by ID, stores them in one encrypted file and serves the local HTTP pages
''' that screens load. A repeated ID makes Add throw.
''' </summary>
Public Class _Screens
    Public screens As New SortedList(Of String, Screen)()
    Private filename As String = "C:/BrilaLin/Xml/Screens.xml"
    Private xml As New XmlDocument
    ''' <summary>
    ''' With no file, or after a failed read, the list holds just the local screen from
    ''' MakeNewLocal, which writes a new file at once.
    ''' </summary>
    Public Sub Load()
        If File.Exists(filename) Then
            Try
                xml = XMLUtil.LoadXML(filename)
                Dim mynode As XmlNode
                Dim n As Screen
                For Each mynode In (xml.SelectNodes("*/Screen"))
                    n = New Screen(mynode)
                    n.Save = True
                    screens.Add(n.ID, n)
                Next
                Return
            Catch e1 As Exception
                ' The unreadable file is kept beside the fresh one as .bad, and what it gave is dropped.
                ErrorMsg("Screens: " & e1.Message, e1.StackTrace, False, False)
                File.Copy(filename, filename & ".bad", True)
                screens.Clear()
                MakeNewLocal()
                Return
            End Try
        End If
        MakeNewLocal()
    End Sub
    Sub New()
        Load()
    End Sub
    ''' <summary>
    ''' Rebuilds the file from scratch and imports copies, since the nodes belong to other
    ''' documents. Screens with Save or Allow False vanish from disk, though they stay in the list.
    ''' </summary>
    Public Sub save()
        Dim doc As XmlDocument = New XmlDocument()
        Dim xmlDeclaration As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
        Dim root As XmlElement

        ' DocumentElement is still Nothing here, so the declaration is appended to the empty
        ' document ahead of the root.
        doc.InsertBefore(xmlDeclaration, doc.DocumentElement)
        root = doc.CreateElement("Screens")
        doc.AppendChild(root)
        Dim n As Screen
        Dim newnode As XmlNode
        For Each n In screens.Values
            If (n.Save And n.Allow) Then
                newnode = doc.ImportNode(n.xml, True)
                root.AppendChild(newnode)
            End If
        Next
        XMLUtil.SaveXML(doc, filename)
    End Sub
    Public Function getScreen(ByVal ID As String) As Screen
        If screens.ContainsKey(ID) Then
            Return screens(ID)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Draws one random byte per character and redraws bytes that would bias the modulo. With 62
    ''' symbols the limit is 256 - (256 Mod 62) = 248, so bytes 248 to 255 are redrawn and each
    ''' symbol gets exactly four byte values. A byte of 130 gives 130 Mod 62 = 6, the letter g. A
    ''' len below 1 skips the loop.
    ''' </summary>
    Public Function RandomString(ByVal len As Integer) As String
        Dim str As String
        Dim result As String
        Dim i As Integer
        Dim b As Byte() = New Byte(0) {}
        Dim limit As Integer
        result = ""
        str = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        limit = 256 - (256 Mod str.Length)
        Using rng As New RNGCryptoServiceProvider()
            For i = 1 To len
                Do
                    rng.GetBytes(b)
                Loop While b(0) >= limit
                result = result + str.Substring(b(0) Mod str.Length, 1)
            Next
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Gets a random 15-character ID and a fresh key, and Save False keeps the save call that
    ''' follows from writing this screen.
    ''' </summary>
    Public Function MakeNew() As Screen
        Dim e As XmlElement = xml.CreateElement("Screen")
        e.SetAttribute("ID", RandomString(15))
        e.SetAttribute("Name", "Game Screen " & NextBrowserID)
        NextBrowserID += 1
        Dim n As New Screen(e)
        n.GenKey()
        n.Allow = True
        n.Ignore = False
        n.Save = False
        screens.Add(n.ID, n)
        save()
        Return n
    End Function
    ''' <summary>
    ''' Uses the fixed ID 10001, the one Serve's URL asks for, with Save True. Load calls this only
    ''' with an empty list, so Add cannot meet a duplicate.
    ''' </summary>
    Public Function MakeNewLocal() As Screen
        Dim e As XmlElement = xml.CreateElement("Screen")
        e.SetAttribute("ID", "10001")
        e.SetAttribute("Name", "Game Screen " & NextBrowserID)
        NextBrowserID += 1
        Dim n As New Screen(e)
        n.GenKey()
        n.Allow = True
        n.Ignore = False
        n.Save = True
        screens.Add(n.ID, n)
        save()
        Return n
    End Function
    ''' <summary>
    ''' The fragment's first child becomes the screen. No key is generated, Allow reads False until
    ''' it is set, and Save stays False.
    ''' </summary>
    Public Function MakeNew(ByVal str As String) As Screen
        Dim f As XmlDocumentFragment = xml.CreateDocumentFragment
        f.InnerXml = str
        Dim n As New Screen(f.FirstChild)
        screens.Add(n.ID, n)
        save()
        Return n
    End Function
    Public NextBrowserID As Integer = 1

    ' The HTML game screens. Serve answers, on 127.0.0.1 and the given port, "/?id=<ScreenID>" with the
    ' page View/Screen.html, and "/GameArt/<file>" and "/Ads/<file>" with the files of those folders.
    ' Every allowed screen reads what the game shows from its GameArt/xid<ScreenID>.js.
    Private listener As Net.HttpListener = Nothing
    Private page As String = Path.Combine(Path.GetDirectoryName(GetType(_Screens).Assembly.Location), "View/Screen.html")
    Private Showing As String = ""
    Public Locked As Boolean = True

    ''' <summary>
    ''' Starts the server once and returns the local screen's page.
    ''' </summary>
    Public Function Serve(ByVal port As String) As String
        ' Only the first call builds the listener and its thread, and later calls just return the
        ' URL.
        If listener Is Nothing Then
            listener = New Net.HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            ' One request at a time, on a thread of its own, so a new screen's request waits there
            ' while AllowScreenPrompt asks.
            Dim t As New Threading.Thread(AddressOf Listen)
            t.IsBackground = True
            ' ShowDialog in Answer runs on this thread, hence STA. IsBackground lets the process
            ' exit while GetContext waits.
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
        End If
        Return "http://127.0.0.1:" & port & "/?id=10001"
    End Function

    ''' <summary>
    ''' GetContext sits outside the Try, so a listener error ends this thread, while an error in
    ''' Answer aborts just that one response.
    ''' </summary>
    Private Sub Listen()
        Do
            Dim c As Net.HttpListenerContext = listener.GetContext()
            Try
                Answer(c)
                c.Response.Close()
            Catch e1 As Exception
                ' A missing file, or a screen that left before its answer.
                c.Response.Abort()
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal c As Net.HttpListenerContext)
        ' Splitting "/GameArt/a.png" gives "", "GameArt" and "a.png", three parts, so only files
        ' directly in GameArt or Ads are served. "/" and deeper paths get the page.
        Dim parts As String() = c.Request.Url.AbsolutePath.Split("/"c)
        Dim body As Byte()
        If parts.Length = 3 AndAlso (parts(1) = "GameArt" Or parts(1) = "Ads") Then
            ' RootPath is joined by plain concatenation, so it must end with a path separator.
            body = File.ReadAllBytes(_BrilaLinProperties.RootPath & parts(1) & "/" & parts(2))
        Else
            ' Without an id query this is Nothing, and getScreen then throws, so Listen aborts the
            ' response.
            Dim id As String = c.Request.QueryString("id")
            Dim n As Screen = getScreen(id)
            If n Is Nothing Then
                ' Escape keeps quotes and angle brackets in the id from breaking the attribute.
                ' The name number is the count before the add, plus one.
                n = MakeNew("<Screen ID=""" & Security.SecurityElement.Escape(id) & """ Name=""Game Screen " & (screens.Count + 1) & """/>")
                Dim prompt As New AllowScreenPrompt
                prompt.screen = n
                prompt.ShowDialog()
            End If
            If Not n.Allow Then
                c.Response.StatusCode = 403
                Return
            End If
            ' Setting Active stamps Last, and Write refreshes the state files so this screen's xid
            ' file exists before the page requests it.
            n.Active = True
            Write()
            body = Text.Encoding.UTF8.GetBytes(File.ReadAllText(page).Replace("{ID}", id).Replace("{SHOW}", Showing))
            c.Response.ContentType = "text/html; charset=utf-8"
        End If
        c.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>
    ''' Shows a file of GameArt or Ads on the screens.
    ''' </summary>
    Public Sub Show(ByVal sPath As String)
        ' Keeps only the last folder name and the file name, so "C:\Art\GameArt\p1.png" becomes
        ' "/GameArt/p1.png".
        Showing = "/" & Path.GetFileName(Path.GetDirectoryName(sPath)) & "/" & Path.GetFileName(sPath)
        Write()
    End Sub

    ''' <summary>
    ''' Rewrites the state file of every allowed screen while the server runs.
    ''' </summary>
    Public Sub Write()
        If listener Is Nothing Then Return
        ' Showing "/GameArt/p1.png" with Locked True gives show("/GameArt/p1.png", true), and the
        ' encoder adds the quotes and the escaping.
        Dim js As String = "show(" & Web.HttpUtility.JavaScriptStringEncode(Showing, True) & ", " & LCase(CStr(Locked)) & ");"
        ' Serializes writes from the listener thread with calls from Show, and the loop walks a
        ' ToArray copy of the values.
        SyncLock Me
            For Each n As Screen In screens.Values.ToArray()
                If n.Allow Then File.WriteAllText(_BrilaLinProperties.RootPath & "GameArt/xid" & n.ID & ".js", js)
            Next
        End SyncLock
    End Sub
End Class
