' Stand-in for the web servers the program names (the station feed, the playlists and streams,
' the update feed), which can't be reached here. It answers proxy-form HTTP GET requests on
' 127.0.0.1 from files laid out as <folder>/<host>/<path>.
' Usage: StubServer <port> [folder, default stubs/www]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module StubServer
    Private mFolder As String

    Sub Main(ByVal args As String())
        mFolder = If(args.Length > 1, args(1), Path.Combine("stubs", "www"))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("Serving " & mFolder & " on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(AddressOf Answer, client)
        Loop
    End Sub

    Private Sub Answer(ByVal state As Object)
        ' A client that goes away before it is answered is let go.
        Using client As TcpClient = CType(state, TcpClient)
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim request As String = reader.ReadLine()
                While reader.ReadLine() <> ""
                End While
                Dim parts As String() = If(request, "").Split(" "c)
                Dim body As Byte() = Nothing
                Dim url As Uri = Nothing
                If parts.Length = 3 AndAlso parts(0) = "GET" AndAlso Uri.TryCreate(parts(1), UriKind.Absolute, url) Then
                    Dim file As String = Path.Combine(mFolder, url.Host & Uri.UnescapeDataString(url.AbsolutePath))
                    If IO.File.Exists(file) Then body = IO.File.ReadAllBytes(file)
                End If
                Dim status As String = If(body Is Nothing, "404 Not Found", "200 OK")
                If body Is Nothing Then body = Encoding.ASCII.GetBytes(status)
                Console.WriteLine(request & " -> " & status)
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            Catch ex As IOException
            End Try
        End Using
    End Sub
End Module
