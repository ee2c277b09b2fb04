<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchase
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
        Me.lErrorText = New System.Windows.Forms.Label()
        Me.btBuy = New System.Windows.Forms.Button()
        Me.btRetry = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lErrorText
        '
        Me.lErrorText.Location = New System.Drawing.Point(13, 13)
        Me.lErrorText.Name = "lErrorText"
        Me.lErrorText.Size = New System.Drawing.Size(409, 116)
        Me.lErrorText.TabIndex = 0
        '
        'btBuy
        '
        Me.btBuy.Location = New System.Drawing.Point(13, 147)
        Me.btBuy.Name = "btBuy"
        Me.btBuy.Size = New System.Drawing.Size(100, 29)
        Me.btBuy.TabIndex = 1
        Me.btBuy.Text = "Buy"
        '
        'btRetry
        '
        Me.btRetry.Location = New System.Drawing.Point(216, 147)
        Me.btRetry.Name = "btRetry"
        Me.btRetry.Size = New System.Drawing.Size(100, 29)
        Me.btRetry.TabIndex = 2
        Me.btRetry.Text = "Retry"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(322, 147)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(100, 29)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        '
        'frmPurchase
        '
        Me.AcceptButton = Me.btRetry
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(435, 188)
        Me.Controls.Add(Me.lErrorText)
        Me.Controls.Add(Me.btBuy)
        Me.Controls.Add(Me.btRetry)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purchase"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lErrorText As System.Windows.Forms.Label
    Friend WithEvents btBuy As System.Windows.Forms.Button
    Friend WithEvents btRetry As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button

End Class
