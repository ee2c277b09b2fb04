<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeams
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeams))
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.iGridTeams = New EvteRio.Windows.iGridLib.iGrid()
        Me.pnlSideBar = New System.Windows.Forms.Panel()
        Me.cmdTeamNew = New Infragistics.Win.Misc.UltraButton()
        Me.cmdTeamPick = New Infragistics.Win.Misc.UltraButton()
        Me.cmdClose = New Infragistics.Win.Misc.UltraButton()
        Me.cmdMoveTeamDown = New System.Windows.Forms.Button()
        Me.cmdMoveTeamUp = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.iGridTeams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSideBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'iGridTeams
        '
        Me.iGridTeams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridTeams.Header.Height = 26
        Me.iGridTeams.Location = New System.Drawing.Point(0, 0)
        Me.iGridTeams.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.iGridTeams.Name = "iGridTeams"
        Me.iGridTeams.ProcessEnter = False
        Me.iGridTeams.Size = New System.Drawing.Size(666, 405)
        Me.iGridTeams.TabIndex = 0
        '
        'pnlSideBar
        '
        Me.pnlSideBar.Controls.Add(Me.cmdTeamNew)
        Me.pnlSideBar.Controls.Add(Me.cmdTeamPick)
        Me.pnlSideBar.Controls.Add(Me.cmdClose)
        Me.pnlSideBar.Controls.Add(Me.cmdMoveTeamDown)
        Me.pnlSideBar.Controls.Add(Me.cmdMoveTeamUp)
        Me.pnlSideBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSideBar.Location = New System.Drawing.Point(666, 0)
        Me.pnlSideBar.Name = "pnlSideBar"
        Me.pnlSideBar.Size = New System.Drawing.Size(193, 405)
        Me.pnlSideBar.TabIndex = 56
        '
        'cmdTeamNew
        '
        Me.cmdTeamNew.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.cmdTeamNew.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTeamNew.Location = New System.Drawing.Point(20, 91)
        Me.cmdTeamNew.Name = "cmdTeamNew"
        Me.cmdTeamNew.Size = New System.Drawing.Size(162, 52)
        Me.cmdTeamNew.TabIndex = 2
        Me.cmdTeamNew.Text = "Add New Team"
        '
        'cmdTeamPick
        '
        Me.cmdTeamPick.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.cmdTeamPick.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTeamPick.Location = New System.Drawing.Point(20, 12)
        Me.cmdTeamPick.Name = "cmdTeamPick"
        Me.cmdTeamPick.Size = New System.Drawing.Size(162, 52)
        Me.cmdTeamPick.TabIndex = 1
        Me.cmdTeamPick.Text = "Add Existing Team"
        '
        'cmdClose
        '
        Me.cmdClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(20, 334)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(162, 52)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'cmdMoveTeamDown
        '
        Me.cmdMoveTeamDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMoveTeamDown.Image = CType(resources.GetObject("cmdMoveTeamDown.Image"), System.Drawing.Image)
        Me.cmdMoveTeamDown.Location = New System.Drawing.Point(20, 248)
        Me.cmdMoveTeamDown.Name = "cmdMoveTeamDown"
        Me.cmdMoveTeamDown.Size = New System.Drawing.Size(161, 55)
        Me.cmdMoveTeamDown.TabIndex = 5
        Me.cmdMoveTeamDown.TabStop = False
        Me.cmdMoveTeamDown.UseVisualStyleBackColor = True
        Me.cmdMoveTeamDown.Visible = False
        '
        'cmdMoveTeamUp
        '
        Me.cmdMoveTeamUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMoveTeamUp.Image = CType(resources.GetObject("cmdMoveTeamUp.Image"), System.Drawing.Image)
        Me.cmdMoveTeamUp.Location = New System.Drawing.Point(20, 189)
        Me.cmdMoveTeamUp.Name = "cmdMoveTeamUp"
        Me.cmdMoveTeamUp.Size = New System.Drawing.Size(161, 55)
        Me.cmdMoveTeamUp.TabIndex = 4
        Me.cmdMoveTeamUp.TabStop = False
        Me.cmdMoveTeamUp.UseVisualStyleBackColor = True
        Me.cmdMoveTeamUp.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 405)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(859, 22)
        Me.StatusStrip1.TabIndex = 57
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'frmTeams
        '
        Me.AcceptButton = Me.cmdTeamPick
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(859, 427)
        Me.Controls.Add(Me.iGridTeams)
        Me.Controls.Add(Me.pnlSideBar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmTeams"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Teams Playing"
        CType(Me.iGridTeams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSideBar.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents iGridTeams As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents pnlSideBar As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cmdMoveTeamUp As System.Windows.Forms.Button
    Friend WithEvents cmdMoveTeamDown As System.Windows.Forms.Button
    Friend WithEvents cmdClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdTeamNew As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdTeamPick As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
