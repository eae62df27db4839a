' Stand-in for the maker's update server, which can't be had here: it serves the files of one folder
' over HTTP on 127.0.0.1, so that the update check in frmMain_Load has a version page to read.
' The program reaches it as its HTTP proxy (http_proxy), so a request line may carry an absolute URI
' (GET http://updates.example/version/ProductVersion.htm): its path names the file; an unknown one gets 404.
' Usage: mono VersionServer.exe [folder] [port]   (defaults: the current folder, 18080)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module VersionServer

    Sub Main(ByVal args() As String)
        Dim root As String = If(args.Length > 0, args(0), ".")
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 18080)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("serving " & Path.GetFullPath(root) & " on http://127.0.0.1:" & port & "/")
        Serve(listener, root)
    End Sub

    ''' <summary>Answers one request a connection until the listener is stopped.</summary>
    Public Sub Serve(ByVal listener As TcpListener, ByVal root As String)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As SocketException
                Exit Sub
            End Try

            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                If requestLine Is Nothing Then Continue Do
                Do While reader.ReadLine() <> ""
                Loop

                Dim target As New Uri(New Uri("http://127.0.0.1/"), requestLine.Split(" "c)(1))
                Dim file As String = Path.Combine(root, Uri.UnescapeDataString(target.AbsolutePath).TrimStart("/"c))
                Dim status As String = "200 OK"
                Dim body As Byte() = New Byte() {}
                If System.IO.File.Exists(file) Then
                    body = System.IO.File.ReadAllBytes(file)
                Else
                    status = "404 Not Found"
                End If

                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Type: text/html" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

End Module
