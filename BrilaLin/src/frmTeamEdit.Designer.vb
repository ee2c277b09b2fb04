<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTeamEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeamEdit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTeamName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdSet10 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet9 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet8 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet7 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet6 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet5 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet4 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet3 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet2 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet1 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet20 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet19 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet18 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet17 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet16 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet15 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet14 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet13 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet12 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdSet11 = New Infragistics.Win.Misc.UltraButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPlayers = New System.Windows.Forms.TextBox()
        Me.cmdOk = New Infragistics.Win.Misc.UltraButton()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtTeamNumber = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtTeamName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(387, 94)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Team Name"
        '
        'txtTeamName
        '
        Me.txtTeamName.Location = New System.Drawing.Point(7, 30)
        Me.txtTeamName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTeamName.MaxLength = 25
        Me.txtTeamName.Name = "txtTeamName"
        Me.txtTeamName.Size = New System.Drawing.Size(367, 30)
        Me.txtTeamName.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdSet10)
        Me.GroupBox2.Controls.Add(Me.cmdSet9)
        Me.GroupBox2.Controls.Add(Me.cmdSet8)
        Me.GroupBox2.Controls.Add(Me.cmdSet7)
        Me.GroupBox2.Controls.Add(Me.cmdSet6)
        Me.GroupBox2.Controls.Add(Me.cmdSet5)
        Me.GroupBox2.Controls.Add(Me.cmdSet4)
        Me.GroupBox2.Controls.Add(Me.cmdSet3)
        Me.GroupBox2.Controls.Add(Me.cmdSet2)
        Me.GroupBox2.Controls.Add(Me.cmdSet1)
        Me.GroupBox2.Controls.Add(Me.cmdSet20)
        Me.GroupBox2.Controls.Add(Me.cmdSet19)
        Me.GroupBox2.Controls.Add(Me.cmdSet18)
        Me.GroupBox2.Controls.Add(Me.cmdSet17)
        Me.GroupBox2.Controls.Add(Me.cmdSet16)
        Me.GroupBox2.Controls.Add(Me.cmdSet15)
        Me.GroupBox2.Controls.Add(Me.cmdSet14)
        Me.GroupBox2.Controls.Add(Me.cmdSet13)
        Me.GroupBox2.Controls.Add(Me.cmdSet12)
        Me.GroupBox2.Controls.Add(Me.cmdSet11)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtPlayers)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 199)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Players"
        '
        'cmdSet10
        '
        Me.cmdSet10.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet10.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet10.Location = New System.Drawing.Point(533, 83)
        Me.cmdSet10.Name = "cmdSet10"
        Me.cmdSet10.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet10.TabIndex = 33
        Me.cmdSet10.TabStop = False
        Me.cmdSet10.Tag = "10"
        Me.cmdSet10.Text = "10"
        '
        'cmdSet9
        '
        Me.cmdSet9.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet9.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet9.Location = New System.Drawing.Point(476, 83)
        Me.cmdSet9.Name = "cmdSet9"
        Me.cmdSet9.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet9.TabIndex = 32
        Me.cmdSet9.TabStop = False
        Me.cmdSet9.Tag = "9"
        Me.cmdSet9.Text = "9"
        '
        'cmdSet8
        '
        Me.cmdSet8.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet8.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet8.Location = New System.Drawing.Point(419, 83)
        Me.cmdSet8.Name = "cmdSet8"
        Me.cmdSet8.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet8.TabIndex = 31
        Me.cmdSet8.TabStop = False
        Me.cmdSet8.Tag = "8"
        Me.cmdSet8.Text = "8"
        '
        'cmdSet7
        '
        Me.cmdSet7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet7.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet7.Location = New System.Drawing.Point(362, 83)
        Me.cmdSet7.Name = "cmdSet7"
        Me.cmdSet7.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet7.TabIndex = 30
        Me.cmdSet7.TabStop = False
        Me.cmdSet7.Tag = "7"
        Me.cmdSet7.Text = "7"
        '
        'cmdSet6
        '
        Me.cmdSet6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet6.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet6.Location = New System.Drawing.Point(305, 83)
        Me.cmdSet6.Name = "cmdSet6"
        Me.cmdSet6.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet6.TabIndex = 29
        Me.cmdSet6.TabStop = False
        Me.cmdSet6.Tag = "6"
        Me.cmdSet6.Text = "6"
        '
        'cmdSet5
        '
        Me.cmdSet5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet5.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet5.Location = New System.Drawing.Point(248, 83)
        Me.cmdSet5.Name = "cmdSet5"
        Me.cmdSet5.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet5.TabIndex = 28
        Me.cmdSet5.TabStop = False
        Me.cmdSet5.Tag = "5"
        Me.cmdSet5.Text = "5"
        '
        'cmdSet4
        '
        Me.cmdSet4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet4.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet4.Location = New System.Drawing.Point(191, 83)
        Me.cmdSet4.Name = "cmdSet4"
        Me.cmdSet4.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet4.TabIndex = 27
        Me.cmdSet4.TabStop = False
        Me.cmdSet4.Tag = "4"
        Me.cmdSet4.Text = "4"
        '
        'cmdSet3
        '
        Me.cmdSet3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet3.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet3.Location = New System.Drawing.Point(134, 83)
        Me.cmdSet3.Name = "cmdSet3"
        Me.cmdSet3.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet3.TabIndex = 26
        Me.cmdSet3.TabStop = False
        Me.cmdSet3.Tag = "3"
        Me.cmdSet3.Text = "3"
        '
        'cmdSet2
        '
        Me.cmdSet2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet2.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet2.Location = New System.Drawing.Point(77, 83)
        Me.cmdSet2.Name = "cmdSet2"
        Me.cmdSet2.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet2.TabIndex = 25
        Me.cmdSet2.TabStop = False
        Me.cmdSet2.Tag = "2"
        Me.cmdSet2.Text = "2"
        '
        'cmdSet1
        '
        Me.cmdSet1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet1.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet1.Location = New System.Drawing.Point(20, 83)
        Me.cmdSet1.Name = "cmdSet1"
        Me.cmdSet1.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet1.TabIndex = 24
        Me.cmdSet1.TabStop = False
        Me.cmdSet1.Tag = "1"
        Me.cmdSet1.Text = "1"
        '
        'cmdSet20
        '
        Me.cmdSet20.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet20.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet20.Location = New System.Drawing.Point(531, 141)
        Me.cmdSet20.Name = "cmdSet20"
        Me.cmdSet20.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet20.TabIndex = 23
        Me.cmdSet20.TabStop = False
        Me.cmdSet20.Tag = "20"
        Me.cmdSet20.Text = "20"
        '
        'cmdSet19
        '
        Me.cmdSet19.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet19.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet19.Location = New System.Drawing.Point(474, 141)
        Me.cmdSet19.Name = "cmdSet19"
        Me.cmdSet19.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet19.TabIndex = 22
        Me.cmdSet19.TabStop = False
        Me.cmdSet19.Tag = "19"
        Me.cmdSet19.Text = "19"
        '
        'cmdSet18
        '
        Me.cmdSet18.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet18.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet18.Location = New System.Drawing.Point(417, 141)
        Me.cmdSet18.Name = "cmdSet18"
        Me.cmdSet18.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet18.TabIndex = 21
        Me.cmdSet18.TabStop = False
        Me.cmdSet18.Tag = "18"
        Me.cmdSet18.Text = "18"
        '
        'cmdSet17
        '
        Me.cmdSet17.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet17.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet17.Location = New System.Drawing.Point(360, 141)
        Me.cmdSet17.Name = "cmdSet17"
        Me.cmdSet17.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet17.TabIndex = 20
        Me.cmdSet17.TabStop = False
        Me.cmdSet17.Tag = "17"
        Me.cmdSet17.Text = "17"
        '
        'cmdSet16
        '
        Me.cmdSet16.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet16.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet16.Location = New System.Drawing.Point(303, 141)
        Me.cmdSet16.Name = "cmdSet16"
        Me.cmdSet16.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet16.TabIndex = 19
        Me.cmdSet16.TabStop = False
        Me.cmdSet16.Tag = "16"
        Me.cmdSet16.Text = "16"
        '
        'cmdSet15
        '
        Me.cmdSet15.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet15.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet15.Location = New System.Drawing.Point(246, 141)
        Me.cmdSet15.Name = "cmdSet15"
        Me.cmdSet15.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet15.TabIndex = 18
        Me.cmdSet15.TabStop = False
        Me.cmdSet15.Tag = "15"
        Me.cmdSet15.Text = "15"
        '
        'cmdSet14
        '
        Me.cmdSet14.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet14.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet14.Location = New System.Drawing.Point(189, 141)
        Me.cmdSet14.Name = "cmdSet14"
        Me.cmdSet14.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet14.TabIndex = 17
        Me.cmdSet14.TabStop = False
        Me.cmdSet14.Tag = "14"
        Me.cmdSet14.Text = "14"
        '
        'cmdSet13
        '
        Me.cmdSet13.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet13.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet13.Location = New System.Drawing.Point(132, 141)
        Me.cmdSet13.Name = "cmdSet13"
        Me.cmdSet13.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet13.TabIndex = 16
        Me.cmdSet13.TabStop = False
        Me.cmdSet13.Tag = "13"
        Me.cmdSet13.Text = "13"
        '
        'cmdSet12
        '
        Me.cmdSet12.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet12.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet12.Location = New System.Drawing.Point(75, 141)
        Me.cmdSet12.Name = "cmdSet12"
        Me.cmdSet12.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet12.TabIndex = 15
        Me.cmdSet12.TabStop = False
        Me.cmdSet12.Tag = "12"
        Me.cmdSet12.Text = "12"
        '
        'cmdSet11
        '
        Me.cmdSet11.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSet11.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdSet11.Location = New System.Drawing.Point(18, 141)
        Me.cmdSet11.Name = "cmdSet11"
        Me.cmdSet11.Size = New System.Drawing.Size(51, 52)
        Me.cmdSet11.TabIndex = 14
        Me.cmdSet11.TabStop = False
        Me.cmdSet11.Tag = "11"
        Me.cmdSet11.Text = "11"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(73, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Total number of players on team ="
        '
        'txtPlayers
        '
        Me.txtPlayers.Location = New System.Drawing.Point(373, 34)
        Me.txtPlayers.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPlayers.MaxLength = 2
        Me.txtPlayers.Name = "txtPlayers"
        Me.txtPlayers.Size = New System.Drawing.Size(71, 30)
        Me.txtPlayers.TabIndex = 1
        '
        'cmdOk
        '
        Me.cmdOk.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdOk.Location = New System.Drawing.Point(191, 372)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(114, 52)
        Me.cmdOk.TabIndex = 6
        Me.cmdOk.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdCancel.Location = New System.Drawing.Point(316, 372)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(114, 52)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTeamNumber)
        Me.GroupBox3.Location = New System.Drawing.Point(418, 23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 94)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Team Number"
        '
        'txtTeamNumber
        '
        Me.txtTeamNumber.Location = New System.Drawing.Point(77, 30)
        Me.txtTeamNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTeamNumber.MaxLength = 25
        Me.txtTeamNumber.Name = "txtTeamNumber"
        Me.txtTeamNumber.Size = New System.Drawing.Size(84, 30)
        Me.txtTeamNumber.TabIndex = 1
        '
        'frmTeamEdit
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(620, 446)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTeamEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Team"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTeamName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlayers As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet11 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet20 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet19 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet18 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet17 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet16 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet15 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet14 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet13 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet12 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet10 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet9 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet8 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet7 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet6 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet5 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet4 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet3 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdSet1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTeamNumber As System.Windows.Forms.TextBox
End Class
