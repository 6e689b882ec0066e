' Stand-in for the update server (http://updates.example/files/), which can't be had here. The
' updater reaches it through http_proxy, so each request names the whole URL:
' "GET http://updates.example/files/swb_upd.txt.swrn HTTP/1.1". It serves the files of the folder
' given on its command line by the URL's path (there: <folder>/files/swb_upd.txt.swrn), and
' answers 404 to the rest. Usage: UpdateServer.exe <folder> <port>; it listens on 127.0.0.1 until it is ended.
Module UpdateServer
    Sub Main(ByVal Args As String())
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(Args(1)))
        Listener.Start()
        Console.WriteLine("UpdateServer serves " & Args(0) & " on 127.0.0.1:" & Args(1))
        Do
            Using Client As TcpClient = Listener.AcceptTcpClient(), Stream As NetworkStream = Client.GetStream()
                Dim Reader As New StreamReader(Stream)
                Dim RequestLine As String = Reader.ReadLine()
                Do While Reader.ReadLine() <> ""
                Loop
                Dim Url As New Uri(New Uri("http://localhost/"), RequestLine.Split(" "c)(1))
                Dim File As String = Path.Combine(Args(0), Uri.UnescapeDataString(Url.AbsolutePath).TrimStart("/"c))
                Console.WriteLine(RequestLine)
                Dim Body As Byte() = New Byte() {}
                Dim Status As String = "404 Not Found"
                If IO.File.Exists(File) Then
                    Body = IO.File.ReadAllBytes(File)
                    Status = "200 OK"
                End If
                Dim Head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & Status & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                Stream.Write(Head, 0, Head.Length)
                Stream.Write(Body, 0, Body.Length)
            End Using
        Loop
    End Sub
End Module
