''' <summary>
''' Talks to the game server. The fields set with SetPostXML make one XML document,
''' &lt;Request&gt;&lt;Name&gt;value&lt;/Name&gt;...&lt;/Request&gt;, that is posted as the request body; with
''' no field set the request is a plain GET.
''' </summary>
Public Class MyWebClient
    Private url As String
    Private targetFile As String = Nothing
    Private request As XmlDocument = Nothing

    Public Sub New(ByVal url As String)
        Me.url = url
    End Sub

    Public Sub New(ByVal url As String, ByVal targetFile As String)
        Me.url = url
        Me.targetFile = targetFile
    End Sub

    Public Sub SetPostXML(ByVal name As String, ByVal value As String)
        If request Is Nothing Then
            request = New XmlDocument
            request.AppendChild(request.CreateElement("Request"))
        End If
        request.DocumentElement.AppendChild(request.CreateElement(name)).InnerText = value
    End Sub

    Private Function Send() As Byte()
        Using wc As New WebClient
            If request Is Nothing Then Return wc.DownloadData(url)
            wc.Headers(HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
            Return wc.UploadData(url, Text.Encoding.UTF8.GetBytes(request.OuterXml))
        End Using
    End Function

    ''' <summary>
    ''' Returns the reply as text.
    ''' </summary>
    Public Function DownloadString() As String
        Return Text.Encoding.UTF8.GetString(Send())
    End Function

    ''' <summary>
    ''' Writes the reply to the target file; a failed request throws.
    ''' </summary>
    Public Function Download() As Boolean
        IO.File.WriteAllBytes(targetFile, Send())
        Return True
    End Function
End Class
