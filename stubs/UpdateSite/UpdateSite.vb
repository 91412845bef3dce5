' STAND-IN: this program is a stand-in for the program's update site (the two addresses in
' ApplicationVersion, src/modTypes.vb), which cannot be reached. It is a minimal HTTP server meant
' to be used as the program's HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the addresses in
' the program stay unchanged. It serves files from a folder of its own.
'
' Usage:  mono UpdateSite.exe PORT FOLDER
'
' Mapping of a request URL  http://HOST/PATH  (or a relative /PATH, HOST then taken from Host:):
'   1. FOLDER/HOST/PATH         e.g. FOLDER/www.update-site.example/AppVersions/CanLucidDreamVersion.txt
'   2. else FOLDER/<last segment of PATH>   e.g. FOLDER/CanLucidDreamVersion.txt (serves both addresses)
'   3. else 404.
' Only GET and HEAD; every answer is HTTP/1.1 with Content-Length and Connection: close.
' Requests are handled one after another until the process is killed.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module UpdateSite

    Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length < 2 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: mono UpdateSite.exe PORT FOLDER")
            Return 2
        End If
        Dim root As String = Path.GetFullPath(args(1)).TrimEnd(Path.DirectorySeparatorChar)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("UpdateSite stand-in: http://127.0.0.1:" & port & "/ serving " & root)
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

    Private Sub Serve(stream As NetworkStream, root As String)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        If requestLine Is Nothing Then Return
        Dim host As String = ""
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

        If method <> "GET" AndAlso method <> "HEAD" Then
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
