Imports Telerik
Imports System.ComponentModel
''' <summary>
''' Status window that stays on top and has no control box; the caller must close it.
''' </summary>
Public Class frmProgress2
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmProgress2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
