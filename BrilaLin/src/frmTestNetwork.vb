Imports System.Net

Public Class frmTestNetwork

    Private Sub frmTestNetwork_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DoNetworkCheck()
    End Sub

    Private Sub DoNetworkCheck()
        Dim bConnection As Boolean = False

        ' Initialize
        Cursor = Cursors.WaitCursor
        lblNetworkCheck.Text = "Testing network connection..."
        ' DoEvents lets the label repaint before the blocking request below freezes the UI thread.
        System.Windows.Forms.Application.DoEvents()
        ' Both buttons stay hidden while a check runs, so Retry cannot start a second check on top
        ' of it.
        cmdRetry.Visible = False
        cmdCancel.Visible = False

        ' Check that we can connect to the game server
        bConnection = IsConnectionAvailable(_BrilaLinProperties.WebService)

        ' Update UI
        If bConnection Then
            lblNetworkCheck.Text = ""
            ' Setting DialogResult closes the modal dialog, so on success it closes straight from
            ' Load without being seen.
            Me.DialogResult = DialogResult.OK
        Else
            lblNetworkCheck.Text = "Unable to connect to BrilaLin game server."
            cmdRetry.Visible = True
            cmdCancel.Visible = True
        End If
        Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Any exception, including an error status from GetResponse or a timeout, counts as
    ''' unreachable. A malformed target throws from New Uri, which is outside the Try.
    ''' </summary>
    Private Function IsConnectionAvailable(ByVal sTarget As String) As Boolean
        Dim objURIConnection As Uri
        Dim objWebRequest As WebRequest
        Dim objWebResponse As WebResponse

        ' Get the requested URI
        objURIConnection = New Uri(sTarget)

        ' Get the associated response
        objWebRequest = net.WebRequest.Create(objURIConnection)

        Try
            ' Connect to web resource
            objWebResponse = objWebRequest.GetResponse

            ' Close the connection
            objWebResponse.Close()

            ' Clean up the connection object
            objWebRequest = Nothing

            ' Return success
            Return True
        Catch ex As Exception
            ' Clean up the connection object
            objWebRequest = Nothing

            ' Return failure
            Return False
        End Try
    End Function

    Private Sub cmdRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRetry.Click
        DoNetworkCheck()
    End Sub

End Class
