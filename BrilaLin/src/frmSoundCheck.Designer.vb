<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSoundCheck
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
        Me.components = New System.ComponentModel.Container()
        Me.btRestartAudio = New Telerik.WinControls.UI.RadButton()
        Me.btComputerAudio = New Telerik.WinControls.UI.RadButton()
        Me.btClose = New Telerik.WinControls.UI.RadButton()
        Me.progPreview = New Telerik.WinControls.UI.RadProgressBar()
        Me.lblSoundCheck = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.tmrPreviewProgress = New System.Windows.Forms.Timer(Me.components)
        Me.lstTracks = New System.Windows.Forms.ListBox()
        CType(Me.btRestartAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btComputerAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.progPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btRestartAudio
        '
        Me.btRestartAudio.Location = New System.Drawing.Point(79, 82)
        Me.btRestartAudio.Name = "btRestartAudio"
        Me.btRestartAudio.Size = New System.Drawing.Size(102, 47)
        Me.btRestartAudio.TabIndex = 2
        Me.btRestartAudio.Text = "Reinitialize Audio"
        Me.btRestartAudio.TextWrap = True
        '
        'btComputerAudio
        '
        Me.btComputerAudio.Location = New System.Drawing.Point(254, 82)
        Me.btComputerAudio.Name = "btComputerAudio"
        Me.btComputerAudio.Size = New System.Drawing.Size(102, 47)
        Me.btComputerAudio.TabIndex = 3
        Me.btComputerAudio.Text = "Control Panel"
        Me.btComputerAudio.TextWrap = True
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(166, 345)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(102, 47)
        Me.btClose.TabIndex = 1
        Me.btClose.Text = "Close"
        Me.btClose.TextWrap = True
        '
        'progPreview
        '
        Me.progPreview.Location = New System.Drawing.Point(79, 142)
        Me.progPreview.Name = "progPreview"
        Me.progPreview.Size = New System.Drawing.Size(277, 34)
        Me.progPreview.TabIndex = 3
        Me.progPreview.Text = "Preview"
        '
        'lblSoundCheck
        '
        Me.lblSoundCheck.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoundCheck.Location = New System.Drawing.Point(79, 36)
        Me.lblSoundCheck.Name = "lblSoundCheck"
        Me.lblSoundCheck.Size = New System.Drawing.Size(277, 24)
        Me.lblSoundCheck.TabIndex = 5
        Me.lblSoundCheck.Text = "Sound Check"
        Me.lblSoundCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblX
        '
        Me.lblX.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(384, 3)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(48, 35)
        Me.lblX.TabIndex = 4
        Me.lblX.Text = "X"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrPreviewProgress
        '
        '
        'lstTracks
        '
        Me.lstTracks.Font = New System.Drawing.Font("Open Sans", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTracks.FormattingEnabled = True
        Me.lstTracks.ItemHeight = 20
        Me.lstTracks.Location = New System.Drawing.Point(79, 182)
        Me.lstTracks.Name = "lstTracks"
        Me.lstTracks.Size = New System.Drawing.Size(277, 144)
        Me.lstTracks.TabIndex = 0
        '
        'frmSoundCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(434, 404)
        Me.Controls.Add(Me.lstTracks)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.lblSoundCheck)
        Me.Controls.Add(Me.progPreview)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.btComputerAudio)
        Me.Controls.Add(Me.btRestartAudio)
        Me.Font = New System.Drawing.Font("Open Sans", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSoundCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sound Check"
        CType(Me.btRestartAudio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btComputerAudio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.progPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btRestartAudio As Telerik.WinControls.UI.RadButton
    Friend WithEvents btComputerAudio As Telerik.WinControls.UI.RadButton
    Friend WithEvents btClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents progPreview As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents lblSoundCheck As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents tmrPreviewProgress As System.Windows.Forms.Timer
    Friend WithEvents lstTracks As System.Windows.Forms.ListBox

End Class
