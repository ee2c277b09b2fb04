<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreens
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvScreens = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colID = New System.Windows.Forms.ColumnHeader()
        Me.colFirst = New System.Windows.Forms.ColumnHeader()
        Me.colLast = New System.Windows.Forms.ColumnHeader()
        Me.colAllow = New System.Windows.Forms.ColumnHeader()
        Me.btAllow = New System.Windows.Forms.Button()
        Me.btBlock = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvScreens
        '
        Me.lvScreens.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colID, Me.colFirst, Me.colLast, Me.colAllow})
        Me.lvScreens.FullRowSelect = True
        Me.lvScreens.HideSelection = False
        Me.lvScreens.Location = New System.Drawing.Point(12, 12)
        Me.lvScreens.MultiSelect = False
        Me.lvScreens.Name = "lvScreens"
        Me.lvScreens.Size = New System.Drawing.Size(560, 250)
        Me.lvScreens.TabIndex = 0
        Me.lvScreens.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 140
        '
        'colID
        '
        Me.colID.Text = "ID"
        Me.colID.Width = 120
        '
        'colFirst
        '
        Me.colFirst.Text = "First Seen"
        Me.colFirst.Width = 110
        '
        'colLast
        '
        Me.colLast.Text = "Last Seen"
        Me.colLast.Width = 110
        '
        'colAllow
        '
        Me.colAllow.Text = "Allowed"
        Me.colAllow.Width = 70
        '
        'btAllow
        '
        Me.btAllow.Location = New System.Drawing.Point(12, 272)
        Me.btAllow.Name = "btAllow"
        Me.btAllow.Size = New System.Drawing.Size(100, 29)
        Me.btAllow.TabIndex = 1
        Me.btAllow.Text = "Allow"
        '
        'btBlock
        '
        Me.btBlock.Location = New System.Drawing.Point(118, 272)
        Me.btBlock.Name = "btBlock"
        Me.btBlock.Size = New System.Drawing.Size(100, 29)
        Me.btBlock.TabIndex = 2
        Me.btBlock.Text = "Block"
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(224, 272)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(100, 29)
        Me.btDelete.TabIndex = 3
        Me.btDelete.Text = "Delete"
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(472, 272)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(100, 29)
        Me.btClose.TabIndex = 4
        Me.btClose.Text = "Close"
        '
        'frmScreens
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(584, 313)
        Me.Controls.Add(Me.lvScreens)
        Me.Controls.Add(Me.btAllow)
        Me.Controls.Add(Me.btBlock)
        Me.Controls.Add(Me.btDelete)
        Me.Controls.Add(Me.btClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScreens"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Screens"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvScreens As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFirst As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLast As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAllow As System.Windows.Forms.ColumnHeader
    Friend WithEvents btAllow As System.Windows.Forms.Button
    Friend WithEvents btBlock As System.Windows.Forms.Button
    Friend WithEvents btDelete As System.Windows.Forms.Button
    Friend WithEvents btClose As System.Windows.Forms.Button

End Class
