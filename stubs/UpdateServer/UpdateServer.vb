Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Stand-in for the maker's update server, which cannot be reached here: a small HTTPS server on
''' 127.0.0.1 that serves one app. GET version.php?app=NAME answers two lines, the latest version
''' and its download address; any other app or path, and any request not made over TLS, gets 404.
''' The game reaches it as its proxy (http_proxy=http://127.0.0.1:PORT): it asks for a tunnel with
''' CONNECT, then speaks TLS, which this server answers with the certificate in UpdateServer.pfx
''' beside it (made, and trusted, by .ci/run).
''' Usage: UpdateServer.exe APP VERSION URL [PORT]   (PORT defaults to 8085)
''' </summary>
Module UpdateServer
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 3, CInt(args(3)), 8085)
        Dim certificate As New X509Certificate2(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer.pfx"), "")
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Serving " & args(0) & " " & args(1) & " on 127.0.0.1:" & port)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As IO.Stream = client.GetStream()
                Dim reader As New IO.StreamReader(stream)
                ' Request line: GET target HTTP/1.1, where target is a path or a full address, or
                ' CONNECT host:443 HTTP/1.1 for a tunnel that carries TLS.
                Dim request As String = reader.ReadLine()
                If request.StartsWith("CONNECT ") Then
                    Do While reader.ReadLine() <> ""
                    Loop
                    Dim established As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    stream.Write(established, 0, established.Length)
                    Dim tls As New SslStream(stream)
                    tls.AuthenticateAsServer(certificate)
                    stream = tls
                    reader = New IO.StreamReader(tls)
                    request = reader.ReadLine()
                End If
                Dim target As String = request.Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim uri As New Uri(New Uri("https://127.0.0.1/"), target)
                Dim app As String = Web.HttpUtility.ParseQueryString(uri.Query)("app")
                Dim status As String = "404 Not Found"
                Dim body As String = ""
                If TypeOf stream Is SslStream AndAlso uri.AbsolutePath = "/version.php" AndAlso app = args(0) Then
                    status = "200 OK"
                    body = args(1) & vbCrLf & args(2) & vbCrLf
                End If
                Dim reply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/plain" & vbCrLf & _
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & body)
                stream.Write(reply, 0, reply.Length)
            End Using
        Loop
    End Sub
End Module
