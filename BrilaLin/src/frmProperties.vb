''' <summary>
''' Edits the shared _BrilaLinProperties directly through the property grid.
''' </summary>
Public Class frmProperties
    ''' <summary>
    ''' Grid edits have already changed the shared object, so OK only has to persist them through
    ''' SaveToRegistry before closing.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _BrilaLinProperties.SaveToRegistry()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without saving, but edits made in the grid stay on the shared object in
        ' memory.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.PropertyGrid1.SelectedObject = _BrilaLinProperties

    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

    End Sub
End Class
