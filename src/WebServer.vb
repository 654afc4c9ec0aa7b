' ElviRo's own web server: it serves the files under VirtualRoot on 127.0.0.1:ListenWebPort, so
' that Messenger's content installer can fetch them by URL.
Public Class WebServer
    ''' <summary>
    ''' Created on the first getWebServer call and handed to every later caller, so the port and
    ''' root set through one caller are the ones all callers share.
    ''' </summary>
    Private Shared singleWebServer As WebServer
    Public ListenWebPort As Integer
    Public VirtualRoot As String
    Private listener As TcpListener

    Public Shared Function getWebServer() As WebServer
        If singleWebServer Is Nothing Then singleWebServer = New WebServer
        Return singleWebServer
    End Function

    Public Sub StartWebServer()
        ' Bound to the loopback address only, so only processes on this machine can connect;
        ' ListenWebPort must be set before this call, and VirtualRoot before the first request
        ' arrives.
        Dim server As New TcpListener(IPAddress.Loopback, ListenWebPort)
        server.Start()
        listener = server
        ' A background thread does not keep the process alive once the forms have closed.
        Dim listenThread As New Thread(Sub() serveRequests(server))
        listenThread.IsBackground = True
        listenThread.Start()
    End Sub

    Public Sub StopWebServer()
        If Not listener Is Nothing Then listener.Stop()
    End Sub

    Private Sub serveRequests(ByVal server As TcpListener)
        Try
            Do
                ' Clients are answered one at a time on this thread. Leaving the Using closes the
                ' connection, which ends the response announced with Connection: close.
                Using client As TcpClient = server.AcceptTcpClient()
                    Try
                        answerRequest(client.GetStream())
                    Catch ex As IOException
                        ' The client went away before its answer was sent.
                    End Try
                End Using
            Loop
        Catch ex As Exception
            ' StopWebServer closed the listener.
        End Try
    End Sub

    Private Sub answerRequest(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        ' The second space-separated token of the request line is the path, e.g. "GET
        ' /Winks/a%20b.mco HTTP/1.1" gives "/Winks/a%20b.mco".
        Dim urlPath As String = reader.ReadLine().Split(" "c)(1)
        ' Reads and discards the request headers, up to the blank line that ends them.
        Do While reader.ReadLine() <> ""
        Loop
        ' The root is joined by plain concatenation, so VirtualRoot needs a trailing separator.
        ' For example, "C:\r\" plus "Winks/a%20b.mco" gives "C:\r\Winks/a b.mco".
        Dim fileName As String = VirtualRoot & Uri.UnescapeDataString(urlPath.TrimStart("/"c))
        Dim status As String = "404 Not Found"
        Dim body As Byte() = New Byte() {}
        If File.Exists(fileName) Then
            status = "200 OK"
            body = File.ReadAllBytes(fileName)
        End If
        ' A missing file still gets a complete answer: a 404 with Content-Length 0 and an empty
        ' body.
        Dim header As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(header, 0, header.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Class
