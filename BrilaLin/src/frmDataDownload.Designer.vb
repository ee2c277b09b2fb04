<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDataDownload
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
        Dim UltraTab26 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab27 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab28 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab29 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab30 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab31 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab32 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab33 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataDownload))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.cbUseMusic = New System.Windows.Forms.CheckBox()
        Me.cmdRefreshCompany = New Infragistics.Win.Misc.UltraButton()
        Me.cbGameType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbCompany = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbUser = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.cmdClose = New Infragistics.Win.Misc.UltraButton()
        Me.cmdDownload = New Infragistics.Win.Misc.UltraButton()
        Me.tbLog = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.dayTabs = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.iGridGames = New EvteRio.Windows.iGridLib.iGrid()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dayTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dayTabs.SuspendLayout()
        Me.UltraTabSharedControlsPage1.SuspendLayout()
        CType(Me.iGridGames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.cbUseMusic)
        Me.pnlTop.Controls.Add(Me.cmdRefreshCompany)
        Me.pnlTop.Controls.Add(Me.cbGameType)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.tbCompany)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.tbPassword)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.tbUser)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(809, 125)
        Me.pnlTop.TabIndex = 19
        '
        'cbUseMusic
        '
        Me.cbUseMusic.AutoSize = True
        Me.cbUseMusic.Location = New System.Drawing.Point(408, 24)
        Me.cbUseMusic.Name = "cbUseMusic"
        Me.cbUseMusic.Size = New System.Drawing.Size(139, 32)
        Me.cbUseMusic.TabIndex = 15
        Me.cbUseMusic.Text = "Use Music"
        Me.cbUseMusic.UseVisualStyleBackColor = True
        Me.cbUseMusic.Visible = False
        '
        'cmdRefreshCompany
        '
        Me.cmdRefreshCompany.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.cmdRefreshCompany.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefreshCompany.Location = New System.Drawing.Point(557, 17)
        Me.cmdRefreshCompany.Name = "cmdRefreshCompany"
        Me.cmdRefreshCompany.Size = New System.Drawing.Size(204, 56)
        Me.cmdRefreshCompany.TabIndex = 2
        Me.cmdRefreshCompany.Text = "Login"
        '
        'cbGameType
        '
        Me.cbGameType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGameType.FormattingEnabled = True
        Me.cbGameType.Location = New System.Drawing.Point(557, 82)
        Me.cbGameType.Name = "cbGameType"
        Me.cbGameType.Size = New System.Drawing.Size(204, 36)
        Me.cbGameType.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(456, 83)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 28)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Game Type"
        '
        'tbCompany
        '
        Me.tbCompany.Enabled = False
        Me.tbCompany.Location = New System.Drawing.Point(116, 81)
        Me.tbCompany.Margin = New System.Windows.Forms.Padding(4)
        Me.tbCompany.Name = "tbCompany"
        Me.tbCompany.ReadOnly = True
        Me.tbCompany.Size = New System.Drawing.Size(255, 35)
        Me.tbCompany.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 85)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 28)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Company"
        '
        'tbPassword
        '
        Me.tbPassword.Location = New System.Drawing.Point(116, 47)
        Me.tbPassword.Margin = New System.Windows.Forms.Padding(4)
        Me.tbPassword.Name = "tbPassword"
        Me.tbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPassword.Size = New System.Drawing.Size(255, 35)
        Me.tbPassword.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 52)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 28)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Password"
        '
        'tbUser
        '
        Me.tbUser.Location = New System.Drawing.Point(116, 13)
        Me.tbUser.Margin = New System.Windows.Forms.Padding(4)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(255, 35)
        Me.tbUser.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 28)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "User (Email)"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.cmdClose)
        Me.pnlBottom.Controls.Add(Me.cmdDownload)
        Me.pnlBottom.Controls.Add(Me.tbLog)
        Me.pnlBottom.Controls.Add(Me.GroupBox1)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 430)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(809, 134)
        Me.pnlBottom.TabIndex = 20
        '
        'cmdClose
        '
        Me.cmdClose.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.cmdClose.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(557, 74)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(204, 50)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "Close"
        '
        'cmdDownload
        '
        Me.cmdDownload.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.cmdDownload.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDownload.Location = New System.Drawing.Point(557, 13)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(204, 50)
        Me.cmdDownload.TabIndex = 7
        Me.cmdDownload.Text = "Download"
        '
        'tbLog
        '
        Me.tbLog.Location = New System.Drawing.Point(12, 6)
        Me.tbLog.Multiline = True
        Me.tbLog.Name = "tbLog"
        Me.tbLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbLog.Size = New System.Drawing.Size(527, 119)
        Me.tbLog.TabIndex = 9
        Me.tbLog.TabStop = False
        Me.tbLog.WordWrap = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(793, 17)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(276, 99)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(8, 76)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(229, 32)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Download  No Files"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(8, 44)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(288, 32)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Download  Updated Files"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(9, 12)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(226, 32)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Download  All Files"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'dayTabs
        '
        Me.dayTabs.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.dayTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dayTabs.Location = New System.Drawing.Point(0, 125)
        Me.dayTabs.Name = "dayTabs"
        Me.dayTabs.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.iGridGames})
        Me.dayTabs.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.dayTabs.Size = New System.Drawing.Size(809, 305)
        Me.dayTabs.TabIndex = 5
        '
        'UltraTab26
        '
        UltraTab26.Tag = "0"
        UltraTab26.Text = "Sunday"
        '
        'UltraTab27
        '
        UltraTab27.Tag = "1"
        UltraTab27.Text = "Monday"
        '
        'UltraTab28
        '
        UltraTab28.Tag = "2"
        UltraTab28.Text = "Tuesday"
        '
        'UltraTab29
        '
        UltraTab29.Tag = "3"
        UltraTab29.Text = "Wednesday"
        '
        'UltraTab30
        '
        UltraTab30.Tag = "4"
        UltraTab30.Text = "Thursday"
        '
        'UltraTab31
        '
        UltraTab31.Tag = "5"
        UltraTab31.Text = "Friday"
        '
        'UltraTab32
        '
        UltraTab32.Tag = "6"
        UltraTab32.Text = "Saturday"
        '
        'UltraTab33
        '
        UltraTab33.Tag = "7"
        UltraTab33.Text = "All"
        '
        'dayTabs.Tabs
        '
        Me.dayTabs.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab26, UltraTab27, UltraTab28, UltraTab29, UltraTab30, UltraTab31, UltraTab32, UltraTab33})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Controls.Add(Me.iGridGames)
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 37)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(805, 265)
        '
        'iGridGames
        '
        Me.iGridGames.DefaultAutoGroupRow.Height = 24
        Me.iGridGames.DefaultRow.Height = 24
        Me.iGridGames.DefaultRow.NormalCellHeight = 24
        Me.iGridGames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iGridGames.Header.Height = 34
        Me.iGridGames.Location = New System.Drawing.Point(0, 0)
        Me.iGridGames.Name = "iGridGames"
        Me.iGridGames.Size = New System.Drawing.Size(805, 265)
        Me.iGridGames.TabIndex = 6
        '
        'frmDataDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 28.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 564)
        Me.Controls.Add(Me.dayTabs)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmDataDownload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Download Game"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dayTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dayTabs.ResumeLayout(False)
        Me.UltraTabSharedControlsPage1.ResumeLayout(False)
        CType(Me.iGridGames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tbCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbUser As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents tbLog As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents cbGameType As ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dayTabs As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents cmdRefreshCompany As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdDownload As Infragistics.Win.Misc.UltraButton
    Private WithEvents iGridGames As EvteRio.Windows.iGridLib.iGrid
    Friend WithEvents cbUseMusic As CheckBox
End Class
