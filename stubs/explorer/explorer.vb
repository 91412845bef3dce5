' STAND-IN: this program is a stand-in for Windows Explorer (explorer.exe), which the program
' starts as Process.Start("explorer.exe", folder) to show a folder; there is no explorer.exe under
' Mono. Put its output folder on PATH: Mono then finds explorer.exe there and runs it with mono.
' It hands the folder to the desktop's opener, xdg-open, and exits with xdg-open's exit code.
' The arguments are joined with spaces into one path (explorer.exe takes its whole command line
' as the folder, and Process.Start splits an unquoted path with spaces into several arguments).
Imports System.Diagnostics

Module Explorer

    Function Main(args As String()) As Integer
        Dim folder As String = String.Join(" ", args)
        Dim startInfo As New ProcessStartInfo("xdg-open", """" & folder.Replace("""", "\""") & """")
        startInfo.UseShellExecute = False
        Try
            Using opener As Process = Process.Start(startInfo)
                opener.WaitForExit()
                Return opener.ExitCode
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("explorer stand-in: cannot run xdg-open: " & ex.Message)
            Return 1
        End Try
    End Function

End Module
