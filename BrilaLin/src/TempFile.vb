''' <summary>
''' Hands out temporary file paths and records each one, so CleanTemp can later delete them all and
''' start a new list.
''' </summary>
Module TempFile
    Private TempFiles As New List(Of String)
    Public Function GetTempFile() As String
        Dim f As String = FileIO.FileSystem.GetTempFileName
        TempFiles.Add(f)
        Return f
    End Function
    Sub CleanTemp()
        For Each s As String In TempFiles
            FileIO.FileSystem.DeleteFile(s)
        Next
        TempFiles = New List(Of String)
    End Sub

End Module
