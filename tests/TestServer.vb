Imports System.Net
Imports System.Net.Sockets

' Serves the tests' files on 127.0.0.1: GET and HEAD with a Content-Length.
' Claims answer HEAD alone, with a Content-Length that no body follows.
Friend Class TestServer
    Implements IDisposable
    Private ReadOnly Listener As New HttpListener
    Friend ReadOnly Files As New Dictionary(Of String, Byte())
    Friend ReadOnly Claims As New Dictionary(Of String, Long)
    ''' <summary>
    ''' The port comes from FreePort at construction; the trailing slash is required for an
    ''' HttpListener prefix and lets file names follow it.
    ''' </summary>
    Friend ReadOnly Url As String = "http://127.0.0.1:" & FreePort() & "/"

    Friend Sub New()
        Listener.Prefixes.Add(Url)
        Listener.Start()
        ' Only one accept is pending at a time; Answer re-arms it for the next request.
        Listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Friend Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        ' Port 0 lets the OS pick an unused port, which is free again once the probe stops.
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Private Sub Answer(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = Listener.EndGetContext(result)
            Listener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            Return
        End Try
        ' "/update.ini" becomes "update.ini"; Files wins over Claims, and a name in neither gets
        ' 404.
        Dim name As String = context.Request.Url.AbsolutePath.TrimStart("/"c)
        Dim body As Byte() = Nothing
        Dim claim As Long
        If Files.TryGetValue(name, body) Then
            context.Response.ContentLength64 = body.Length
            If context.Request.HttpMethod <> "HEAD" Then context.Response.OutputStream.Write(body, 0, body.Length)
        ElseIf Claims.TryGetValue(name, claim) Then
            context.Response.ContentLength64 = claim
        Else
            context.Response.StatusCode = 404
        End If
        context.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub
End Class
