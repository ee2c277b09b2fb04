''' <summary>
''' Shows a downloaded game's text in a rich text box and offers close, print and download actions
''' for the Game placed in DownloadedGame. Printing draws the whole text once at 50,50 in a 10-point
''' font, as a single page with no wrapping to the page. Download hands the game to a temporary
''' frmDataDownload for MergeTracks, then sets the OK result and disposes the form.
''' </summary>
Public Class frmVerify
    Public DownloadedGame As Game

    Private Sub frmVerify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Dispose()
    End Sub

    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPrint.Click

        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If


    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object,
    ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage
        ' Print the content of RichTextBox.

        Dim strFontName As String
        strFontName = "Microsoft San Serif"

        Dim stringToPrint As String
        Using printFont = New System.Drawing.Font(strFontName, 10), pageFont = New Font(printFont, System.Drawing.FontStyle.Regular)

            stringToPrint = RichText.Text

            e.Graphics.DrawString(stringToPrint, pageFont,
              System.Drawing.Brushes.Black, 50, 50)
        End Using




    End Sub

    Private Sub btDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDownload.Click
        Dim dlg As New frmDataDownload

        dlg.MergeTracks(DownloadedGame)
        dlg.Dispose()
        DialogResult = DialogResult.OK
        Dispose()
    End Sub
End Class
