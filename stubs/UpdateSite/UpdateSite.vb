' STAND-IN: this program is a stand-in for the program's update site (the two addresses in
' ApplicationVersion, src/modTypes.vb), which cannot be reached. It is a minimal HTTP server meant
' to be used as the program's HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the addresses in
' the program stay unchanged. It serves files from a folder of its own.
' The addresses are https: the program then sends  CONNECT HOST:443  to the proxy. The stand-in
' answers 200 Connection established, runs TLS as the server on that connection under a
' self-signed certificate of its own (made at start, for both update host names), and serves the
' request inside the tunnel like any other, HOST taken from the CONNECT line.
'
' Usage:  mono UpdateSite.exe PORT FOLDER
' Its second output line names its certificate (TEMP/UpdateSite-PORT.pem, made with openssl) and
' its thumbprint; a client must trust exactly that certificate.
'
' Mapping of a request URL  http://HOST/PATH  (or a relative /PATH, HOST then taken from Host:):
'   1. FOLDER/HOST/PATH         e.g. FOLDER/www.update-site.example/AppVersions/CanLucidDreamVersion.txt
'   2. else FOLDER/<last segment of PATH>   e.g. FOLDER/CanLucidDreamVersion.txt (serves both addresses)
'   3. else 404.
' Only GET and HEAD, plain or inside a CONNECT tunnel; every answer is HTTP/1.1 with Content-Length
' and Connection: close.
' Requests are handled one after another until the process is killed.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Module UpdateSite

    Private Certificate As X509Certificate2

    Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length < 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: mono UpdateSite.exe PORT FOLDER")
            Return 2
        End If
        Dim root As String = Path.GetFullPath(args(1)).TrimEnd(Path.DirectorySeparatorChar)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim certificateFiles As String = Path.Combine(Path.GetTempPath(), "UpdateSite-" & port)
        Certificate = MakeCertificate(certificateFiles)
        Console.WriteLine("UpdateSite stand-in: http://127.0.0.1:" & port & "/ serving " & root)
        Console.WriteLine("certificate: " & certificateFiles & ".pem thumbprint " & Certificate.Thumbprint)
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    client.ReceiveTimeout = 5000
                    Serve(client.GetStream(), root)
                Catch ex As Exception
                    Console.WriteLine("  error: " & ex.Message)
                End Try
            End Using
        Loop
    End Function

    ' A self-signed certificate for both update host names, with its private key, made by openssl
    ' (Mono's CertificateRequest throws PlatformNotSupportedException). Public part: FILES.pem.
    Private Function MakeCertificate(files As String) As X509Certificate2
        OpenSsl("req -x509 -newkey rsa:2048 -nodes -days 365 -keyout """ & files & ".key"" -out """ & files & ".pem"" -subj /CN=www.update-site.example" &
                " -addext subjectAltName=DNS:www.update-site.example,DNS:www.update-mirror.example")
        ' Mono reads a PKCS#12 file only with the older 3DES/SHA1 protection.
        OpenSsl("pkcs12 -export -inkey """ & files & ".key"" -in """ & files & ".pem"" -out """ & files & ".pfx"" -passout pass:" &
                " -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        Dim made As New X509Certificate2(files & ".pfx", "")
        System.IO.File.Delete(files & ".key")
        System.IO.File.Delete(files & ".pfx")
        Return made
    End Function

    Private Sub OpenSsl(arguments As String)
        Dim startInfo As New ProcessStartInfo("openssl", arguments) With {.UseShellExecute = False, .RedirectStandardError = True}
        Using run As Process = Process.Start(startInfo)
            Dim errors As String = run.StandardError.ReadToEnd()
            run.WaitForExit()
            If run.ExitCode <> 0 Then Throw New Exception("openssl " & arguments & ": " & errors)
        End Using
    End Sub

    ' host: the tunnel's host, for a request inside a CONNECT tunnel.
    Private Sub Serve(stream As Stream, root As String, Optional host As String = "")
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        If requestLine Is Nothing Then Return
        Dim header As String = reader.ReadLine()
        Do While Not String.IsNullOrEmpty(header)
            If header.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = header.Substring(5).Trim()
            header = reader.ReadLine()
        Loop

        Dim parts As String() = requestLine.Split(" "c)
        Dim method As String = parts(0).ToUpperInvariant()
        Dim target As String = If(parts.Length > 1, parts(1), "/")
        Dim status As String
        Dim body As Byte() = {}

        If method = "CONNECT" Then
            Dim established As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
            stream.Write(established, 0, established.Length)
            stream.Flush()
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & requestLine & " -> 200 Connection established")
            Using tls As New SslStream(stream, True)
                tls.AuthenticateAsServer(Certificate)
                Serve(tls, root, target)
            End Using
            Return
        ElseIf method <> "GET" AndAlso method <> "HEAD" Then
            status = "405 Method Not Allowed"
        Else
            Dim urlPath As String = target
            Dim schemeEnd As Integer = target.IndexOf("://", StringComparison.Ordinal)
            If schemeEnd >= 0 Then
                Dim hostStart As Integer = schemeEnd + 3
                Dim pathStart As Integer = target.IndexOf("/"c, hostStart)
                If pathStart < 0 Then pathStart = target.Length
                host = target.Substring(hostStart, pathStart - hostStart)
                urlPath = target.Substring(pathStart)
            End If
            Dim cut As Integer = urlPath.IndexOfAny({"?"c, "#"c})
            If cut >= 0 Then urlPath = urlPath.Substring(0, cut)
            urlPath = Uri.UnescapeDataString(urlPath).TrimStart("/"c)
            host = host.Split(":"c)(0).ToLowerInvariant()

            Dim file As String = FindFile(root, host, urlPath)
            If file Is Nothing Then
                status = "404 Not Found"
            Else
                status = "200 OK"
                body = System.IO.File.ReadAllBytes(file)
            End If
        End If

        Dim head As String = "HTTP/1.1 " & status & vbCrLf &
                             "Content-Type: text/plain" & vbCrLf &
                             "Content-Length: " & body.Length & vbCrLf &
                             "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        If method <> "HEAD" Then stream.Write(body, 0, body.Length)
        stream.Flush()
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & requestLine & " -> " & status)
    End Sub

    ' FOLDER/HOST/PATH, else FOLDER/<file name>; never outside FOLDER.
    Private Function FindFile(root As String, host As String, urlPath As String) As String
        Dim candidates As New List(Of String)
        If host <> "" Then candidates.Add(Path.Combine(root, host, urlPath.Replace("/"c, Path.DirectorySeparatorChar)))
        Dim name As String = urlPath.Substring(urlPath.LastIndexOf("/"c) + 1)
        If name <> "" Then candidates.Add(Path.Combine(root, name))
        For Each candidate As String In candidates
            Dim full As String = Path.GetFullPath(candidate)
            If full.StartsWith(root & Path.DirectorySeparatorChar, StringComparison.Ordinal) AndAlso System.IO.File.Exists(full) Then Return full
        Next
        Return Nothing
    End Function

End Module
