' Stand-in part of the WMPLib interop assembly (no COM and no Windows Media Player here):
' runs Debian's soxi (part of sox) on one file for one fact.
Imports System
Imports System.Diagnostics
Imports System.Text

Namespace WMPLib

    Friend Module Soxi

        Private Const WaitMilliseconds As Integer = 30000

        ''' <summary>Runs "soxi flag path" and returns its trimmed standard output, or Nothing when
        ''' soxi fails (not a sound sox reads, no such file, or no soxi at all).</summary>
        Friend Function Run(flag As String, path As String) As String
            Dim info As New ProcessStartInfo("soxi", flag & " " & QuoteArgument(path)) With {
                .UseShellExecute = False,
                .CreateNoWindow = True,
                .RedirectStandardInput = True,
                .RedirectStandardOutput = True,
                .RedirectStandardError = True,
                .StandardOutputEncoding = Encoding.UTF8,
                .StandardErrorEncoding = Encoding.UTF8
            }
            ' soxi prints numbers with a point whatever the user's locale.
            info.EnvironmentVariables("LC_ALL") = "C.UTF-8"
            Try
                Using p = Process.Start(info)
                    p.StandardInput.Close()
                    Dim errorText = p.StandardError.ReadToEndAsync()
                    Dim output = p.StandardOutput.ReadToEnd()
                    If Not p.WaitForExit(WaitMilliseconds) Then
                        Try
                            p.Kill()
                        Catch ex As Exception
                        End Try
                        Return Nothing
                    End If
                    errorText.Wait(WaitMilliseconds)
                    If p.ExitCode <> 0 Then Return Nothing
                    Return output.Trim()
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>One argument quoted for the command line that Process hands on. Mono on Unix
        ''' splits it like a shell, so single quotes are used there; elsewhere the Windows rules
        ''' apply.</summary>
        Private Function QuoteArgument(value As String) As String
            Dim onMonoUnix = Type.GetType("Mono.Runtime") IsNot Nothing AndAlso
                             (Environment.OSVersion.Platform = PlatformID.Unix OrElse
                              Environment.OSVersion.Platform = PlatformID.MacOSX)
            If onMonoUnix Then
                Return "'" & value.Replace("'", "'\''") & "'"
            End If
            Dim sb As New StringBuilder("""")
            Dim slashes = 0
            For Each c In value
                If c = "\"c Then
                    slashes += 1
                    Continue For
                End If
                If c = """"c Then
                    sb.Append("\"c, slashes * 2 + 1)
                Else
                    sb.Append("\"c, slashes)
                End If
                slashes = 0
                sb.Append(c)
            Next
            sb.Append("\"c, slashes * 2)
            sb.Append(""""c)
            Return sb.ToString()
        End Function

    End Module

End Namespace
