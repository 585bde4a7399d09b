''' <summary>
''' Stand-in for the update server, which cannot be reached from here. ONE reaches it as its HTTP
''' proxy (http_proxy), so it serves every address's path from the folder it is given:
''' "mono UpdateServer.exe PORT FOLDER" answers on 127.0.0.1:PORT, and a request for
''' http://www.update-host.example/Update/version.txt gets FOLDER/Update/version.txt (404 if missing).
''' </summary>
Module UpdateServer

    Sub Main(ByVal args As String())
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Update server stand-in on 127.0.0.1:" & args(0) & ", serving " & args(1))
        Do
            Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient(), stream As Net.Sockets.NetworkStream = client.GetStream()
                Dim reader As New IO.StreamReader(stream)
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> String.Empty
                Loop
                Dim file As String = IO.Path.Combine(args(1), Uri.UnescapeDataString(New Uri(New Uri("http://localhost/"), target).AbsolutePath).TrimStart("/"c))
                Dim body As Byte() = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Text.Encoding.ASCII.GetBytes("Not found"))
                Dim head As String = String.Format("HTTP/1.1 {0}{1}Content-Length: {2}{1}Connection: close{1}{1}", If(IO.File.Exists(file), "200 OK", "404 Not Found"), vbCrLf, body.Length)
                stream.Write(Text.Encoding.ASCII.GetBytes(head), 0, head.Length)
                stream.Write(body, 0, body.Length)
                Console.WriteLine(target & " -> " & head.Substring(9, 3))
            End Using
        Loop
    End Sub

End Module
