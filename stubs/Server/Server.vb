' Stand-in web server (see README) for the update server, the stations' now-playing feeds and the
' artwork service, none of which these machines can reach. It listens on 127.0.0.1 and is the
' http_proxy of the programs it serves, so they keep every address they name. It answers a GET for
' any host from its folder, folder\host\path (a folder's file "index" for a path that names a
' folder), and 404 for what the folder lacks. For https it answers CONNECT and ends the TLS itself,
' with a certificate for the folder's hosts that it makes at start and has Mono trust.
' The artwork service's look-ups are answered from folder\ws.audioscrobbler.com\catalogue.txt.
'
' Start: Server.exe [folder [port]]; the default folder is www beside the exe, the default port 8080.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Module Server

    Private folder As String
    Private certificate As X509Certificate2

    Sub Main(ByVal args() As String)
        folder = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 8080)
        certificate = MakeCertificate()
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Serving {0} as the proxy http://127.0.0.1:{1}", folder, port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    Private Function MakeCertificate() As X509Certificate2
        Dim dir As String = Path.Combine(Path.GetTempPath(), "stand-in-server-" & Process.GetCurrentProcess().Id & "-" & Environment.TickCount)
        Directory.CreateDirectory(dir)
        Dim hosts As String = String.Join(",", Directory.GetDirectories(folder).Select(Function(host) "DNS:" & Path.GetFileName(host)))
        Run("openssl", "req -x509 -newkey rsa:2048 -nodes -days 30 -subj /CN=stand-in-" & Path.GetFileName(dir) & " -keyout key.pem -out cert.pem -addext subjectAltName=" & hosts & " -addext basicConstraints=critical,CA:TRUE", dir)
        Run("openssl", "pkcs12 -export -inkey key.pem -in cert.pem -out cert.pfx -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1", dir)
        Run("cert-sync", "--quiet --user cert.pem", dir)
        Return New X509Certificate2(Path.Combine(dir, "cert.pfx"), "")
    End Function

    Private Sub Run(ByVal program As String, ByVal arguments As String, ByVal dir As String)
        Dim info As New ProcessStartInfo(program, arguments) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True}
        Using started As Process = Process.Start(info)
            Dim errors As String = started.StandardError.ReadToEnd()
            started.WaitForExit()
            If started.ExitCode <> 0 Then Throw New Exception(program & " failed: " & errors)
        End Using
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Try
                Dim stream As Stream = client.GetStream()
                Dim request() As String = ReadRequestLine(stream)
                If request(0) = "CONNECT" Then
                    Write(stream, "HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    Dim tls As New SslStream(stream)
                    tls.AuthenticateAsServer(certificate)
                    Answer(tls, request(1).Split(":"c)(0), ReadRequestLine(tls)(1))
                Else
                    Dim address As New Uri(request(1))
                    Answer(stream, address.Host, address.PathAndQuery)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>Reads a request's head and returns the words of its first line.</summary>
    Private Function ReadRequestLine(ByVal stream As Stream) As String()
        Dim head As New StringBuilder()
        Do Until head.ToString().EndsWith(vbCrLf & vbCrLf)
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Throw New EndOfStreamException("The request ended early")
            head.Append(ChrW(b))
        Loop
        Return head.ToString().Split({vbCrLf}, StringSplitOptions.None)(0).Split(" "c)
    End Function

    Private Sub Answer(ByVal stream As Stream, ByVal host As String, ByVal pathAndQuery As String)
        Dim parts() As String = pathAndQuery.Split({"?"c}, 2)
        Dim body() As Byte = Nothing
        If host = "ws.audioscrobbler.com" AndAlso parts(0) = "/2.0/" Then
            body = Encoding.UTF8.GetBytes(ArtworkAnswer(If(parts.Length > 1, parts(1), "")).ToString())
        Else
            Dim file As String = folder & "/" & host & Uri.UnescapeDataString(parts(0))
            If Directory.Exists(file) Then file = Path.Combine(file, "index")
            If IO.File.Exists(file) Then body = IO.File.ReadAllBytes(file)
        End If
        Dim status As String = "200 OK"
        If body Is Nothing Then
            status = "404 Not Found"
            body = Encoding.ASCII.GetBytes(status)
        End If
        Console.WriteLine("{0} {1}{2}", status, host, pathAndQuery)
        Write(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub

    ''' <summary>
    ''' The track.getinfo answer for the query's artist and track: the catalogue's image for them,
    ''' or the service's error for a track it does not know.
    ''' </summary>
    Private Function ArtworkAnswer(ByVal query As String) As XElement
        Dim values As New Dictionary(Of String, String)
        For Each pair As String In query.Split("&"c)
            Dim nameValue() As String = pair.Split({"="c}, 2)
            If nameValue.Length = 2 Then values(nameValue(0)) = Uri.UnescapeDataString(nameValue(1).Replace("+", " "))
        Next
        For Each line As String In IO.File.ReadAllLines(folder & "/ws.audioscrobbler.com/catalogue.txt")
            Dim entry() As String = line.Split(vbTab(0))
            If entry.Length = 3 AndAlso values.ContainsKey("artist") AndAlso values.ContainsKey("track") AndAlso
                    String.Equals(entry(0), values("artist"), StringComparison.OrdinalIgnoreCase) AndAlso
                    String.Equals(entry(1), values("track"), StringComparison.OrdinalIgnoreCase) Then
                Return <lfm status="ok"><track><name><%= entry(1) %></name><artist><name><%= entry(0) %></name></artist>
                           <album><image size="large"><%= entry(2) %></image></album></track></lfm>
            End If
        Next
        Return <lfm status="failed"><error code="6">Track not found</error></lfm>
    End Function

    Private Sub Write(ByVal stream As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
