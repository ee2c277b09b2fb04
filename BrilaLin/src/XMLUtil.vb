Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Web
''' <summary>
''' Wraps Encryption.Symmetric with Rijndael for strings, XML files and bytes. Whenever a key or IV
''' argument is Nothing, GetKey and GetIV substitute fixed built-in values.
''' </summary>
Public Module XMLUtil
    ''' <summary>
    ''' Encrypts with the built-in key and IV, so Load reverses it.
    ''' </summary>
    Public Function Save(ByVal text As String) As String

        ' generate an appropriate salt value for the key
        Dim KeySize As Integer = 16 '128-bit key
        Dim salt As Encryption.Data
        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.KeySizeBytes = KeySize
        salt = sym.RandomInitializationVector

        Return Encrypt(text, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Each save draws a new random IV and writes it in plain base64, then a comma, then the text
    ''' encrypted under the built-in key. This is the layout LoadXML splits.
    ''' </summary>
    Public Sub SaveXML(ByVal doc As XmlDocument, ByVal filename As String)

        Dim xmlstring As String
        Dim sw As StreamWriter
        xmlstring = doc.OuterXml
        sw = New StreamWriter(filename)
        ' generate an appropriate salt value for the key
        Dim KeySize As Integer = 16 '128-bit key
        Dim salt As Encryption.Data
        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.KeySizeBytes = KeySize
        salt = sym.RandomInitializationVector

        xmlstring = Encrypt(xmlstring, Nothing, salt.Base64)

        sw.Write(salt.Base64)
        sw.Write(",")
        sw.Write(xmlstring)
        sw.Close()

    End Sub
    Public Function Load(ByVal text As String) As String

        Return Decrypt(text, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Accepts three forms. Text starting with "&lt;" is plain XML, "iv,cipher" carries its own IV,
    ''' and anything else is decrypted with the built-in IV. Bad base64, a wrong key or broken XML
    ''' throws to the caller.
    ''' </summary>
    Public Function LoadXML(ByVal filename As String) As XmlDocument
        Dim file As FileInfo = New FileInfo(filename)
        Dim sr As StreamReader = file.OpenText()
        Dim text As String = sr.ReadToEnd()
        Dim pos As Integer
        sr.Close()
        If text.StartsWith("<") Then

        Else
            ' Requiring more than 0 means at least one character of IV before the comma, and a
            ' leading comma falls to the no-IV branch.
            If text.IndexOf(",") > 0 Then
                pos = text.IndexOf(",")
                ' Base64 never contains a comma, so the first comma always ends the IV.
                text = Decrypt(text.Substring(pos + 1), Nothing, text.Substring(0, pos))
            Else
                text = Decrypt(text, Nothing, Nothing)
            End If
        End If
        Dim doc As XmlDocument = New XmlDocument()
        doc.LoadXml(text)
        Return doc
    End Function
    ''' <summary>
    ''' Uses the same layout as LoadXML but with the caller's key and returns bytes, and plain XML
    ''' gives Nothing.
    ''' </summary>
    Public Function LoadByte(ByVal filename As String, key As String) As Byte()
        Dim file As FileInfo = New FileInfo(filename)
        Dim sr As StreamReader = file.OpenText()
        Dim text As String = sr.ReadToEnd()
        Dim pos As Integer
        sr.Close()
        If text.StartsWith("<") Then
            Return Nothing
        End If
        If text.IndexOf(",") > 0 Then
            pos = text.IndexOf(",")
            Return DecryptByte(text.Substring(pos + 1), key, text.Substring(0, pos))
        End If
        Return DecryptByte(text, key, Nothing)
    End Function

    ''' <summary>
    ''' In this binary layout the first 16 bytes are the raw IV and the rest is cipher text,
    ''' decrypted from the stream as it stands after that read.
    ''' </summary>
    Public Function LoadBinary(ByVal filename As String, key As String) As Byte()

        Dim file As FileInfo = New FileInfo(filename)
        Using fs As FileStream = file.OpenRead()
            Dim salt As Encryption.Data
            Dim b As Byte() = New Byte(15) {}
            fs.Read(b, 0, b.Length)
            salt = New Encryption.Data(b)
            Return DecryptByte(fs, key, salt.Base64)
        End Using

    End Function


    ''' <summary>
    ''' Encrypts a throwaway value before reading Key and IntializationVector, then returns both in
    ''' base64 as "key,iv" for Screen.GenKey.
    ''' </summary>
    Public Function GenerateKey() As String
        Dim Sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Sym.Encrypt(New Encryption.Data("Test"))
        Return Sym.Key.ToBase64 & "," & Sym.IntializationVector.ToBase64

    End Function
    Public Function Encrypt(ByVal PlainText As String, Optional ByVal Key64 As String = Nothing, Optional ByVal IV64 As String = Nothing) As String

        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        ' The IV is set on the object, while the key goes with each call.
        sym.IntializationVector = GetIV(IV64)
        Return sym.Encrypt(New Encryption.Data(PlainText), GetKey(Key64)).ToBase64

    End Function

    Public Function Decrypt(ByVal CypherText As String, Optional ByVal Key64 As String = Nothing, Optional ByVal IV64 As String = Nothing) As String

        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.IntializationVector = GetIV(IV64)
        Dim d As New Encryption.Data
        ' Undoes URL form decoding, which turns '+' into a space, since base64 itself never holds
        ' spaces.
        d.Base64 = CypherText.Replace(" ", "+")
        Return sym.Decrypt(d, GetKey(Key64)).Text

    End Function
    Public Function DecryptByte(ByVal CypherText As String, Optional ByVal Key64 As String = Nothing, Optional ByVal IV64 As String = Nothing) As Byte()

        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.IntializationVector = GetIV(IV64)
        Dim d As New Encryption.Data
        d.Base64 = CypherText.Replace(" ", "+")
        Return sym.Decrypt(d, GetKey(Key64)).Bytes

    End Function
    Public Function DecryptByte(ByVal CypherText As Stream, Optional ByVal Key64 As String = Nothing, Optional ByVal IV64 As String = Nothing) As Byte()

        Dim sym As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        sym.IntializationVector = GetIV(IV64)
        Return sym.Decrypt(CypherText, GetKey(Key64)).Bytes

    End Function
    ''' <summary>
    ''' Only Nothing selects the built-in key, and any other string is taken as the base64 key.
    ''' </summary>
    Private Function GetKey(ByVal Key64 As String) As Encryption.Data
        Dim Key As New Encryption.Data
        If Key64 Is Nothing Then
            Key.Base64 = "97Oc3PosAINvInE+USr3Cg=="

        Else
            Key.Base64 = Key64

        End If
        Return Key
    End Function
    ''' <summary>
    ''' The IV follows the same rule as the key.
    ''' </summary>
    Private Function GetIV(ByVal IV64 As String) As Encryption.Data
        Dim IV As New Encryption.Data
        If IV64 Is Nothing Then
            IV.Base64 = "0W31MJue+nMIJAjBeSWJug=="

        Else
            IV.Base64 = IV64

        End If
        Return IV
    End Function
End Module
