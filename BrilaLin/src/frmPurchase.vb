''' <summary>
''' Shown when a download answers "Purchase Problem:". Buy opens the BuyLink page; Retry tells the
''' caller to repeat the request.
''' </summary>
Public Class frmPurchase
    Public Retry As Boolean = False

    Private Sub btBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuy.Click
        Try
            Process.Start(_BrilaLinProperties.BuyLink)
        Catch ex As Exception
            ErrorMsg("Buy: " & _BrilaLinProperties.BuyLink & " " & ex.Message, ex.StackTrace, False, False)
        End Try
    End Sub

    Private Sub btRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRetry.Click
        Retry = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
