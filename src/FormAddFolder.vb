' Lets the user pick a folder, scans it on a background worker for valid audio files (optionally
' including subfolders), and on confirmation copies the found files into the sounds resource
' folder and registers them with the manager. The OK button passes the path and subfolder flag to
' the worker. DoWork fills the shared _ListOfResourceSoundFiles, while ProgressChanged shows the
' folder being scanned. RunWorkerCompleted then asks the user and performs the copy. Closing the
' form requests cancellation, which the scan checks before each file and subfolder.
Imports System.ComponentModel
Imports System.IO

Public Class formAddFolder
    ''' <summary>
    ''' Written by the worker thread during a scan and read on the UI thread only after the worker
    ''' completes. It is cleared at the start of each run, so results never carry over between
    ''' searches.
    ''' </summary>
    Private _ListOfResourceSoundFiles As List(Of ResourceSound) = New List(Of ResourceSound)

    Private Sub formAddFolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Must run inside the worker's DoWork, because it calls ReportProgress and reads
    ''' CancellationPending. Only the top-level call clears the list; recursive calls pass False so
    ''' results from every subfolder accumulate in the same list. The progress percentage is always
    ''' 0, and the user state carries a folder path for the status strip.
    ''' </summary>
    Sub SearchFoldersRecursivelyForAudioFiles(ByVal PathToFolder As String, ByVal Recursive As Boolean, ByVal ListOfFiles As List(Of ResourceSound), ByVal ClearListBeforeAddingFiles As Boolean)
        Try
            Dim Folder As DirectoryInfo
            Dim File As FileInfo
            Dim NewResourceSoundFile As ResourceSound
            Dim SubFolder As DirectoryInfo

            ' A missing folder returns before the clear, so the list keeps whatever it held.
            If Not Directory.Exists(PathToFolder) Then
                Exit Sub
            End If

            If ClearListBeforeAddingFiles Then ListOfFiles.Clear()

            Folder = New DirectoryInfo(PathToFolder)
            'Search and add files
            BackgroundWorkerAddMediaFileInfoObjectsToList.ReportProgress(0, PathToFolder)
            For Each File In Folder.GetFiles()
                ' Cancelling stops the scan mid-folder and leaves a partial list. DoWork then
                ' marks the run as cancelled.
                If BackgroundWorkerAddMediaFileInfoObjectsToList.CancellationPending Then Exit Sub
                If ManagerObject.ManagerCheckIfFileIsAValidAudioFile(File.FullName) Then
                    NewResourceSoundFile = New ResourceSound
                    NewResourceSoundFile.FileName = File.Name
                    NewResourceSoundFile.FullFileName = File.FullName
                    ' Every accepted file is hashed and its duration read during the scan, so scan
                    ' time grows with file sizes, not just file count.
                    NewResourceSoundFile.MD5Hash = CommonActionsObject.MD5CalcFile(NewResourceSoundFile.FullFileName)
                    NewResourceSoundFile.Duration = CDbl(CommonActionsObject.GetDurationOfMediaFileNameAudioFileAsDouble(NewResourceSoundFile.FullFileName))
                    ListOfFiles.Add(NewResourceSoundFile)
                End If
            Next

            'If specified search sub folders recursively
            If Recursive Then
                For Each SubFolder In Folder.GetDirectories()
                    If BackgroundWorkerAddMediaFileInfoObjectsToList.CancellationPending Then Exit Sub
                    BackgroundWorkerAddMediaFileInfoObjectsToList.ReportProgress(0, PathToFolder)
                    SearchFoldersRecursivelyForAudioFiles(SubFolder.FullName, True, ListOfFiles, False)
                Next
            End If
        Catch ex As Exception
            ' Because each recursive call has its own handler, an error inside one subfolder is
            ' reported there and the parent loop carries on with the next subfolder.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            If Not CommonActionsObject.DoesDirectoryExist(TextBoxFolderPath.Text) Then
                MessageBox.Show("Please enter a valid folder path", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' RunWorkerAsync would throw if called while a run is active, so a second click during
            ' a scan is ignored.
            If BackgroundWorkerAddMediaFileInfoObjectsToList.IsBusy Then Exit Sub
            BackgroundWorkerAddMediaFileInfoObjectsToList.WorkerReportsProgress = True
            BackgroundWorkerAddMediaFileInfoObjectsToList.WorkerSupportsCancellation = True
            ' The text box and check box values are captured here on the UI thread, so the worker
            ' never touches the controls.
            BackgroundWorkerAddMediaFileInfoObjectsToList.RunWorkerAsync(Tuple.Create(TextBoxFolderPath.Text, checkIncludeSubFolders.Checked))
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub formAddFolder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' CancelAsync only raises CancellationPending; the form closes without waiting for the
            ' worker to finish.
            If BackgroundWorkerAddMediaFileInfoObjectsToList.IsBusy Then BackgroundWorkerAddMediaFileInfoObjectsToList.CancelAsync()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click
        Try
            If FolderBrowseDialog.ShowDialog = DialogResult.OK Then
                ' The selected path gets a trailing slash before it is shown in the text box.
                TextBoxFolderPath.Text = CommonActionsObject.AddTrailingSlash(FolderBrowseDialog.SelectedPath)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub BackgroundWorkerAddMediaFileInfoObjectsToList_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAddMediaFileInfoObjectsToList.DoWork
        Try
            Dim SearchArguments As Tuple(Of String, Boolean) = DirectCast(e.Argument, Tuple(Of String, Boolean))
            SearchFoldersRecursivelyForAudioFiles(SearchArguments.Item1, SearchArguments.Item2, _ListOfResourceSoundFiles, True)
            ' Setting e.Cancel makes RunWorkerCompleted see e.Cancelled as True, so a cancelled
            ' scan skips the prompt.
            e.Cancel = BackgroundWorkerAddMediaFileInfoObjectsToList.CancellationPending
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub BackgroundWorkerAddMediaFileInfoObjectsToList_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerAddMediaFileInfoObjectsToList.ProgressChanged
        Try
            ' Raised on the UI thread, so the status label can be updated directly.
            ToolStripStatusAddFilesStatus.Text = e.UserState.ToString
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub BackgroundWorkerAddMediaFileInfoObjectsToList_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerAddMediaFileInfoObjectsToList.RunWorkerCompleted
        Try
            ' Also covers a worker that finishes after the form was closed, so no dialog appears
            ' for a disposed form.
            If e.Cancelled OrElse Me.IsDisposed Then Exit Sub
            ' Only Yes proceeds. No and Cancel both leave the form open with the found list
            ' intact.
            If MessageBox.Show("Search done. " & _ListOfResourceSoundFiles.Count & " files found. Do you wish to add these files to the Resource Sound list?", "Done", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes Then
                'Copy each file into the resource folder, as Add File does, renaming it on a clash
                For Each FoundFile As ResourceSound In _ListOfResourceSoundFiles
                    ' The resource folder path is concatenated directly with the file name. A
                    ' clash yields a different unique name, so existing resources are not
                    ' overwritten.
                    Dim DestinationFileName As String = CommonActionsObject.CalculateAndReturnUniqueFileName(ManagerObject.ManagerFolderPathToSoundsResourceFolder & FoundFile.FileName)
                    My.Computer.FileSystem.CopyFile(FoundFile.FullFileName, DestinationFileName)
                    ' The entry is registered under the name taken from the destination path, so a
                    ' renamed copy is listed by its new name.
                    ManagerObject.ManagerAddResourceSoundToResourceSoundList(CommonActionsObject.GetFileNameFullFileNamePath(DestinationFileName), ManagerObject.ManagerListOfResourceSoundFiles)
                Next
                ManagerObject.RefreshAllSoundResourceFileNamesToComboBoxes()
                ' Refreshes the combo boxes and the resource sound list view so the new entries
                ' appear at once.
                My.Forms.FormListOfResourceSounds.LoadAllResourceSoundsToListView(My.Forms.FormListOfResourceSounds.ListViewListOfResourceSounds)
                ' Closes only after a confirmed copy.
                Me.Close()
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
