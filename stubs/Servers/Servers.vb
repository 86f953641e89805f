' Stand-in for the outside servers the installer reaches: the country lookup page
' (http://track.zugo.com/getCountry/) and the host of the file in DownloadURL.txt. A small HTTP
' server on 127.0.0.1 that takes proxy-form requests, so the program reaches it through http_proxy
' with its addresses unchanged.
'
'   mono Servers.exe PORT TABLE FOLDER
'
' GET /getCountry/ answers the two-letter code of the caller's address from TABLE, a text file of
' lines "address code"; an unlisted caller gets a page with no code. Any other path serves the file
' of that name from FOLDER, or 404 where there is none.

Public Module Servers

    Sub Main(args As String())
        Start(CInt(args(0)), args(1), args(2))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>
    ''' Listens on 127.0.0.1 at the port, 0 for a free one (read it from the returned listener),
    ''' and answers each connection on its own thread.
    ''' </summary>
    Public Function Start(port As Integer, table As String, folder As String) As TcpListener
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accepting As New Thread(
            Sub()
                Do
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    ThreadPool.QueueUserWorkItem(Sub(state) Answer(client, table, folder))
                Loop
            End Sub)
        accepting.IsBackground = True
        accepting.Start()
        Return listener
    End Function

    Private Sub Answer(client As TcpClient, table As String, folder As String)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream)
            ' "GET http://host/path HTTP/1.1" through a proxy, "GET /path HTTP/1.1" when asked directly.
            Dim target As String = reader.ReadLine().Split(" "c)(1)
            Do While reader.ReadLine() <> ""
            Loop
            Dim path As String = If(target.StartsWith("/"), target, New Uri(target).AbsolutePath)
            Dim status As String = "200 OK"
            Dim body As Byte()
            If path = "/getCountry/" Then
                Dim caller As IPEndPoint = CType(client.Client.RemoteEndPoint, IPEndPoint)
                body = Text.Encoding.ASCII.GetBytes(CountryOf(caller.Address.ToString(), table))
            Else
                Dim file As String = IO.Path.Combine(folder, IO.Path.GetFileName(Uri.UnescapeDataString(path)))
                If IO.File.Exists(file) Then
                    body = IO.File.ReadAllBytes(file)
                Else
                    status = "404 Not Found"
                    body = Text.Encoding.ASCII.GetBytes("Not Found")
                End If
            End If
            Dim head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub

    ''' <summary>
    ''' The code listed for the address in the table, read at each request, or "" when unlisted.
    ''' </summary>
    Private Function CountryOf(address As String, table As String) As String
        For Each line As String In IO.File.ReadAllLines(table)
            Dim fields As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length = 2 AndAlso fields(0) = address Then Return fields(1)
        Next
        Return ""
    End Function
End Module
