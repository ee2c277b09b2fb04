Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents IGrid1DefaultColHdrStyle1 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle1 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents cmPlayButton As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRestartSong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStopSong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTimersClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTimersClearRemaining As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRapidOutput As System.Windows.Forms.Label
    Friend WithEvents mnuNextSong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRefreshAds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlPreviewBig As System.Windows.Forms.Panel
    Friend WithEvents UltraTabPageControl12 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents IGrid1DefaultCellStyle3 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle3 As EvteRio.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle3 As EvteRio.Windows.iGridLib.iGCellStyle
    Friend WithEvents pnlWinners As System.Windows.Forms.Panel
    Friend WithEvents btShowWinners As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btShowStandings As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageList16 As System.Windows.Forms.ImageList
    Friend WithEvents lblTextQuestion As System.Windows.Forms.Label
    Friend WithEvents cmDirect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDirectCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDirectUnCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSolution As System.Windows.Forms.Panel
    Friend WithEvents rbTextSolution As System.Windows.Forms.RichTextBox
    Private WithEvents iGridDirect As EvteRio.Windows.iGridLib.iGrid
    Private WithEvents iGridAnswers As EvteRio.Windows.iGridLib.iGrid
    Private WithEvents IGridGameOutline As EvteRio.Windows.iGridLib.iGrid
    Private WithEvents iGridBonus As EvteRio.Windows.iGridLib.iGrid
    Private WithEvents IGridStats As EvteRio.Windows.iGridLib.iGrid
    Private WithEvents iGridWinners As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DebugToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraTabPageControl13 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Peek As System.Windows.Forms.WebBrowser
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TavernIcon As System.Windows.Forms.PictureBox
    Friend WithEvents HTMLPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageScreensToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerResetLock As System.Windows.Forms.Timer
    Friend WithEvents EnableTouchScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetGameScreensToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectHTMLBrowserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bResetScreen As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLegacy800 As System.Windows.Forms.RadioButton
    Friend WithEvents rbNative As System.Windows.Forms.RadioButton
    Friend WithEvents lblStageInfo As System.Windows.Forms.Label

    Friend WithEvents lblStage As System.Windows.Forms.Label
    Friend WithEvents SkipPlaySongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
