' Stand-in for the update site (http://updates.example/) that NamEx's weekly update check reads;
' that server can't be had here. It answers an HTTP GET that reaches it as a proxy, with the whole
' URL in the request line, with the file in a local folder that the URL's last part names, and
' 404 where there is none.
'
' Usage: mono UpdateServer.exe <port> <folder>   (listens on 127.0.0.1:<port>)
Imports System.Net
Imports System.Net.Sockets

Public Module UpdateServer
    Public Sub Main(ByVal Args() As String)
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(Args(0)))
        Listener.Start()
        Do
            Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                Answer(Stream, Args(1))
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal Stream As IO.Stream, ByVal Folder As String)
        Dim Reader As New IO.StreamReader(Stream)
        ' For example: GET http://updates.example/svn/trunk/AssemblyInfo.vb HTTP/1.1
        Dim Request() As String = (Reader.ReadLine() & "  ").Split(" "c)
        Do Until String.IsNullOrEmpty(Reader.ReadLine())
        Loop
        Dim FilePath = IO.Path.Combine(Folder, Request(1).Substring(Request(1).LastIndexOf("/"c) + 1))
        Dim Status = "404 Not Found"
        Dim Body() As Byte = {}
        If Request(0) = "GET" AndAlso IO.File.Exists(FilePath) Then
            Status = "200 OK"
            Body = IO.File.ReadAllBytes(FilePath)
        End If
        Dim Head = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & Status & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        Stream.Write(Head, 0, Head.Length)
        Stream.Write(Body, 0, Body.Length)
    End Sub
End Module
