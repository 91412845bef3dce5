Imports System.IO

Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Loads every file in the given folder and keeps only those that deserialize to a DreamScript.
    ''' The full path is built by plain concatenation, so StringPathToFolder must already end with a
    ''' separator: "C:\Scripts\" &amp; "a.ds" gives "C:\Scripts\a.ds", while "C:\Scripts" would give
    ''' "C:\Scriptsa.ds". Any exception ends the whole load at that point, and scripts added before
    ''' it stay in the list.
    ''' </summary>
    Public Sub ManagerAddAllDreamScriptsToDreamScriptList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                ' Clearing happens only after the file listing succeeded, so a failed listing
                ' leaves the existing list untouched. With BooleanClearList False, loaded scripts
                ' are appended to whatever the list already holds.
                _ManagerListOfDreamScripts.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ' Files that deserialize to Nothing are skipped by the next check rather than
                ' stopping the loop.
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    ' The runtime type name is compared as a string, so other saved objects
                    ' sharing the folder, such as Author or Schedule files, are skipped silently
                    ' instead of failing the cast below.
                    If ObjectDeserialized.GetType.Name = "DreamScript" Then
                        Dim DreamScript As DreamScript
                        DreamScript = ObjectDeserialized
                        ' The stored name is the file name without its extension, so "Morning.ds"
                        ' is recorded as "Morning". The object is then handed to the shared add
                        ' method with both flags False.
                        DreamScript.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddDreamScriptToDreamScriptList(DreamScript, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub RefreshAllAuthorComboBoxItems()
        Try
            ' Each author combo box is reloaded with its own current Text passed along, so the
            ' loader receives the value shown before the reload. The calls run in order, and an
            ' exception in one form stops every refresh after it, including the list view on
            ' FormListOfAuthors.
            ManagerObject.ManagerLoadAuthorsToComboBox(FormBasicDreamScript.ComboBoxBasicDreamScriptAuthor, FormBasicDreamScript.ComboBoxBasicDreamScriptAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormOpening.ComboBoxBasicDreamScriptAuthor, FormOpening.ComboBoxBasicDreamScriptAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleList.ComboBoxScheduleListAuthor, FormScheduleList.ComboBoxScheduleListAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleListItem.ComboBoxScheduleListItemAuthor, FormScheduleListItem.ComboBoxScheduleListItemAuthor.Text)
            ' This refreshes the authors list view rather than a combo box, and it sits between
            ' the combo box refreshes, so it runs only if the four calls above succeed.
            FormListOfAuthors.LoadAllAuthorsToListView(FormListOfAuthors.ListViewListOfAuthors)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormSchedule.ComboBoxAuthor, FormSchedule.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleItem.ComboBoxAuthor, FormScheduleItem.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormWBTBSchedule.ComboBoxAuthor, FormWBTBSchedule.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormCATSchedule.ComboBoxAuthor, FormCATSchedule.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormCountTechnique.ComboBoxAuthor, FormCountTechnique.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormSound.ComboBoxAuthor, FormSound.ComboBoxAuthor.Text)
            ManagerObject.ManagerLoadAuthorsToComboBox(FormWait.ComboBoxAuthor, FormWait.ComboBoxAuthor.Text)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the manager's own list reference, so callers that add or remove items change the
    ''' manager's state directly. The same holds for the three getters below.
    ''' </summary>
    Public Function ManagerGetListOfDreamScripts() As List(Of DreamScript)
        Try
            Return _ManagerListOfDreamScripts
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Function ManagerGetListOfScheduleLists() As List(Of ScheduleList)
        Try
            Return _ManagerListOfScheduleLists
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Function ManagerGetListOfSchedules() As List(Of Schedule)
        Try
            Return _ManagerListOfSchedules
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Function ManagerGetListOfScheduleItems() As List(Of ScheduleItem)
        Try
            Return _ManagerListOfScheduleItems
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function
    Public Sub ManagerAddAuthorToDreamScriptObject(Author As Author, DreamScript As DreamScript)
        Try
            ' The property is set to Nothing and then to Author, so the value it ends with is the
            ' passed Author. A DreamScript of Nothing raises an exception that goes to the
            ' handler.
            DreamScript.Author = Nothing
            DreamScript.Author = Author
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub ResetMyApplicationSettings()
        'Reset the values for;
        ' 1. Voice
        ' 2. Speed
        ' 3. Volume
        Try
            ' Voice is reset to the first installed speech voice. If the list is empty, indexing
            ' item 0 throws before Speed and Volume are set, so all three settings keep their old
            ' values and the handler runs.
            Dim ListOfAllVoices As List(Of String)
            ListOfAllVoices = CommonActionsObject.ReturnAllSpeechSynthesisVoices()
            My.Settings.Voice = ListOfAllVoices(0)
            My.Settings.Speed = -4
            My.Settings.Volume = 100
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Function BetaVersionIsOver(ObjectToCheck As Object) As Boolean
        Try
            ' This is a late-bound member read on an Object. An object without a BetaVersionIsOver
            ' member, or a Nothing argument, throws, and the catch below turns that into False.
            Return ObjectToCheck.BetaVersionIsOver
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This follows the same load pattern as the DreamScript loader but keeps only objects whose
    ''' runtime type name is "Author" and adds them through ManagerAddAuthorToAuthorList. The folder
    ''' path must end with a separator, and an exception stops the loop with earlier authors already
    ''' added.
    ''' </summary>
    Public Sub ManagerAddAllAuthorsToAuthorList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfAuthors.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "Author" Then
                        Dim Author As Author
                        Author = ObjectDeserialized
                        ' The author's stored file name drops the extension, matching how the
                        ' other loaders record FileNameSavedToFile.
                        Author.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddAuthorToAuthorList(Author, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' This is the same folder-load pattern, filtered on the type name "ScheduleListItem" and added
    ''' through ManagerAddScheduleListItemToScheduleListItemList with both flags False.
    ''' </summary>
    Public Sub ManagerAddAllScheduleListItemsToScheduleListItemList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfScheduleListItems.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "ScheduleListItem" Then
                        Dim ScheduleListItem As ScheduleListItem
                        ScheduleListItem = ObjectDeserialized
                        ScheduleListItem.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddScheduleListItemToScheduleListItemList(ScheduleListItem, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The outcome has three cases. An object not marked as a sample returns False. A sample
    ''' returns True without further checks when hash checking is off. Otherwise a sample returns
    ''' True only if its computed MD5 string equals one stored entry exactly.
    ''' </summary>
    Public Function IsDreamScriptObjectAValidSample(DreamScriptObjectToCheck As DreamScript) As Boolean
        Try
            If DreamScriptObjectToCheck.IsASample = True Then
                'Do we need to check the hash of the sample?
                If _ManagerCheckSampleObjectMD5HashValue = True Then
                    'Check the hash of the demo objectby comparing it to the hash values store for all offical samples.
                    Dim HashOfSampleObject As String
                    ' The hash is computed over the whole object, so any change to a sample's
                    ' contents gives a different string that will match no stored value.
                    HashOfSampleObject = CommonActionsObject.MD5CalcObject(DreamScriptObjectToCheck)
                    ' An empty list of valid hashes skips the loop and falls through to False, so
                    ' with checking on, no sample passes. For example, a hash of "ab12" passes
                    ' only if "ab12" appears in the list character for character.
                    For iCounter = 0 To _ManagerListOfValidSampleMD5HashValues.Count - 1
                        If HashOfSampleObject = _ManagerListOfValidSampleMD5HashValues(iCounter) Then
                            'Valid sample object
                            Return True
                        End If
                    Next
                    'Not a valid sample object
                    Return False
                Else
                    'Don't need to check hash. Assume as valid
                    Return True
                End If
            Else
                ' Objects not flagged as samples are reported as not valid samples here; this says
                ' nothing about whether they are valid user objects.
                Return False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This is the same three-case check as the DreamScript version, applied to a ScheduleList. It
    ''' uses the shared hash-check flag and the same list of valid hashes, so one set of hash values
    ''' covers every sample type.
    ''' </summary>
    Public Function IsScheduleListObjectAValidSample(ScheduleListObjectToCheck As ScheduleList) As Boolean
        Try
            If ScheduleListObjectToCheck.IsASample = True Then
                'Do we need to check the hash of the sample?
                If _ManagerCheckSampleObjectMD5HashValue = True Then
                    'Check the hash of the demo objectby comparing it to the hash values store for all offical samples.
                    Dim HashOfSampleObject As String
                    ' The hash covers the entire ScheduleList object, so its contents must be
                    ' identical to the sample that produced the stored value.
                    HashOfSampleObject = CommonActionsObject.MD5CalcObject(ScheduleListObjectToCheck)
                    For iCounter = 0 To _ManagerListOfValidSampleMD5HashValues.Count - 1
                        If HashOfSampleObject = _ManagerListOfValidSampleMD5HashValues(iCounter) Then
                            'Valid sample object
                            Return True
                        End If
                    Next
                    'Not a valid sample object
                    Return False
                Else
                    'Don't need to check hash. Assume as valid
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This is the same sample check again, applied to a Schedule. With hash checking on, a sample
    ''' passes only when its MD5 string is one of the stored values.
    ''' </summary>
    Public Function IsScheduleObjectAValidSample(ScheduleObjectToCheck As Schedule) As Boolean
        Try
            If ScheduleObjectToCheck.IsASample = True Then
                'Do we need to check the hash of the sample?
                If _ManagerCheckSampleObjectMD5HashValue = True Then
                    'Check the hash of the demo objectby comparing it to the hash values store for all offical samples.
                    Dim HashOfSampleObject As String
                    ' An exception while hashing, for instance on a Nothing argument, ends in the
                    ' catch below and is reported as not a valid sample.
                    HashOfSampleObject = CommonActionsObject.MD5CalcObject(ScheduleObjectToCheck)
                    For iCounter = 0 To _ManagerListOfValidSampleMD5HashValues.Count - 1
                        If HashOfSampleObject = _ManagerListOfValidSampleMD5HashValues(iCounter) Then
                            'Valid sample object
                            Return True
                        End If
                    Next
                    'Not a valid sample object
                    Return False
                Else
                    'Don't need to check hash. Assume as valid
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This loads ScheduleList objects from a folder with the same steps: list the files,
    ''' optionally clear, deserialize each one, keep only the type name "ScheduleList", set the name
    ''' without extension and add with both flags False.
    ''' </summary>
    Public Sub ManagerAddAllScheduleListsToScheduleListList(StringPathToFolder As String, BooleanClearList As Boolean)
        'Add all schedule lists to list of schedule lists
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfScheduleLists.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "ScheduleList" Then
                        Dim ScheduleList As ScheduleList
                        ScheduleList = ObjectDeserialized
                        ScheduleList.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddScheduleListToScheduleListList(ScheduleList, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' This is the same folder-load pattern for objects whose runtime type name is "Schedule",
    ''' added through ManagerAddScheduleToScheduleList.
    ''' </summary>
    Public Sub ManagerAddAllSchedulesToScheduleList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfSchedules.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "Schedule" Then
                        Dim Schedule As Schedule
                        Schedule = ObjectDeserialized
                        Schedule.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddScheduleToScheduleList(Schedule, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' This is the same folder-load pattern for "ScheduleItem" objects. The folder path must end
    ''' with a separator because file names are appended to it directly.
    ''' </summary>
    Public Sub ManagerAddAllScheduleItemsToScheduleItemList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfScheduleItems.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "ScheduleItem" Then
                        Dim ScheduleItem As ScheduleItem
                        ScheduleItem = ObjectDeserialized
                        ScheduleItem.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddScheduleItemToScheduleItemList(ScheduleItem, False, False)
                    End If
                End If
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' A ResourceSound is built for a file that must already exist in the sounds resource folder.
    ''' The full path is the resource folder followed by FileName, and both the MD5 hash and the
    ''' duration are read from that file. The entry goes into the list passed in, not into the
    ''' manager's own resource list.
    ''' </summary>
    Public Sub ManagerAddResourceSoundToResourceSoundList(FileName As String, ListOfResourceSound As List(Of ResourceSound))
        Try
            Dim FileNameObject As New ResourceSound
            FileNameObject.Name = FileName
            FileNameObject.FileName = FileName
            FileNameObject.FullFileName = _ManagerFolderPathToSoundsResourceFolder & FileName
            ' If the file is missing, hashing throws before Add runs, so no partial entry is added
            ' to the list.
            FileNameObject.MD5Hash = CommonActionsObject.MD5CalcFile(FileNameObject.FullFileName)
            FileNameObject.Duration = CommonActionsObject.GetDurationOfMediaFileNameAudioFileAsDouble(FileNameObject.FullFileName)
            ListOfResourceSound.Add(FileNameObject)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub RemoveResourceSoundViaFullName(FullFileName As String, ListOfResourceSounds As List(Of ResourceSound))
        Try
            'Get the index of the resource sound, in the list of resource sounds
            Dim ResourceSoundListIndex As Integer
            ' FindIndex returns -1 when no entry has this exact FullFileName.
            ResourceSoundListIndex = ListOfResourceSounds.FindIndex(Function(ResourceSoundObject As ResourceSound) ResourceSoundObject.FullFileName = FullFileName)
            ' With an index of -1, RemoveAt throws, so the handler runs and the file on disk is
            ' not deleted. When the entry is found, it leaves the list before the file is deleted,
            ' so a failed delete still leaves it out of the list.
            ListOfResourceSounds.RemoveAt(ResourceSoundListIndex)
            Kill(FullFileName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub ClearResourceSoundList(ListOfResourceSounds As List(Of ResourceSound))
        Try
            ' Files are deleted one by one. If a deletion throws, the loop stops and Clear is
            ' never reached, so the list keeps every entry, including those whose files were
            ' already deleted.
            For Each ResourceSound As ResourceSound In ListOfResourceSounds
                Kill(ResourceSound.FullFileName)
            Next
            ListOfResourceSounds.Clear()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the manager's resource sound list from the files currently in the sounds resource
    ''' folder, computing the hash and duration of each one.
    ''' </summary>
    Public Sub ManagerLoadAllSoundFilenamesFromResourceFolder()
        Try
            Dim ListOfAudioFiles As New List(Of FileInfo)
            ' The search fills ListOfAudioFiles in place. If it throws, the Clear below is skipped
            ' and the previous resource list stays as it was.
            CommonActionsObject.SearchFoldersRecursivelyForAudioFiles(_ManagerFolderPathToSoundsResourceFolder, False, ListOfAudioFiles)
            _ManagerListOfResourceSoundFiles.Clear()
            For iCounter = 0 To ListOfAudioFiles.Count - 1
                Dim FileNameObject As New ResourceSound
                FileNameObject.Name = ListOfAudioFiles.Item(iCounter).Name
                FileNameObject.FileName = ListOfAudioFiles.Item(iCounter).Name
                ' The full path is rebuilt from the resource folder and the bare file name, not
                ' taken from the FileInfo's own path.
                FileNameObject.FullFileName = _ManagerFolderPathToSoundsResourceFolder & ListOfAudioFiles.Item(iCounter).Name
                FileNameObject.MD5Hash = CommonActionsObject.MD5CalcFile(FileNameObject.FullFileName)
                ' A hash or duration failure on one file stops the loop, leaving only the files
                ' processed before it in the list.
                FileNameObject.Duration = CommonActionsObject.GetDurationOfMediaFileNameAudioFileAsDouble(FileNameObject.FullFileName)
                _ManagerListOfResourceSoundFiles.Add(FileNameObject)
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub LoadListOfSoundResourceFileNamesToComboBox(Combobox As ComboBox)
        Try
            ' The list is reloaded from disk first, so the combo box always reflects the folder at
            ' the time of this call.
            ManagerLoadAllSoundFilenamesFromResourceFolder()
            Combobox.Items.Clear()
            ' Items are added in list order, and only the bare file name is shown. Code matching a
            ' selection back to a sound must therefore compare against FileName, not FullFileName.
            For iCounter = 0 To _ManagerListOfResourceSoundFiles.Count - 1
                Combobox.Items.Add(_ManagerListOfResourceSoundFiles(iCounter).FileName)
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' This is the same folder-load pattern for "Wait" objects, added through
    ''' ManagerAddWaitToWaitList with both flags False.
    ''' </summary>
    Public Sub ManagerAddAllWaitsToWaitList(StringPathToFolder As String, BooleanClearList As Boolean)
        Try
            'Get a list of files in the folder.
            Dim ListOfFiles As List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)
            'Clear list items
            If BooleanClearList = True Then
                _ManagerListOfWaits.Clear()
            End If
            Dim ObjectDeserialized As Object
            For iCounter = 0 To ListOfFiles.Count - 1
                ObjectDeserialized = SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(iCounter))
                If ObjectDeserialized Is Nothing = False Then
                    If ObjectDeserialized.GetType.Name = "Wait" Then
                        Dim Wait As Wait
                        Wait = ObjectDeserialized
                        ' The Wait's stored name is its file name without the extension, so saving
                        ' it again under FileNameSavedToFile targets the same base name.
                        Wait.FileNameSavedToFile = CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(iCounter))
                        ManagerAddWaitToWaitList(Wait, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
