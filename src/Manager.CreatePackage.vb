Partial Public Class Manager
    Inherits Common

#Region "Method Declarations"

    ''' <summary>Create a package file from the given object</summary>
    ''' <param name="FileName">The fully qualified path and file name to create</param>
    ''' <param name="ObjectForPackage">The object to save into the package file.
    ''' This package file can be one of the following supported objects:
    ''' <see cref="ResourceSoundPackage"/>, <see cref="Author"/>, <see cref="CountTechnique"/>, <see cref="DreamScript"/>, <see cref="Schedule"/>, 
    ''' <see cref="ScheduleItem"/> or <see cref="ScheduleListItem"/>, <see cref="ScheduleList"/>, <see cref="Sound"/>, <see cref="Wait"/></param>
    Public Sub CreatePackageFromObject(ByVal FileName As String, ByVal ObjectForPackage As Object)
        ' Application.ProductVersion is passed to each save call, so every saved file carries the
        ' version of the running program.
        Dim WorkingFolder As String = Nothing
        Try
            'Local declarations
            Dim TempFolder As String
            Dim ObjectType As String
            Dim TempDirectory As String

            'Create a new working folder
            TempFolder = ModuleManager.CommonActionsObject.CalculateFolderNameWithDateAndTime(_ManagerFolderPathToPackagesFolder)
            'Check if this folder already exists
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(TempFolder) Then
                'Generate a unique folder name
                TempFolder = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFolderName(TempFolder)
            End If
            'Remember the working folder so it can be removed when done
            WorkingFolder = TempFolder
            'Add the file name without the file extension to the temp folder name
            TempFolder &= ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(FileName)) & "\"
            'Create the temp working folder
            If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)

            'Start the zip archive, deleting the old one, if any
            ModuleManager.CommonActionsObject.CreateZipArchive(FileName)

            'Create the package file
            ObjectType = ObjectForPackage.GetType.Name 'Find out the data type
            ' The match is on the short type name, not the full name, so any class with one of
            ' these names is packaged. A type not listed adds nothing to the archive started
            ' above. ObjectForPackage is typed Object, so every member used below (name, ItemType,
            ' ItemSound, Sound, FileName and the lists) is resolved at run time. A missing member
            ' throws here and is caught at the end.
            Select Case ObjectType
                Case "ResourceSoundPackage"
                    'Copy over the sounds
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    ' The Sounds folder is made inside the loop, so an empty sound list leaves no
                    ' Sounds folder and an archive with no entries.
                    For Each TempSound As ResourceSound In ObjectForPackage.ResourceSoundList
                        'Create temp directory
                        If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                        'Copy the file
                        If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & TempSound.FileName) Then
                            ' Overwrite is set so that copying a file already in the temp folder
                            ' does not throw. A sound file missing from the resource folder is
                            ' skipped without error, and the package is still built.
                            My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & TempSound.FileName, TempDirectory & TempSound.FileName, True)
                            'Add the file to the file package
                            ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & TempSound.FileName, "Resources\Sounds\" & TempSound.FileName)
                        End If
                    Next
                Case "Author"
                    'Create temp directory
                    TempFolder &= "\Author\"
                    ' TempFolder already ends in a backslash, so this path holds a doubled
                    ' separator, which Windows file calls accept. The entry name inside the zip is
                    ' built separately and does not carry it.
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveAuthorToFile(TempFolder & ObjectForPackage.name & _ManagerAuthorFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerAuthorFileExtension, "Author\" & ObjectForPackage.name & _ManagerAuthorFileExtension)
                Case "CountTechnique"
                    'Create temp directory
                    TempFolder &= "\Techniques\Count\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveCountTechniqueToFile(TempFolder & ObjectForPackage.name & _ManagerCountTechniqueFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerCountTechniqueFileExtension, "Techniques\Count\" & ObjectForPackage.name & _ManagerCountTechniqueFileExtension)
                Case "DreamScript"
                    'Create temp directory
                    TempFolder &= "\DreamScript\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveDreamScriptToFile(TempFolder & ObjectForPackage.name & _ManagerDreamScriptFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerDreamScriptFileExtension, "DreamScript\" & ObjectForPackage.name & _ManagerDreamScriptFileExtension)
                ' A schedule is packaged with the audio of every sound item it holds, followed by
                ' the schedule file itself. The sound entries come first in the archive.
                Case "Schedule"
                    'Copy over the sounds
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    ' An empty item list still saves the schedule file. Only the Sounds folder is
                    ' skipped.
                    For Each TempScheduleItem As ScheduleItem In ObjectForPackage.ScheduleItemList
                        ' Only items whose type is "Sound" carry an ItemSound. Other item types
                        ' are not read for a file.
                        If TempScheduleItem.ItemType = "Sound" Then
                            'Create temp directory
                            If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                            'Copy the file
                            If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & TempScheduleItem.ItemSound.FileName) Then
                                ' A schedule may use the same sound more than once. Overwrite lets
                                ' the later copy replace the earlier one instead of failing.
                                My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & TempScheduleItem.ItemSound.FileName, TempDirectory & TempScheduleItem.ItemSound.FileName, True)
                                'Add the file to the file package
                                ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & TempScheduleItem.ItemSound.FileName, "Resources\Sounds\" & TempScheduleItem.ItemSound.FileName)
                            End If
                        End If
                    Next
                    'Add the object to be saved
                    TempFolder &= "\Schedule\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveScheduleToFile(TempFolder & ObjectForPackage.name & _ManagerScheduleFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerScheduleFileExtension, "Schedule\" & ObjectForPackage.name & _ManagerScheduleFileExtension)
                ' The entry goes under "Schedule Item\" in the zip even though the temp copy sits
                ' in "\Schedule\". Code that reads these packages must look for the spaced folder
                ' name.
                Case "ScheduleItem"
                    'Copy over the sounds
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    ' A non-sound item is packaged without any audio, only its own file.
                    If ObjectForPackage.ItemType = "Sound" Then
                        'Create temp directory
                        If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                        'Copy the file
                        If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.ItemSound.FileName) Then
                            My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.ItemSound.FileName, TempDirectory & ObjectForPackage.ItemSound.FileName, True)
                            'Add the file to the file package
                            ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & ObjectForPackage.ItemSound.FileName, "Resources\Sounds\" & ObjectForPackage.ItemSound.FileName)
                        End If
                    End If
                    'Add the object to be saved
                    TempFolder &= "\Schedule\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveScheduleItemToFile(TempFolder & ObjectForPackage.name & _ManagerScheduleItemFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerScheduleItemFileExtension, "Schedule Item\" & ObjectForPackage.name & _ManagerScheduleItemFileExtension)
                ' Same steps as Schedule, but list entries expose Type and Sound rather than
                ' ItemType and ItemSound.
                Case "ScheduleList"
                    'Copy over the sounds
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    ' The loop variable is named TempScheduleItem, but its type is
                    ' ScheduleListItem.
                    For Each TempScheduleItem As ScheduleListItem In ObjectForPackage.ItemList
                        If TempScheduleItem.Type = "Sound" Then
                            'Create temp directory
                            If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                            'Copy the file
                            If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & TempScheduleItem.Sound.FileName) Then
                                ' Overwrite is set because two list entries can point at the same
                                ' sound file.
                                My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & TempScheduleItem.Sound.FileName, TempDirectory & TempScheduleItem.Sound.FileName, True)
                                'Add the file to the file package
                                ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & TempScheduleItem.Sound.FileName, "Resources\Sounds\" & TempScheduleItem.Sound.FileName)
                            End If
                        End If
                    Next
                    'Add the object to be saved
                    TempFolder &= "\ScheduleList\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveScheduleListToFile(TempFolder & ObjectForPackage.name & _ManagerScheduleListFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerScheduleListFileExtension, "ScheduleList\" & ObjectForPackage.name & _ManagerScheduleListFileExtension)
                ' As with ScheduleItem, the temp folder is "\ScheduleListItem\" but the zip entry
                ' goes under "ScheduleList Item\", with a space.
                Case "ScheduleListItem"
                    'Copy over the sounds
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    If ObjectForPackage.Type = "Sound" Then
                        'Create temp directory
                        If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                        'Copy the file
                        If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.Sound.FileName) Then
                            My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.Sound.FileName, TempDirectory & ObjectForPackage.Sound.FileName, True)
                            'Add the file to the file package
                            ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & ObjectForPackage.Sound.FileName, "Resources\Sounds\" & ObjectForPackage.Sound.FileName)
                        End If
                    End If
                    'Add the object to be saved
                    TempFolder &= "\ScheduleListItem\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveScheduleListItemToFile(TempFolder & ObjectForPackage.name & _ManagerScheduleListItemFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerScheduleListItemFileExtension, "ScheduleList Item\" & ObjectForPackage.name & _ManagerScheduleListItemFileExtension)
                ' A Sound is packaged twice over: its audio file under Resources\Sounds and its
                ' own definition file under Sound\.
                Case "Sound"
                    'Copy over the sound file
                    TempDirectory = TempFolder & "\Resources\Sounds\"
                    'Create temp directory
                    If Not System.IO.Directory.Exists(TempDirectory) Then My.Computer.FileSystem.CreateDirectory(TempDirectory)
                    'Copy the file
                    If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.FileName) Then
                        ' The audio is copied and added before the definition is saved, so it is
                        ' already in the archive if saving the definition fails.
                        My.Computer.FileSystem.CopyFile(_ManagerFolderPathToSoundsResourceFolder & ObjectForPackage.FileName, TempDirectory & ObjectForPackage.FileName, True)
                        'Add the file to the file package
                        ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempDirectory & ObjectForPackage.FileName, "Resources\Sounds\" & ObjectForPackage.FileName)
                    End If
                    ' The Sounds folder was made above even if the audio file was missing. In that
                    ' case the archive holds only the definition file.
                    TempFolder &= "\Sound\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveSoundToFile(TempFolder & ObjectForPackage.name & _ManagerSoundFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerSoundFileExtension, "Sound\" & ObjectForPackage.name & _ManagerSoundFileExtension)
                Case "Wait"
                    'Create temp directory
                    TempFolder &= "\Wait\"
                    If Not System.IO.Directory.Exists(TempFolder) Then My.Computer.FileSystem.CreateDirectory(TempFolder)
                    'Save the object
                    SaveWaitToFile(TempFolder & ObjectForPackage.name & _ManagerWaitFileExtension, ObjectForPackage, Application.ProductVersion)
                    'Add the file to the file package
                    ModuleManager.CommonActionsObject.AddFileToZipArchive(FileName, TempFolder & ObjectForPackage.name & _ManagerWaitFileExtension, "Wait\" & ObjectForPackage.name & _ManagerWaitFileExtension)
            End Select
        Catch ex As Exception
            ' All failures end here, including run-time member lookups and file copy errors.
            ' Nothing is rethrown, so the caller sees a normal return. Entries added before the
            ' failure stay in the archive.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        Finally
            'Remove the temp working folder and its copied files
            Try
                If WorkingFolder IsNot Nothing AndAlso System.IO.Directory.Exists(WorkingFolder) Then System.IO.Directory.Delete(WorkingFolder, True)
            Catch
                'A folder that cannot be removed is left in place
            End Try
        End Try
    End Sub

#End Region

End Class
