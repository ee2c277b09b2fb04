<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeamPick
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeamPick))
        Me.pnlSideBar = New System.Windows.Forms.Panel()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.iGridExisting = New EvteRio.Windows.iGridLib.iGrid()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.cmdTeamNew = New Infragistics.Win.Misc.UltraButton()
        Me.pnlSideBar.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        CType(Me.iGridExisting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSideBar
        '
        Me.pnlSideBar.Controls.Add(Me.cmdTeamNew)
        Me.pnlSideBar.Controls.Add(Me.cmdAdd)
        Me.pnlSideBar.Controls.Add(Me.cmdClose)
        Me.pnlSideBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSideBar.Location = New System.Drawing.Point(753, 0)
        Me.pnlSideBar.Name = "pnlSideBar"
        Me.pnlSideBar.Size = New System.Drawing.Size(193, 405)
        Me.pnlSideBar.TabIndex = 57
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(20, 12)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(161, 55)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(20, 330)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(161, 55)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.cmdClear)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(753, 46)
        Me.pnlSearch.TabIndex = 58
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(525, 11)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(95, 27)
        Me.cmdClear.TabIndex = 3
        Me.cmdClear.Text = "X"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Location = New System.Drawing.Point(12, 11)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(507, 27)
        Me.txtSearch.TabIndex = 4
        '
        'iGridExisting
        '
        Me.iGridExisting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridExisting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iGridExisting.Header.Height = 26
        Me.iGridExisting.Location = New System.Drawing.Point(0, 46)
        Me.iGridExisting.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.iGridExisting.Name = "iGridExisting"
        Me.iGridExisting.Size = New System.Drawing.Size(753, 359)
        Me.iGridExisting.TabIndex = 0
        Me.iGridExisting.TreeCol = Nothing
        Me.iGridExisting.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 405)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(946, 22)
        Me.StatusStrip1.TabIndex = 60
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'cmdTeamNew
        '
        Me.cmdTeamNew.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.cmdTeamNew.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTeamNew.Location = New System.Drawing.Point(20, 91)
        Me.cmdTeamNew.Name = "cmdTeamNew"
        Me.cmdTeamNew.Size = New System.Drawing.Size(162, 52)
        Me.cmdTeamNew.TabIndex = 3
        Me.cmdTeamNew.Text = "Add New Team"
        '
        'frmTeamPick
        '
        Me.AcceptButton = Me.cmdAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 427)
        Me.Controls.Add(Me.iGridExisting)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlSideBar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTeamPick"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pick Existing Team"
        Me.pnlSideBar.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.iGridExisting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlSideBar As System.Windows.Forms.Panel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents iGridExisting As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdTeamNew As Infragistics.Win.Misc.UltraButton
End Class
