Imports System.IO
Imports BrilaLin

''' <summary>
''' Each test runs in a fresh working folder with fresh settings, so "C:/BrilaLin/..." is a folder
''' inside it.
''' </summary>
Public MustInherit Class WorkFolderTests
    Implements IDisposable

    Private ReadOnly oldDir As String = Directory.GetCurrentDirectory()
    Private ReadOnly workDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(workDir)
        Directory.SetCurrentDirectory(workDir)
        _BrilaLinProperties = New BrilaLinProperties()
        Screens = New _Screens
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(oldDir)
        Directory.Delete(workDir, True)
    End Sub
End Class
