<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGameNavigator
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
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.IGridScores = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle1 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.IGridQuestion = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle2 = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle2 = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.IGridGame = New EvteRio.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New EvteRio.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New EvteRio.Windows.iGridLib.iGCellStyle(True)
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.IGridScores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.IGridQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.IGridGame, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.IGridScores)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 29)
        Me.UltraTabPageControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(553, 431)
        '
        'IGridScores
        '
        Me.IGridScores.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.IGridScores.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.IGridScores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridScores.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridScores.Header.Height = 26
        Me.IGridScores.Location = New System.Drawing.Point(0, 0)
        Me.IGridScores.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.IGridScores.Name = "IGridScores"
        Me.IGridScores.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle1
        Me.IGridScores.Size = New System.Drawing.Size(553, 431)
        Me.IGridScores.TabIndex = 0
        Me.IGridScores.TreeCol = Nothing
        Me.IGridScores.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.IGridQuestion)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(923, 685)
        '
        'IGridQuestion
        '
        Me.IGridQuestion.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle2
        Me.IGridQuestion.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle2
        Me.IGridQuestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridQuestion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridQuestion.Header.Height = 26
        Me.IGridQuestion.Location = New System.Drawing.Point(0, 0)
        Me.IGridQuestion.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.IGridQuestion.Name = "IGridQuestion"
        Me.IGridQuestion.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle2
        Me.IGridQuestion.Size = New System.Drawing.Size(923, 685)
        Me.IGridQuestion.TabIndex = 0
        Me.IGridQuestion.TreeCol = Nothing
        Me.IGridQuestion.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.IGridGame)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraTabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(783, 463)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'IGridGame
        '
        Me.IGridGame.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.IGridGame.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.IGridGame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IGridGame.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridGame.Header.Height = 26
        Me.IGridGame.Location = New System.Drawing.Point(0, 0)
        Me.IGridGame.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.IGridGame.Name = "IGridGame"
        Me.IGridGame.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle
        Me.IGridGame.Size = New System.Drawing.Size(220, 463)
        Me.IGridGame.TabIndex = 0
        Me.IGridGame.TreeCol = Nothing
        Me.IGridGame.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(557, 463)
        Me.UltraTabControl1.TabIndex = 0
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "Scores"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "Preview"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(553, 431)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(9, 3, 0, 3)
        Me.MenuStrip1.Size = New System.Drawing.Size(783, 25)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(43, 19)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'frmGameNavigator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(783, 488)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmGameNavigator"
        Me.Text = "Game Navigator"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.IGridScores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.IGridQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.IGridGame, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents IGridGame As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents IGridScores As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IGridQuestion As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle2 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle2 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle2 As EvteRio.Windows.iGridLib.iGCellStyle
End Class
