''' <summary>
''' Manage Screens: lists the game screens of Screens. Allow, Block and Delete act on the selected
''' screen and are saved through Screens.save(), which keeps only the allowed ones.
''' </summary>
Public Class frmScreens

    Private Sub FillList()
        lvScreens.Items.Clear()
        For Each s As Screen In Screens.screens.Values
            With lvScreens.Items.Add(s.Name)
                .Tag = s
                .SubItems.Add(s.ID)
                .SubItems.Add(CType(s.xml, XmlElement).GetAttribute("First"))
                .SubItems.Add(CType(s.xml, XmlElement).GetAttribute("Last"))
                .SubItems.Add(If(s.Allow, "Allowed", "Blocked"))
            End With
        Next
    End Sub

    Private Sub frmScreens_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    Private Sub btAllowBlockDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAllow.Click, btBlock.Click, btDelete.Click
        If lvScreens.SelectedItems.Count <> 1 Then Exit Sub
        Dim s As Screen = lvScreens.SelectedItems(0).Tag
        If sender Is btDelete Then
            Screens.screens.Remove(s.ID)
        Else
            ' The same pairs as AllowScreenPrompt: an allowed screen is remembered, a blocked one
            ' ignored.
            s.Allow = sender Is btAllow
            s.Ignore = Not s.Allow
            s.Save = s.Allow
        End If
        Screens.save()
        FillList()
    End Sub

    Private Sub btClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub
End Class
