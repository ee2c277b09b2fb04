Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports GameScreen

' GameScreen's job: started with a URL, it shows that page at 480x270 under an almost transparent overlay;
' a URL that can't be loaded shows the load-failed message.
Public Class GameScreenTests

    Private Shared Function FreeUrl() As String
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreeUrl = "http://127.0.0.1:" & CType(l.LocalEndpoint, IPEndPoint).Port & "/"
        l.Stop()
    End Function

    ' Runs GameScreen's own entry point with url as its one argument; once the overlay has gone almost transparent
    ' it reads the text and size of Form1, closes it and returns them.
    Private Shared Function Show(url As String) As Tuple(Of String, Drawing.Size)
        Dim program As New Thread(Sub() GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {url}}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Dim shown As Tuple(Of String, Drawing.Size) = Nothing
        For i = 1 To 300
            Thread.Sleep(100)
            Dim f = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
            If f IsNot Nothing AndAlso f.f2.Opacity < 1 Then
                shown = Tuple.Create(f.Controls(0).Text, f.Size)
                f.Invoke(New MethodInvoker(AddressOf f.Close))
                Exit For
            End If
        Next
        program.Join()
        Return shown
    End Function

    <Fact>
    Public Sub ShowsThePageItIsStartedWith()
        Dim url = FreeUrl()
        Using server As New HttpListener()
            server.Prefixes.Add(url)
            server.Start()
            server.GetContextAsync().ContinueWith(
                Sub(t)
                    Dim page = Text.Encoding.UTF8.GetBytes("<html><body><h1>Round 1</h1></body></html>")
                    t.Result.Response.OutputStream.Write(page, 0, page.Length)
                    t.Result.Response.Close()
                End Sub)
            Dim shown = Show(url)
            Assert.Equal("Round 1", shown.Item1)
            Assert.Equal(New Drawing.Size(480, 270), shown.Item2)
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheLoadFailedMessageForAnUnreachablePage()
        Assert.Contains("The Game Screen did not load properly", Show(FreeUrl()).Item1)
    End Sub
End Class
