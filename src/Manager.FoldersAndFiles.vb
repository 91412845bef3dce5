' Sets up the program's folders on disk and moves objects between memory and files for the Manager
' class. ManagerCreateAllFolderStructures builds the working and sample folders from the folder
' path fields. The Calculate functions join those paths, an object's name or recorded file name
' and a per-type extension into a full path. The Save methods write the object and then record its
' file name on it, so a later Calculate call returns that same path instead of a new unique one.
' The removal methods edit the in-memory object lists by name, and the Check functions compare the
' sound file names that schedules and schedule lists use against the sounds resource folder. Every
' method catches its own exceptions, passes them to the shared exception handler, and then returns
' Nothing or False where a result is expected.
Imports System.Xml
Imports System.IO
Imports System.Speech.Synthesis
Imports System.Management
Imports System.IO.Compression

Partial Public Class Manager
    Inherits Common

#Region "Folders"
    ''' <summary>
    ''' Creates each main folder and each sample folder that is not already there, so calling it
    ''' again on an existing layout changes nothing. My.Computer.FileSystem.CreateDirectory also
    ''' creates any missing parent folders, so the order of the calls does not decide whether a
    ''' nested folder can be made.
    ''' </summary>
    Public Sub ManagerCreateAllFolderStructures()
        ' All the creations share one Try block. If one folder cannot be made, the exception skips
        ' every folder listed after it, while the folders made before it stay in place.
        Try
            'All the main folders
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToAuthorFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToAuthorFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToDreamScriptFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToDreamScriptFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToCountTechniqueFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToCountTechniqueFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSoundsFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSoundsFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToScheduleFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToScheduleFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToScheduleItemFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToScheduleItemFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToScheduleListFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToScheduleListFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToScheduleListItemFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToScheduleListItemFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToWaitFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToWaitFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSoundsResourceFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSoundsResourceFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToXMLFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToXMLFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToPackagesFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToPackagesFolder)
            'Sample data
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleDreamScriptFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleDreamScriptFolder)
            ' The sample folders get the same existence check but come last, so a failure among
            ' the main folders leaves every sample folder uncreated.
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleAuthorFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleAuthorFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleSoundsFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleSoundsFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleScheduleListFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleScheduleListFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleScheduleListItemFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleScheduleListItemFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleWaitFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleWaitFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleScheduleFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleScheduleFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleScheduleItemFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleScheduleItemFolder)
            If ModuleManager.CommonActionsObject.DoesDirectoryExist(_ManagerFolderPathToSampleCountTechniqueFolder) = False Then My.Computer.FileSystem.CreateDirectory(_ManagerFolderPathToSampleCountTechniqueFolder)
        Catch ex As Exception
            ' After the handler runs, the method just returns, so the caller cannot tell from this
            ' call whether all the folders now exist.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the opening of an SSML document: an XML declaration, a line break, then the speak
    ''' element with the W3C synthesis namespace and US English as its language.
    ''' ManagerReturnSSMLFooter closes the speak element that this opens, so spoken content belongs
    ''' between the two strings.
    ''' </summary>
    Public Function ManagerReturnSSMLHeader() As String
        Try
            Dim stringSSMLHeader As String
            stringSSMLHeader = "<?xml version=""1.0""?>" & vbCrLf
            stringSSMLHeader &= "<speak version=""1.0"" xmlns=""http://www.w3.org/2001/10/synthesis"" xml:lang=""en-US"">"""
            Return stringSSMLHeader
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Nothing comes back only if building the string throws. Joining that result with &
            ' then acts as an empty string.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a line break followed by the closing speak tag, which ends the element the header
    ''' opened.
    ''' </summary>
    Public Function ManagerReturnSSMLFooter() As String
        Try
            Dim stringSSMLFooter As String
            stringSSMLFooter = vbCrLf & "</speak>"
            Return stringSSMLFooter
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

