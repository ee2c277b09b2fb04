''' <summary>
''' A settings file in plain XML. Each key path ("SOFTWARE\SYMEDOR\BrilaLin\Options") is a chain of
''' elements under the root, and each value an element holding its text.
''' </summary>
Public Class XMLINI
    Private fileName As String
    Private doc As New XmlDocument

    ''' <summary>
    ''' Loads the file, or starts an empty one that Commit creates.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        Me.fileName = fileName
        If File.Exists(fileName) Then
            doc.LoadXml(File.ReadAllText(fileName))
        Else
            doc.AppendChild(doc.CreateElement("Settings"))
        End If
    End Sub

    Private Function Find(ByVal path As String, ByVal create As Boolean) As XmlElement
        Dim node As XmlElement = doc.DocumentElement
        For Each name As String In path.Split("\"c)
            Dim child As XmlElement = node.Item(name)
            If child Is Nothing Then
                If Not create Then Return Nothing
                child = node.AppendChild(doc.CreateElement(name))
            End If
            node = child
        Next
        Return node
    End Function

    Public Function GetValue(ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As String) As String
        Dim node As XmlElement = Find(keyPath & "\" & valueName, False)
        If node Is Nothing Then Return defaultValue
        Return node.InnerText
    End Function

    Public Sub SetValue(ByVal keyPath As String, ByVal valueName As String, ByVal value As String)
        Find(keyPath & "\" & valueName, True).InnerText = value
    End Sub

    Public Sub Commit()
        doc.Save(fileName)
    End Sub

    ''' <summary>
    ''' Writes every value of this file into target, replacing the ones it has, and commits target.
    ''' </summary>
    Public Sub MergeInto(ByVal target As XMLINI)
        For Each leaf As XmlElement In doc.SelectNodes("/*//*[not(*)]")
            Dim path As String = leaf.Name
            Dim parent As XmlNode = leaf.ParentNode
            While parent IsNot doc.DocumentElement
                path = parent.Name & "\" & path
                parent = parent.ParentNode
            End While
            target.Find(path, True).InnerText = leaf.InnerText
        Next
        target.Commit()
    End Sub
End Class
