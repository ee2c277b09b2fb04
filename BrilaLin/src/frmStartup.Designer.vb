<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartup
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
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartup))
        Me.cmdPlay = New Infragistics.Win.Misc.UltraButton()
        Me.ImageList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPreview = New Infragistics.Win.Misc.UltraButton()
        Me.cmdDownload = New Infragistics.Win.Misc.UltraButton()
        Me.cmdUpload = New Infragistics.Win.Misc.UltraButton()
        Me.cmdQuit = New Infragistics.Win.Misc.UltraButton()
        Me.UltraButton1 = New Infragistics.Win.Misc.UltraButton()
        Me.picBrilaLin = New System.Windows.Forms.PictureBox()
        Me.picTavernTrivia = New System.Windows.Forms.PictureBox()
        CType(Me.picBrilaLin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTavernTrivia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPlay
        '
        Appearance8.Image = "element_run.png"
        Appearance8.TextHAlignAsString = "Left"
        Me.cmdPlay.Appearance = Appearance8
        Me.cmdPlay.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlay.ImageList = Me.ImageList32
        Me.cmdPlay.ImageSize = New System.Drawing.Size(32, 32)
        Me.cmdPlay.Location = New System.Drawing.Point(64, 28)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(290, 63)
        Me.cmdPlay.TabIndex = 0
        Me.cmdPlay.Text = "     Play a Game"
        '
        'ImageList32
        '
        Me.ImageList32.ImageStream = CType(resources.GetObject("ImageList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList32.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList32.Images.SetKeyName(0, "element_run.png")
        Me.ImageList32.Images.SetKeyName(1, "element_view.png")
        Me.ImageList32.Images.SetKeyName(2, "element_up.png")
        Me.ImageList32.Images.SetKeyName(3, "element_down.png")
        Me.ImageList32.Images.SetKeyName(4, "exit.png")
        '
        'cmdPreview
        '
        Appearance2.Image = "element_view.png"
        Appearance2.TextHAlignAsString = "Left"
        Me.cmdPreview.Appearance = Appearance2
        Me.cmdPreview.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.ImageList = Me.ImageList32
        Me.cmdPreview.ImageSize = New System.Drawing.Size(32, 32)
        Me.cmdPreview.Location = New System.Drawing.Point(64, 97)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(221, 63)
        Me.cmdPreview.TabIndex = 1
        Me.cmdPreview.Text = "     Preview a Game"
        '
        'cmdDownload
        '
        Appearance1.Image = "element_down.png"
        Appearance1.TextHAlignAsString = "Left"
        Me.cmdDownload.Appearance = Appearance1
        Me.cmdDownload.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDownload.ImageList = Me.ImageList32
        Me.cmdDownload.ImageSize = New System.Drawing.Size(32, 32)
        Me.cmdDownload.Location = New System.Drawing.Point(64, 208)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(290, 63)
        Me.cmdDownload.TabIndex = 2
        Me.cmdDownload.Text = "     Download Game Data"
        '
        'cmdUpload
        '
        Appearance6.Image = "element_up.png"
        Appearance6.TextHAlignAsString = "Left"
        Me.cmdUpload.Appearance = Appearance6
        Me.cmdUpload.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpload.ImageList = Me.ImageList32
        Me.cmdUpload.ImageSize = New System.Drawing.Size(32, 32)
        Me.cmdUpload.Location = New System.Drawing.Point(64, 277)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(290, 63)
        Me.cmdUpload.TabIndex = 3
        Me.cmdUpload.Text = "     Upload Played Data"
        '
        'cmdQuit
        '
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Appearance3.Image = "exit.png"
        Appearance3.TextHAlignAsString = "Left"
        Me.cmdQuit.Appearance = Appearance3
        Me.cmdQuit.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuit.ImageList = Me.ImageList32
        Me.cmdQuit.ImageSize = New System.Drawing.Size(32, 32)
        Me.cmdQuit.Location = New System.Drawing.Point(64, 376)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(290, 63)
        Me.cmdQuit.TabIndex = 4
        Me.cmdQuit.Text = "     Quit"
        '
        'UltraButton1
        '
        Me.UltraButton1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraButton1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UltraButton1.Location = New System.Drawing.Point(291, 97)
        Me.UltraButton1.Name = "UltraButton1"
        Me.UltraButton1.Size = New System.Drawing.Size(63, 64)
        Me.UltraButton1.TabIndex = 5
        Me.UltraButton1.Text = "Mock Play"
        '
        'picBrilaLin
        '
        Me.picBrilaLin.BackColor = System.Drawing.Color.Black
        Me.picBrilaLin.BackgroundImage = CType(resources.GetObject("picBrilaLin.BackgroundImage"), System.Drawing.Image)
        Me.picBrilaLin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picBrilaLin.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picBrilaLin.InitialImage = Nothing
        Me.picBrilaLin.Location = New System.Drawing.Point(0, 474)
        Me.picBrilaLin.Name = "picBrilaLin"
        Me.picBrilaLin.Size = New System.Drawing.Size(418, 92)
        Me.picBrilaLin.TabIndex = 6
        Me.picBrilaLin.TabStop = False
        '
        'picTavernTrivia
        '
        Me.picTavernTrivia.BackColor = System.Drawing.Color.Black
        Me.picTavernTrivia.BackgroundImage = CType(resources.GetObject("picTavernTrivia.BackgroundImage"), System.Drawing.Image)
        Me.picTavernTrivia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picTavernTrivia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picTavernTrivia.InitialImage = Nothing
        Me.picTavernTrivia.Location = New System.Drawing.Point(0, 382)
        Me.picTavernTrivia.Name = "picTavernTrivia"
        Me.picTavernTrivia.Size = New System.Drawing.Size(418, 92)
        Me.picTavernTrivia.TabIndex = 7
        Me.picTavernTrivia.TabStop = False
        Me.picTavernTrivia.Visible = False
        '
        'frmStartup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 566)
        Me.Controls.Add(Me.picTavernTrivia)
        Me.Controls.Add(Me.picBrilaLin)
        Me.Controls.Add(Me.UltraButton1)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdUpload)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdPlay)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStartup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DJ Trivia"
        CType(Me.picBrilaLin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTavernTrivia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPlay As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdPreview As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdDownload As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdUpload As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdQuit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraButton1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageList32 As System.Windows.Forms.ImageList
    Friend WithEvents picBrilaLin As System.Windows.Forms.PictureBox
    Friend WithEvents picTavernTrivia As System.Windows.Forms.PictureBox
End Class
