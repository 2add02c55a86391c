' Stand-in for the vendor's web site (not the real one): a small HTTP server on 127.0.0.1 that
' serves the files of one folder by URL path, for any host name, so both of the program's host
' names reach it. Mono's WebClient comes through http_proxy=http://127.0.0.1:<port>.
' Arguments: the port, then the folder.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module VendorSite
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                ' "GET http://host/path HTTP/1.1" through a proxy, "GET /path HTTP/1.1" without one.
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                If Not target.StartsWith("/") Then target = New Uri(target).AbsolutePath
                Dim file As String = Path.Combine(args(1), Uri.UnescapeDataString(target).TrimStart("/"c))
                Dim found As Boolean = System.IO.File.Exists(file)
                Dim body As Byte() = If(found, System.IO.File.ReadAllBytes(file), New Byte() {})
                Dim head As String = If(found, "HTTP/1.1 200 OK", "HTTP/1.1 404 Not Found") & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                stream.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
