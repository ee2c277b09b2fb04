<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTestNetwork
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestNetwork))
        Me.lblNetworkCheck = New System.Windows.Forms.Label()
        Me.cmdRetry = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNetworkCheck
        '
        Me.lblNetworkCheck.Location = New System.Drawing.Point(22, 39)
        Me.lblNetworkCheck.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNetworkCheck.Name = "lblNetworkCheck"
        Me.lblNetworkCheck.Size = New System.Drawing.Size(445, 19)
        Me.lblNetworkCheck.TabIndex = 0
        Me.lblNetworkCheck.Text = "Testing Internet Connection..."
        Me.lblNetworkCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdRetry
        '
        Me.cmdRetry.Location = New System.Drawing.Point(132, 91)
        Me.cmdRetry.Name = "cmdRetry"
        Me.cmdRetry.Size = New System.Drawing.Size(103, 37)
        Me.cmdRetry.TabIndex = 1
        Me.cmdRetry.Text = "Try Again"
        Me.cmdRetry.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(253, 91)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(103, 37)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmTestNetwork
        '
        Me.AcceptButton = Me.cmdRetry
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(489, 149)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdRetry)
        Me.Controls.Add(Me.lblNetworkCheck)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTestNetwork"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Network Test"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNetworkCheck As Label
    Friend WithEvents cmdRetry As Button
    Friend WithEvents cmdCancel As Button
End Class
