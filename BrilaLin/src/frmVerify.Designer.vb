Imports System.ComponentModel
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerify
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
        Me.btClose = New Telerik.WinControls.UI.RadButton()
        Me.RichText = New System.Windows.Forms.RichTextBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btPrint = New Telerik.WinControls.UI.RadButton()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.btDownload = New Telerik.WinControls.UI.RadButton()
        CType(Me.btClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.btPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btClose
        '
        Me.btClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClose.Location = New System.Drawing.Point(422, 7)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(98, 46)
        Me.btClose.TabIndex = 0
        Me.btClose.Text = "Close"
        '
        'RichText
        '
        Me.RichText.BackColor = System.Drawing.Color.Black
        Me.RichText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichText.DetectUrls = False
        Me.RichText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichText.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichText.ForeColor = System.Drawing.Color.White
        Me.RichText.Location = New System.Drawing.Point(0, 0)
        Me.RichText.Name = "RichText"
        Me.RichText.ReadOnly = True
        Me.RichText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RichText.Size = New System.Drawing.Size(734, 243)
        Me.RichText.TabIndex = 2
        Me.RichText.Text = ""
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 243)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(734, 60)
        Me.pnlFooter.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btPrint, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btDownload, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btClose, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(734, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btPrint
        '
        Me.btPrint.Location = New System.Drawing.Point(7, 7)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(98, 46)
        Me.btPrint.TabIndex = 1
        Me.btPrint.Text = "Print"
        '
        'PrintDocument1
        '
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'btDownload
        '
        Me.btDownload.Location = New System.Drawing.Point(318, 7)
        Me.btDownload.Name = "btDownload"
        Me.btDownload.Size = New System.Drawing.Size(98, 46)
        Me.btDownload.TabIndex = 2
        Me.btDownload.Text = "Download Missing Tracks"
        Me.btDownload.TextWrap = True
        Me.btDownload.Visible = False
        '
        'frmVerify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 22.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.btClose
        Me.ClientSize = New System.Drawing.Size(734, 303)
        Me.Controls.Add(Me.RichText)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(750, 337)
        Me.Name = "frmVerify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verify Game Music"
        CType(Me.btClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.btPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btDownload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btClose As RadButton
    Friend WithEvents RichText As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btPrint As RadButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btDownload As RadButton
End Class
