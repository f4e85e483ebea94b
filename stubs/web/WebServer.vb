' Stand-in for the download servers (the update server and the https file stores). It is the
' proxy that http_proxy names: a plain GET for http://, CONNECT then TLS for https://. It serves the
' file FOLDER/HOST/PATH, or answers 404 when it has no such file.
' Usage: web.exe PORT FOLDER CERTIFICATE.pfx PASSWORD
Module WebServer
    Private Folder As String
    Private Certificate As Security.Cryptography.X509Certificates.X509Certificate2

    Sub Main(args As String())
        Folder = args(1)
        Certificate = New Security.Cryptography.X509Certificates.X509Certificate2(args(2), args(3))
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("serving " & Folder & " on port " & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    Function ReadHead(stream As Stream) As List(Of String)
        Dim lines As New List(Of String)
        Dim line As New System.Text.StringBuilder
        Do
            Dim b = stream.ReadByte()
            If b < 0 Then Return lines
            If b = 10 Then
                ' Only the request line is used; other headers and any request body are ignored.
                If line.ToString().TrimEnd(ChrW(13)) = "" Then Return lines
                lines.Add(line.ToString().TrimEnd(ChrW(13)))
                line.Clear()
            Else
                line.Append(ChrW(b))
            End If
        Loop
    End Function

    Sub Serve(client As Net.Sockets.TcpClient)
        Try
            Using client
                Dim stream As Stream = client.GetStream()
                Dim head = ReadHead(stream)
                If head.Count = 0 Then Return
                Dim request = head(0).Split(" "c)
                Dim url As String
                ' Every method other than CONNECT is answered as a GET with a body, including
                ' HEAD, for which a real server sends no body.
                If request(0) = "CONNECT" Then
                    Dim host = request(1).Split(":"c)(0)
                    Dim hello = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    stream.Write(hello, 0, hello.Length)
                    Dim tls As New Net.Security.SslStream(stream)
                    ' Only TLS 1.2 is offered to the client.
                    tls.AuthenticateAsServer(Certificate, False, Security.Authentication.SslProtocols.Tls12, False)
                    stream = tls
                    head = ReadHead(stream)
                    url = "https://" & host & head(0).Split(" "c)(1)
                Else
                    url = request(1)
                End If
                Dim address As New Uri(url)
                Dim file = Path.Combine(Folder, address.Host & Uri.UnescapeDataString(address.AbsolutePath))
                Dim body = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), System.Text.Encoding.ASCII.GetBytes("Not Found"))
                Dim status = If(IO.File.Exists(file), "200 OK", "404 Not Found")
                Console.WriteLine(request(0) & " " & url & " " & status)
                Dim answer = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: application/octet-stream" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(answer, 0, answer.Length)
                stream.Write(body, 0, body.Length)
                stream.Flush()
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
    End Sub
End Module
