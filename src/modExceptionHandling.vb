''' <summary>
''' Keeps a log of the exceptions that CommonActions.ExceptionHandler processes.
''' </summary>
Public Module modExceptionHandling

    ''' <summary>
    ''' Append an exception to ExceptionLog.txt in the application data folder. Never throws: the handler calls itself from its own Catch.
    ''' </summary>
    Public Sub SaveExceptionsToLogFile(ByVal Message As String, ByVal LineNumber As Integer, ByVal Method As String)
        Try
            Dim FolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\AlriVio\CanLucidDream"
            IO.Directory.CreateDirectory(FolderPath)
            IO.File.AppendAllText(FolderPath & "\ExceptionLog.txt", Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & Method & vbTab & LineNumber & vbTab & Message & vbCrLf)
        Catch
        End Try
    End Sub

End Module