#Region "Objects"
#Region "Get a list of all file name of objects in a folder"
    ''' <summary>
    ''' Lists the names, without the folder path, of the files directly inside the given folder.
    ''' GetFiles is called with no search option, so subfolders and their files are left out. The
    ''' order of the names is whatever the file system returns.
    ''' </summary>
    Public Function ManagerGetListOfFilesInFolder(ByVal stringFolderPath As String) As List(Of String)
        Try
            'Declare a new DirectoryInfo variable
            Dim stringListDirectoryInfoObject As New DirectoryInfo(stringFolderPath)

            'Declare a new list of string to return
            Dim stringlistFilenameList As New List(Of String)

            'Declare a new FileInfo object
            Dim stringListFileInfo As FileInfo

            'Ensure the directory still exists
            If Directory.Exists(stringFolderPath) = False Then
                ' A missing folder gives an empty list rather than Nothing, so callers can loop
                ' over the result at once. Creating the DirectoryInfo above does not fail for a
                ' path that does not exist, which is why this check can come after it.
                Return stringlistFilenameList
            End If

            'Cycle through all the files in the folder
            For Each stringListFileInfo In stringListDirectoryInfoObject.GetFiles
                ' FileInfo.Name keeps the extension but drops the folder. For example, a file at
                ' Folder\Item.ext adds Item.ext.
                stringlistFilenameList.Add(stringListFileInfo.Name)
            Next

            'Return the string list of the file names
            Return stringlistFilenameList
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' An error while reading returns Nothing instead, for example a null or malformed path
            ' or denied access. Callers that loop over the result need to check for it, because
            ' only the missing-folder case gives an empty list.
            Return Nothing
        End Try
    End Function
#End Region

#Region "Remove an object from each list of objects"
    ''' <summary>
    ''' Deletes the author entry at the index the lookup function returns for the given name. Only
    ''' that one entry is removed, even if several share the name. If the index falls outside the
    ''' list, RemoveAt throws, the handler is called and the list is left as it was. Nothing here
    ''' deletes the author's saved file.
    ''' </summary>
    Public Sub ManagerRemoveAuthorObjectFromAuthorList(ByVal stringAuthorName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfAuthorInAuthorList(stringAuthorName)

            'Remove the selected object from the list
            _ManagerListOfAuthors.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same lookup-then-remove steps as the author version, applied to the DreamScript
    ''' list. The removal methods below differ only in which list and lookup function they use.
    ''' </summary>
    Public Sub ManagerRemoveDreamScriptObjectFromDreamScriptList(ByVal stringDreamScriptName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfDreamScriptInDreamScriptList(stringDreamScriptName)

            'Remove the selected object from the list
            _ManagerListOfDreamScripts.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub ManagerRemoveSoundObjectFromSoundList(ByVal stringSoundName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfSoundInSoundList(stringSoundName)

            'Remove the selected object from the list
            _ManagerListOfSounds.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub ManagerRemoveScheduleListObjectFromScheduleListList(ByVal stringScheduleListName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfScheduleListInScheduleListList(stringScheduleListName)

            'Remove the selected object from the list
            _ManagerListOfScheduleLists.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub ManagerRemoveScheduleListItemObjectFromScheduleListItemList(ByVal stringScheduleListItemName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfScheduleListItemInScheduleListItemList(stringScheduleListItemName)

            'Remove the selected object from the list
            _ManagerListOfScheduleListItems.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the wait at the looked-up index; an index outside the list behaves as in the other
    ''' removal methods.
    ''' </summary>
    Public Sub ManagerRemoveWaitObjectFromWaitList(ByVal stringWaitName As String)
        Try
            'Declare the object id
            Dim stringObjectId As Integer

            'Determine the id of the object
            stringObjectId = ManagerGetIndexOfWaitInWaitList(stringWaitName)

            'Remove the selected object from the list
            _ManagerListOfWaits.RemoveAt(stringObjectId)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

#End Region

#Region "Calculate file name locations based on an existing object"
    ''' <summary>
    ''' Decides the full path a DreamScript is written to. An object never saved has an empty
    ''' FileNameSavedToFile, and VB's = also treats Nothing as empty. Such an object gets a path
    ''' built from its Name, which CalculateAndReturnUniqueFileName then adjusts if needed. An
    ''' object already saved reuses its recorded name, so saving it again overwrites its own file
    ''' even after a rename. Example: with folder D\Scripts\, extension .ext and Name Morning, a new
    ''' object gets D\Scripts\Morning.ext or an adjusted name. A saved object whose recorded name is
    ''' Morning1 gets D\Scripts\Morning1.ext, whatever its current Name.
    ''' </summary>
    Public Function ManagerCalculateDreamScriptFileNameFromDreamScriptObject(ByVal DreamScript As DreamScript) As String
        Try
            If DreamScript.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                ' The folder path is joined straight to the name with no separator added, so each
                ' folder field has to end with one. The Name is used as it stands, so any
                ' characters it holds go into the path unchanged.
                stringFileName = _ManagerFolderPathToDreamScriptFolder & DreamScript.Name & _ManagerDreamScriptFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            ' There is no uniqueness step here, because the recorded name is expected to be this
            ' object's own earlier file.
            Return _ManagerFolderPathToDreamScriptFolder & DreamScript.FileNameSavedToFile & _ManagerDreamScriptFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same new-versus-saved rule as the DreamScript version, using the author folder
    ''' and extension.
    ''' </summary>
    Public Function ManagerCalculateAuthorFileNameFromAuthorObject(ByVal Author As Author) As String
        Try
            If Author.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                stringFileName = _ManagerFolderPathToAuthorFolder & Author.Name & _ManagerAuthorFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            Return _ManagerFolderPathToAuthorFolder & Author.FileNameSavedToFile & _ManagerAuthorFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same new-versus-saved rule, using the sounds folder and the sound extension.
    ''' </summary>
    Public Function ManagerCalculateSoundFileNameFromSoundObject(ByVal Sound As Sound) As String
        Try
            If Sound.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                stringFileName = _ManagerFolderPathToSoundsFolder & Sound.Name & _ManagerSoundFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            Return _ManagerFolderPathToSoundsFolder & Sound.FileNameSavedToFile & _ManagerSoundFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same new-versus-saved rule, using the schedule list folder and extension.
    ''' </summary>
    Public Function ManagerCalculateScheduleListFileNameFromScheduleListObject(ByVal ScheduleList As ScheduleList) As String
        Try
            If ScheduleList.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                stringFileName = _ManagerFolderPathToScheduleListFolder & ScheduleList.Name & _ManagerScheduleListFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            Return _ManagerFolderPathToScheduleListFolder & ScheduleList.FileNameSavedToFile & _ManagerScheduleListFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same new-versus-saved rule, using the schedule list item folder and extension.
    ''' </summary>
    Public Function ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(ByVal ScheduleListItem As ScheduleListItem) As String
        Try
            If ScheduleListItem.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                stringFileName = _ManagerFolderPathToScheduleListItemFolder & ScheduleListItem.Name & _ManagerScheduleListItemFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            Return _ManagerFolderPathToScheduleListItemFolder & ScheduleListItem.FileNameSavedToFile & _ManagerScheduleListItemFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same new-versus-saved rule, using the wait folder and extension.
    ''' </summary>
    Public Function ManagerCalculateWaitFileNameFromWaitObject(ByVal Wait As Wait) As String
        Try
            If Wait.FileNameSavedToFile = "" Then
                Dim stringFileName As String
                stringFileName = _ManagerFolderPathToWaitFolder & Wait.Name & _ManagerWaitFileExtension
                'Ensure the file name is unique
                stringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(stringFileName)
                Return stringFileName
            End If

            Return _ManagerFolderPathToWaitFolder & Wait.FileNameSavedToFile & _ManagerWaitFileExtension
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Save Objects To Files"
    ''' <summary>
    ''' Writes a DreamScript to the given path and then records the saved file name on the object.
    ''' The two Manager flags are applied before serializing, so a new date or sample mark ends up
    ''' in the written file as well as in the object in memory.
    ''' </summary>
    Public Sub SaveDreamScriptToFile(ByVal stringFileName As String, ByVal DreamScript As DreamScript, ByVal ObjectApplicationVersion As String)
        Try
            ' While this flag is on, every save replaces DateCreated with the current time, even
            ' for an object that was saved before.
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then DreamScript.DateCreated = Now()
            ' IsASample is only ever set to True here. With the flag off, a True value the object
            ' already holds is kept.
            If _ManagerAllObjectsAreSampleObjects = True Then DreamScript.IsASample = True
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, DreamScript)
            ' Records the saved path cut down to its file name without the extension. That is the
            ' form the Calculate functions expect when they rebuild the path from folder, recorded
            ' name and extension. This line runs only after serialization succeeds, so a failed
            ' write leaves the object counted as unsaved.
            DreamScript.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same date and sample flags and serializes a count technique to the given path.
    ''' It records no file name on the object, so the save location comes entirely from the caller.
    ''' </summary>
    Public Sub SaveCountTechniqueToFile(ByVal FileName As String, ByVal CountTechniqueObject As CountTechnique, ByVal ObjectApplicationVersion As String)
        Try
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then CountTechniqueObject.DateCreated = Now()
            If _ManagerAllObjectsAreSampleObjects = True Then CountTechniqueObject.IsASample = True
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(FileName, CountTechniqueObject)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same steps as SaveDreamScriptToFile for an author: apply the flags, serialize, then
    ''' record the file name so ManagerCalculateAuthorFileNameFromAuthorObject returns this path
    ''' next time.
    ''' </summary>
    Public Sub SaveAuthorToFile(ByVal stringFileName As String, ByVal Author As Author, ByVal ObjectApplicationVersion As String)
        Try
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then Author.DateCreated = Now()
            If _ManagerAllObjectsAreSampleObjects = True Then Author.IsASample = True
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, Author)
            Author.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same steps for a schedule list, so the next
    ''' ManagerCalculateScheduleListFileNameFromScheduleListObject call reuses this path.
    ''' </summary>
    Public Sub SaveScheduleListToFile(ByVal stringFileName As String, ByVal ScheduleList As ScheduleList, ByVal ObjectApplicationVersion As String)
        Try
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then ScheduleList.DateCreated = Now()
            If _ManagerAllObjectsAreSampleObjects = True Then ScheduleList.IsASample = True
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleList)
            ScheduleList.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same steps for a schedule list item, recording its file name for later path
    ''' calculations.
    ''' </summary>
    Public Sub SaveScheduleListItemToFile(ByVal stringFileName As String, ByVal ScheduleListItem As ScheduleListItem, ByVal ObjectApplicationVersion As String)
        Try
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then ScheduleListItem.DateCreated = Now()
            If _ManagerAllObjectsAreSampleObjects = True Then ScheduleListItem.IsASample = True
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleListItem)
            ScheduleListItem.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns True only when the sound file of every schedule item is found in the sounds resource
    ''' folder, and True for an empty item list. Unlike CheckScheduleSoundFileNames, it does not
    ''' filter by ItemType, so every item's ItemSound is checked. Any exception gives False.
    ''' </summary>
    Public Function AreScheduleObjectSoundObjectsInResourceFolder(ByVal ScheduleToCheck As Schedule) As Boolean
        Try
            For Each ScheduleItemToCheck As ScheduleItem In ScheduleToCheck.ScheduleItemList
                ' The stored sound file name is joined straight to the resource folder path, so it
                ' is relative to that folder. For example, Bell.wav is looked up as the resource
                ' folder path followed by Bell.wav.
                If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ScheduleItemToCheck.ItemSound.FileName) = False Then Return False
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

#Region "Check ScheduleList File Names"
    ''' <summary>
    ''' Checks the sound items of a schedule list before it plays and asks the user at the first
    ''' missing file. Only items whose Type equals "Sound" are checked. The answer decides the whole
    ''' result, and when no sound file is missing the list is accepted without a prompt.
    ''' </summary>
    Public Function CheckScheduleListSoundFileNamesBeforePlayingScheduleList(ByVal ScheduleListObjectToCheck As ScheduleList) As Boolean
        Try
            For i = 0 To ScheduleListObjectToCheck.ItemList.Count - 1
                If ScheduleListObjectToCheck.ItemList(i).Type = "Sound" Then
                    If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ScheduleListObjectToCheck.ItemList(i).Sound.FileName) = False Then
                        'Ask the user if it is OK to continue using this ScheduleList
                        Dim UserResponse As DialogResult = MessageBox.Show("This ScheduleList uses the Sound fileName '" & ScheduleListObjectToCheck.ItemList(i).Sound.FileName & "' that does not exist. Do you still wish to play this Schedule List?", "FileName", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        'Decide based on the response
                        If UserResponse = Windows.Forms.DialogResult.Yes Then
                            ' Returning here accepts the list at once, so a second missing file
                            ' further down is never reported.
                            Return True
                        Else
                            ' Cancel is treated like No. The dialog offers three buttons, but only
                            ' Yes is told apart from the rest.
                            Return False
                        End If
                    End If
                End If
            Next
            ' Reached when no sound item is missing, which includes an empty item list.
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Applies the same prompt-at-first-missing-file rule to a schedule's ScheduleItemList, using
    ''' its ItemType and ItemSound properties.
    ''' </summary>
    Public Function CheckScheduleSoundFileNamesBeforePlayingSchedule(ByVal ScheduleObjectToCheck As Schedule) As Boolean
        Try
            For i = 0 To ScheduleObjectToCheck.ScheduleItemList.Count - 1
                If ScheduleObjectToCheck.ScheduleItemList(i).ItemType = "Sound" Then
                    If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ScheduleObjectToCheck.ScheduleItemList(i).ItemSound.FileName) = False Then
                        'Ask the user if it is OK to continue using this Schedule
                        Dim UserResponse As DialogResult = MessageBox.Show("This Schedule uses the Sound fileName '" & ScheduleObjectToCheck.ScheduleItemList(i).ItemSound.FileName & "' that does not exist. Do you still wish to play this Schedule?", "FileName", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        'Decide based on the response
                        If UserResponse = Windows.Forms.DialogResult.Yes Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the schedule check without a prompt. It returns False at the first missing sound file,
    ''' and True when all sound items are found or there are none. An exception also gives False, so
    ''' False alone does not prove a file is missing.
    ''' </summary>
    Public Function CheckScheduleSoundFileNames(ByVal ScheduleObjectToCheck As Schedule) As Boolean
        Try
            For i = 0 To ScheduleObjectToCheck.ScheduleItemList.Count - 1
                If ScheduleObjectToCheck.ScheduleItemList(i).ItemType = "Sound" Then
                    If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ScheduleObjectToCheck.ScheduleItemList(i).ItemSound.FileName) = False Then
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the schedule list check without a prompt, with the same True and False rules as
    ''' CheckScheduleSoundFileNames.
    ''' </summary>
    Public Function CheckScheduleListSoundFileNames(ByVal ScheduleListObjectToCheck As ScheduleList) As Boolean
        Try
            For i = 0 To ScheduleListObjectToCheck.ItemList.Count - 1
                If ScheduleListObjectToCheck.ItemList(i).Type = "Sound" Then
                    If ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & ScheduleListObjectToCheck.ItemList(i).Sound.FileName) = False Then
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks a single sound's file in the resource folder. A null sound object throws, the handler
    ''' reports it, and the function returns False.
    ''' </summary>
    Public Function CheckSoundSoundFileName(ByVal SoundObjectToCheck As Sound) As Boolean
        Try
            Return ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder & SoundObjectToCheck.FileName)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
#End Region

End Class
