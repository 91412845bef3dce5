Option Explicit On
Option Strict On
Option Infer On


Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Compression


Partial Public Class Manager
    Inherits CanLucidDream.Common


#Region "Methods - ("


#Region "Methods - Load ("


#Region "Methods - LoadAllListsOfSampleObjects ("


    ''' <summary>
    ''' Loads all Lists of sample objects.
    ''' </summary>
    Public Sub LoadAllListsOfSampleObjects()
        '-  This Sub loads all Lists of sample objects.

        Try

            '-  Load the ListOfAuthors.
            If _ManagerListOfAuthors.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfAuthors As New List(Of Author)
                '-  Load the sample Author Lists.
                TempListOfAuthors = LoadAuthorListFromFile(_ManagerPathToSampleAuthorList)
                '-  Does the TempAuthorList have any records?
                If TempListOfAuthors IsNot Nothing Then
                    '-  Store the ListOfAuthors in the _ManagerListOfAuthors.
                    _ManagerListOfAuthors = TempListOfAuthors
                End If
            End If


            '-  Load the ListOfCountTechniques.
            If _ManagerListOfCountTechniques.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfCountTechniques As New List(Of CountTechnique)
                '-  Load the sample CountTechnique Lists.
                TempListOfCountTechniques = LoadCountTechniqueListFromFile(_ManagerPathToSampleCountTechniqueList)
                '-  Does the ListOfCountTechniques have any records?
                If TempListOfCountTechniques IsNot Nothing Then
                    '-  Store the ListOfCountTechniques in the _ManagerListOfCountTechniques.
                    _ManagerListOfCountTechniques = TempListOfCountTechniques
                End If
            End If

            '-  Load the ListOfDreamScripts.
            If _ManagerListOfDreamScripts.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfDreamScripts As New List(Of DreamScript)
                '-  Load the sample DreamScript Lists.
                TempListOfDreamScripts = LoadDreamScriptListFromFile(_ManagerPathToSampleDreamScriptList)
                '-  Does the ListOfDreamScripts have any records?
                If TempListOfDreamScripts IsNot Nothing Then
                    '-  Store the ListOfDreamScripts in the _ManagerListOfDreamScripts.
                    _ManagerListOfDreamScripts = TempListOfDreamScripts
                End If
            End If

            '-  Load the ListOfSounds.
            If _ManagerListOfSounds.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfSounds As New List(Of Sound)
                '-  Load the sample Sound Lists.
                TempListOfSounds = LoadSoundListFromFile(_ManagerPathToSampleSoundsList)
                '-  Does the ListOfSounds have any records?
                If TempListOfSounds IsNot Nothing Then
                    '-  Store the ListOfSounds in the _ManagerListOfSounds.
                    _ManagerListOfSounds = TempListOfSounds
                End If
            End If

            '-  Load the ListOfScheduleLists.
            If _ManagerListOfScheduleLists.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfScheduleLists As New List(Of ScheduleList)
                '-  Load the sample ScheduleList Lists.
                TempListOfScheduleLists = LoadScheduleListListfromFile(_ManagerPathToSampleScheduleListList)
                '-  Does the ListOfScheduleLists have any records?
                If TempListOfScheduleLists IsNot Nothing Then
                    '-  Store the ListOfScheduleLists in the _ManagerListOfScheduleLists.
                    _ManagerListOfScheduleLists = TempListOfScheduleLists
                End If
            End If

            '-  Load the ListOfScheduleListItems.
            If _ManagerListOfScheduleListItems.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfScheduleListItems As New List(Of ScheduleListItem)
                '-  Load the sample ScheduleListItem Lists.
                TempListOfScheduleListItems = LoadScheduleListItemListfromFile(_ManagerPathToSampleScheduleListItemList)
                '-  Does the ListOfScheduleListItems have any records?
                If TempListOfScheduleListItems IsNot Nothing Then
                    '-  Store the ListOfScheduleListItems in the _ManagerListOfScheduleListItems.
                    _ManagerListOfScheduleListItems = TempListOfScheduleListItems
                End If
            End If

            '-  Load the ListOfWaits.
            If _ManagerListOfWaits.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfWaits As New List(Of Wait)
                '-  Load the sample Wait Lists.
                TempListOfWaits = LoadWaitListfromFile(_ManagerPathToSampleWaitList)
                '-  Does the ListOfWaits have any records?
                If TempListOfWaits IsNot Nothing Then
                    '-  Store the ListOfWaits in the _ManagerListOfWaits.
                    _ManagerListOfWaits = TempListOfWaits
                End If
            End If

            '-  Load the ListOfSchedules.
            If _ManagerListOfSchedules.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfSchedules As New List(Of Schedule)
                '-  Load the sample Schedule Lists.
                TempListOfSchedules = LoadScheduleListFromFile(_ManagerPathToSampleScheduleList)
                '-  Does the ListOfSchedules have any records?
                If TempListOfSchedules IsNot Nothing Then
                    '-  Store the ListOfSchedules in the _ManagerListOfSchedules.
                    _ManagerListOfSchedules = TempListOfSchedules
                End If
            End If

            '-  Load the ListOfScheduleItems.
            If _ManagerListOfScheduleItems.Count = 0 Then
                '-  This is the first time the 'Load all' menu has been clicked.
                Dim TempListOfScheduleItems As New List(Of ScheduleItem)
                '-  Load the sample ScheduleItem Lists.
                TempListOfScheduleItems = LoadScheduleItemListFromFile(_ManagerPathToSampleScheduleItemList)
                '-  Does the ListOfScheduleItems have any records?
                If TempListOfScheduleItems IsNot Nothing Then
                    '-  Store the ListOfScheduleItems in the _ManagerListOfScheduleItems.
                    _ManagerListOfScheduleItems = TempListOfScheduleItems
                End If
            End If


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Load all sample MD5 Hash Values.
    ''' </summary>
    Public Sub LoadAllSampleMD5HashValues()
        '-  This Sub loads all sample MD5 Hash values. 


        Try

            ' Clearing first keeps repeated calls from adding the same three values again.
            _ManagerListOfValidSampleMD5HashValues.Clear()

            ' The values are 32-character lowercase hex MD5 strings. A hash in another case or
            ' format would not match them under an ordinal string comparison.
            _ManagerListOfValidSampleMD5HashValues.Add("91dcb5ce09785a240ba9e7dca0621ac9")
            _ManagerListOfValidSampleMD5HashValues.Add("aa3277620a292e05bdcfb83a0d9f6b02")
            _ManagerListOfValidSampleMD5HashValues.Add("7ca245749245405429961b8b3396f706")


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Remove beta version objects from lists.
    ''' </summary>
    Public Sub RemoveBetaVersionObjectsFromLists()

    End Sub


    ''' <summary>
    ''' Manager load all objects into respective Lists. 
    ''' </summary>
    Public Sub ManagerLoadAllObjectsFromFileToList()
        '-  This Sub loads all objects from file into respective Lists. 
        '-  Loading order of objects is important and should not be changed.

        Try

            ' The flag is reset before the adds, so each call starts from False and not from a
            ' value left by an earlier call.
            _BetaVersionIsOverInObjects = False


            '-  Add any objects added after the last run of the program.
            If _ManagerAddAuthorObjectsToAuthorListOnApplicationOpen Then ManagerAddAllAuthorsToAuthorList(_ManagerFolderPathToAuthorFolder, False)


            ' All the adds share one Try. If one of them throws, every later step is skipped, so a
            ' failure early in this fixed order leaves the later lists without their new objects.
            If _ManagerAddDreamScriptObjectsToDreamScriptListOnApplicationOpen Then ManagerAddAllDreamScriptsToDreamScriptList(_ManagerFolderPathToDreamScriptFolder, False)


            If _ManagerAddSoundObjectsToSoundListOnApplicationOpen Then ManagerAddAllSoundsToSoundList(_ManagerFolderPathToSoundsFolder, False)


            If _ManagerAddScheduleListItemObjectsToScheduleListListOnApplicationOpen Then ManagerAddAllScheduleListItemsToScheduleListItemList(_ManagerFolderPathToScheduleListItemFolder, False)


            If _ManagerAddWaitObjectsToWaitListOnApplicationOpen Then ManagerAddAllWaitsToWaitList(_ManagerFolderPathToWaitFolder, False)


            If _ManagerAddScheduleListObjectsToScheduleListListOnApplicationOpen Then ManagerAddAllScheduleListsToScheduleListList(_ManagerFolderPathToScheduleListFolder, False)


            ' CBool lets this flag be used as a condition under Option Strict On. A value that
            ' cannot convert throws and ends the remaining loads through the handler.
            If CBool(_ManagerAddScheduleObjectsToScheduleItemListOnApplicationOpen) Then ManagerAddAllSchedulesToScheduleList(_ManagerFolderPathToScheduleFolder, False)


            If CBool(_ManagerAddScheduleItemObjectsToScheduleItemListOnApplicationOpen) Then ManagerAddAllScheduleItemsToScheduleItemList(_ManagerFolderPathToScheduleItemFolder, False)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


#End Region


#Region "Methods - Author ("

    ''' <summary>
    ''' Manager Change Sample Schedule List Items in Schedule list.
    ''' </summary>
    ''' <param name="ScheduleList"></param>
    ''' <param name="IsASample"></param>
    Public Sub ManagerChangeSampleScheduleListItemsInScheduleList(ByVal ScheduleList As ScheduleList, ByVal IsASample As Boolean)
        '-  This Sub will change the IsASample value of all schedules list items in a ScheduleList. 

        Try

            ' An empty ItemList makes the loop run from 0 to -1, so nothing happens. A
            ' ScheduleList of Nothing throws, and the handler catches it.
            For Count As Integer = 0 To ScheduleList.ItemList.Count - 1

                ' Only the items are changed, in place. The IsASample value of the ScheduleList
                ' itself is left as it is.
                ScheduleList.ItemList(Count).IsASample = IsASample

            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Delete an Author object.
    ''' </summary>
    ''' <param name="AuthorName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteAuthorObject(ByVal AuthorName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the Author in the ListOfAuthors.
            ListIndex = ManagerGetIndexOfAuthorInAuthorList(AuthorName)


            '-  Is this object a sample object?
            If ManagerListOfAuthors(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the Author object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToAuthorFolder & AuthorName & _ManagerAuthorFileExtension) = True Then
                ' The path is built by plain concatenation with no separator added. The folder
                ' path must already end with a directory separator, for example a folder ending in
                ' "\Authors\" followed by the name and the extension.
                DeleteFile(_ManagerFolderPathToAuthorFolder & AuthorName & _ManagerAuthorFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the Author from the ListOfAuthors.
            ManagerListOfAuthors.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the Author List.
    ''' </summary>
    Public Sub ClearAuthorList()
        '-  This Sub deletes all objects in the Author list. Sample or no sample.

        Try

            '-  Delete all the authors from back to front in the list.
            '-  Calls the routine DeleteAuthorObject for deleting the objects.
            For Count = _ManagerListOfAuthors.Count - 1 To 0 Step -1
                ' The loop runs backwards because each call may RemoveAt the entry, which shifts
                ' every later entry down by one. Going from the end keeps the remaining lower
                ' indexes valid. While _ManagerSampleObjectsCannotBeDeleted is True, samples are
                ' skipped and stay in the list. False keeps the files on disk, so only the
                ' in-memory list is cleared.
                DeleteAuthorObject(_ManagerListOfAuthors(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


#End Region


#Region "Methods - DreamScript ("


    ''' <summary>
    ''' Delete a DreamScript object.
    ''' </summary>
    ''' <param name="DreamScriptName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteDreamScriptObject(ByVal DreamScriptName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        ' The sample check runs before any file work, so a protected sample keeps both its file
        ' and its list entry.
        Try

            '-  Find the index of the DreamScript in the ListOfDreamScripts.
            ListIndex = ManagerObject.ManagerGetIndexOfDreamScriptInDreamScriptList(DreamScriptName)


            '-  Is this object a sample object?
            If ManagerListOfDreamScripts(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the DreamScript object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToDreamScriptFolder & DreamScriptName & _ManagerDreamScriptFileExtension) = True Then
                ' The file is deleted before the list entry is removed. If the delete throws, the
                ' catch skips RemoveAt, and the entry stays in the list even though the file may
                ' already be gone.
                DeleteFile(_ManagerFolderPathToDreamScriptFolder & DreamScriptName & _ManagerDreamScriptFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the DreamScript from the ListOfDreamScripts.
            ManagerObject.ManagerListOfDreamScripts.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Delete a CountTechnique object.
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteCountTechniqueObject(ByVal Name As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        ' The lookup here searches the list passed in rather than a list-specific helper. The
        ' index is used without a range check, so an index outside the list throws before anything
        ' is deleted.
        Try

            '-  Find the index of the CountTechnique in the ListOfCountTechniques.
            ListIndex = ManagerObject.GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(Name, _ManagerListOfCountTechniques)


            '-  Is this object a sample object?
            If _ManagerListOfCountTechniques(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the CountTechnique object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToCountTechniqueFolder & Name & _ManagerCountTechniqueFileExtension) = True Then
                ' A missing file is not an error. The file step is skipped and the list entry is
                ' still removed.
                DeleteFile(_ManagerFolderPathToCountTechniqueFolder & Name & _ManagerCountTechniqueFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the CountTechnique from the ListOfCountTechniques.
            _ManagerListOfCountTechniques.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Delete a Schedule object.
    ''' </summary>
    ''' <param name="ScheduleName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteScheduleObject(ByVal ScheduleName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the Schedule in the ListOfSchedules.
            ListIndex = GetIndexOfScheduleObjectInScheduleObjectList(ScheduleName, _ManagerListOfSchedules)


            '-  Is this object a sample object?
            If _ManagerListOfSchedules(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the Schedule object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleFolder & ScheduleName & _ManagerScheduleFileExtension) = True Then
                ' The existence check means DeleteFile is only reached for a file that was present
                ' at the time of the check.
                DeleteFile(_ManagerFolderPathToScheduleFolder & ScheduleName & _ManagerScheduleFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the Schedule from the ListOfSchedules.
            _ManagerListOfSchedules.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Delete a ScheduleItem object.
    ''' </summary>
    ''' <param name="ScheduleItemName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteScheduleItemObject(ByVal ScheduleItemName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the ScheduleItem in the ListOfScheduleItems.
            ListIndex = GetIndexOfScheduleItemObjectInScheduleItemObjectList(ScheduleItemName, _ManagerListOfScheduleItems)


            '-  Is this object a sample object?
            If _ManagerListOfScheduleItems(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the ScheduleItem object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleItemFolder & ScheduleItemName & _ManagerScheduleItemFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToScheduleItemFolder & ScheduleItemName & _ManagerScheduleItemFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the ScheduleItem from the ListOfScheduleItems.
            _ManagerListOfScheduleItems.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the DreamScript List.
    ''' </summary>
    Public Sub ClearDreamScriptList()
        '-  This Sub deletes all objects in the DreamScript list.

        Try

            '-  Delete all the dream scripts from back to front in the list.
            '-  Calls the routine DeleteDreamScriptObject for deleting the objects.
            For Count = _ManagerListOfDreamScripts.Count - 1 To 0 Step -1
                ' Each removal happens inside DeleteDreamScriptObject, which catches its own
                ' exceptions, so one failed entry does not stop the loop from moving to the next
                ' lower index.
                DeleteDreamScriptObject(_ManagerListOfDreamScripts(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


#Region "Methods - Schedule ("

    ''' <summary>
    ''' Delete a ScheduleList object.
    ''' </summary>
    ''' <param name="ScheduleListName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteScheduleListObject(ByVal ScheduleListName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the ScheduleList in the ListOfScheduleLists.
            ListIndex = ManagerObject.ManagerGetIndexOfScheduleListInScheduleListList(ScheduleListName)


            '-  Is this object a sample object?
            If ManagerListOfScheduleLists(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the ScheduleList object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleListFolder & ScheduleListName & _ManagerScheduleListFileExtension) = True Then
                ' Only this ScheduleList's own file and list entry are removed. Its items in the
                ' ScheduleListItem list are not touched.
                DeleteFile(_ManagerFolderPathToScheduleListFolder & ScheduleListName & _ManagerScheduleListFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the ScheduleList from the ListOfScheduleLists.
            ManagerObject.ManagerListOfScheduleLists.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the ScheduleList List.
    ''' </summary>
    Public Sub ClearScheduleListList()
        '-  This Sub deletes all objects in the ScheduleList list.

        Try

            '-  Delete all the schedule lists from back to front in the list.
            '-  Calls the routine DeleteScheduleListObject for deleting the objects.
            For Count = _ManagerListOfScheduleLists.Count - 1 To 0 Step -1
                ' Clearing schedule lists does not clear the ScheduleListItem list.
                ' ClearScheduleListItemList must be called separately for that.
                DeleteScheduleListObject(_ManagerListOfScheduleLists(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the Schedule List.
    ''' </summary>
    Public Sub ClearScheduleList()
        '-  This Sub deletes all objects in the Schedule list.

        Try

            '-  Delete all the schedule from back to front in the list.
            '-  Calls the routine DeleteScheduleObject for deleting the objects.
            For Count = _ManagerListOfSchedules.Count - 1 To 0 Step -1
                ' False leaves every schedule file on disk, so an add-on-open step can load them
                ' into the list again.
                DeleteScheduleObject(_ManagerListOfSchedules(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub
    ''' <summary>
    ''' Clear the ScheduleItem List.
    ''' </summary>
    Public Sub ClearScheduleItemList()
        '-  This Sub deletes all objects in the ScheduleItem list.

        Try

            '-  Delete all the schedule items from back to front in the list.
            '-  Calls the routine DeleteScheduleItemObject for deleting the objects.
            For Count = _ManagerListOfScheduleItems.Count - 1 To 0 Step -1
                ' Protected samples remain after this loop, so the list may not be empty
                ' afterwards.
                DeleteScheduleItemObject(_ManagerListOfScheduleItems(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Delete a ScheduleListItem object.
    ''' </summary>
    ''' <param name="ScheduleListItemName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteScheduleListItemObject(ByVal ScheduleListItemName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the ScheduleListItem in the ListOfScheduleListItems.
            ListIndex = ManagerObject.ManagerGetIndexOfScheduleListItemInScheduleListItemList(ScheduleListItemName)


            '-  Is this object a sample object?
            If ManagerListOfScheduleListItems(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the ScheduleListItem object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleListItemFolder & ScheduleListItemName & _ManagerScheduleListItemFileExtension) = True Then
                ' As with the other object types, the file goes first and the list entry second,
                ' and both are skipped for a protected sample.
                DeleteFile(_ManagerFolderPathToScheduleListItemFolder & ScheduleListItemName & _ManagerScheduleListItemFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the ScheduleListItem from the ListOfScheduleListItems.
            ManagerObject.ManagerListOfScheduleListItems.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Clear the ScheduleListItem List.
    ''' </summary>
    Public Sub ClearScheduleListItemList()
        '-  This Sub deletes all objects in the ScheduleListItem list.

        Try

            '-  Delete all the schedule list items from back to front in the list.
            '-  Calls the routine DeleteScheduleListItemObject for deleting the objects.
            For Count = _ManagerListOfScheduleListItems.Count - 1 To 0 Step -1
                ' Working from the back keeps each index valid even when earlier calls removed
                ' entries after it.
                DeleteScheduleListItemObject(_ManagerListOfScheduleListItems(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

#End Region


#Region "Methods - Sound ("

    ''' <summary>
    ''' Delete a Sound object.
    ''' </summary>
    ''' <param name="SoundName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteSoundObject(ByVal SoundName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the Sound in the ListOfSounds.
            ListIndex = ManagerObject.ManagerGetIndexOfSoundInSoundList(SoundName)


            '-  Is this object a sample object?
            If ManagerListOfSounds(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the Sound object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsFolder & SoundName & _ManagerSoundFileExtension) = True Then
                ' The sounds folder path must end with a separator, because the name and extension
                ' are appended directly.
                DeleteFile(_ManagerFolderPathToSoundsFolder & SoundName & _ManagerSoundFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the Sound from the ListOfSounds.
            ManagerObject.ManagerListOfSounds.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the sound list.
    ''' </summary>
    Public Sub ClearSoundList()
        '-  This Sub deletes all objects in the Sound list. Sample or no sample.

        Try

            '-  Delete all the sounds from back to front in the list.
            '-  Calls the routine DeleteSoundObject for deleting the objects.
            For Count = _ManagerListOfSounds.Count - 1 To 0 Step -1
                ' The sound files are kept on disk because False is passed. Only the list entries
                ' are dropped, and samples remain while protection is on.
                DeleteSoundObject(_ManagerListOfSounds(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


#End Region


#Region "Methods - Wait ("


    ''' <summary>
    ''' Delete a Wait object.
    ''' </summary>
    ''' <param name="WaitName"></param>
    ''' <param name="DeleteObjectFile"></param>
    Public Sub DeleteWaitObject(ByVal WaitName As String, ByVal DeleteObjectFile As Boolean)
        Dim ListIndex As Integer

        Try

            '-  Find the index of the Wait in the ListOfWaits.
            ListIndex = ManagerObject.ManagerGetIndexOfWaitInWaitList(WaitName)


            '-  Is this object a sample object?
            If ManagerListOfWaits(ListIndex).IsASample AndAlso _ManagerSampleObjectsCannotBeDeleted Then
                '-  Can't delete sample objects.
                Exit Sub
            End If


            '-  Delete the Wait object's file.
            If DeleteObjectFile = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToWaitFolder & WaitName & _ManagerWaitFileExtension) = True Then
                ' Both the existence check and the delete use the same concatenated path, so the
                ' two always refer to the same file.
                DeleteFile(_ManagerFolderPathToWaitFolder & WaitName & _ManagerWaitFileExtension)
            End If


            '-  At this point the object can be deleted.
            '-  Remove the Wait from the ListOfWaits.
            ManagerObject.ManagerListOfWaits.RemoveAt(ListIndex)


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Clear the Wait List.
    ''' </summary>
    Public Sub ClearWaitList()
        '-  This Sub deletes all objects in the Wait list. 

        Try

            '-  Delete all the Waits from back to front in the list.
            '-  Calls the routine DeleteWaitObject for deleting the objects.
            For Count = _ManagerListOfWaits.Count - 1 To 0 Step -1
                ' Each call looks the Wait up by name again rather than using Count as the index.
                DeleteWaitObject(_ManagerListOfWaits(Count).Name, False)
            Next


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


#End Region


#End Region


    ''' <summary>
    ''' Load my settings.
    ''' </summary>
    Public Sub LoadMySettings()

        Try

            ' Or evaluates every condition, so IsVoiceValid is always called, even when Volume or
            ' Speed is already out of range. The limits are inclusive: Volume 0 to 100 and Speed
            ' -10 to 10, the same ranges as the Volume and Rate of the System.Speech
            ' SpeechSynthesizer. So Volume 100 and Speed -10 pass, while Volume 101 or Speed 11
            ' fails.
            If ModuleManager.IsVoiceValid(My.Settings.Voice) = False Or _
                    My.Settings.Volume < 0 Or My.Settings.Volume > 100 Or _
                    My.Settings.Speed < -10 Or My.Settings.Speed > 10 Then

                ' The stored settings are left as they are. Only the flag records that at least
                ' one of them is unusable.
                _ManagerSettingsAreSet = False

            Else
                _ManagerSettingsAreSet = True
            End If


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Setup the settings we need to save for this application.
    ''' </summary>
    Public Sub SetupSettings()

        Try

            ' A new Settings object replaces any existing ApplicationSettingsObject, so earlier
            ' values on it are lost.
            ModuleManager.ApplicationSettingsObject = New Settings()

            '-  The name of Settings class used for serializing and de-serializing.
            ModuleManager.ApplicationSettingsObject.Name = "CanLucidDreamSettings"

            ' ReturnListViewColumnHeaders returns Nothing after handling an exception, so
            ' ListViewColumnHeaders can be Nothing here.
            ModuleManager.ApplicationSettingsObject.ListViewColumnHeaders = ReturnListViewColumnHeaders()


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Build and return a collection of column headers for the Listview.
    ''' </summary>
    ''' <returns></returns>
    Public Function ReturnListViewColumnHeaders() As List(Of System.Windows.Forms.ColumnHeader)
        '-  Build and return a collection of column headers for the Listview.
        '-  This collection gets saved in the settings class so I need to build my own because it does not save listview columns headers
        '-   in their proper order but rather in alphabetical order. This way I can control the order.

        Try

            ' The order of the Add calls is the column order that gets saved in the settings.
            Dim ColumnHeaders As New List(Of System.Windows.Forms.ColumnHeader)
            Dim ColumnHeader As New System.Windows.Forms.ColumnHeader()

            '-  Create the column headers.

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ' Name is the column key and Text is the caption shown to the user. The two can
            ' differ, as they do for AuthorName and "Author".
            ColumnHeader.Name = "Name"
            ColumnHeader.Text = "Name"
            ColumnHeader.Width = 180
            ColumnHeaders.Add(ColumnHeader)

            ' Each column needs a fresh instance because Add stores the reference. Reusing one
            ' object would make every entry show the last values set.
            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "AuthorName"
            ColumnHeader.Text = "Author"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Version"
            ColumnHeader.Text = "Version"
            ColumnHeader.Width = 80
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Email"
            ColumnHeader.Text = "Email"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "WebAddress"
            ColumnHeader.Text = "Web Address"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Sample"
            ColumnHeader.Text = "Sample"
            ColumnHeader.Width = 60
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "DateCreated"
            ColumnHeader.Text = "Date Created"
            ColumnHeader.Width = 160
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Comments"
            ColumnHeader.Text = "Comments"
            ColumnHeader.Width = 180
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Category"
            ColumnHeader.Text = "Category"
            ColumnHeader.Width = 120
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Type"
            ColumnHeader.Text = "Type"
            ColumnHeader.Width = 120
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "ItemName"
            ColumnHeader.Text = "Item Name"
            ColumnHeader.Width = 180
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "StartDateTime"
            ColumnHeader.Text = "Start Date/Time"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "EndDateTime"
            ColumnHeader.Text = "End Date/Time"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)


            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "ItemCount"
            ColumnHeader.Text = "Item Count"
            ColumnHeader.Width = 100
            ColumnHeaders.Add(ColumnHeader)


            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ' This column and ResourceSoundFileName share the caption "FileName". Their distinct
            ' Name values are what keep them apart, so Name must stay unique.
            ColumnHeader.Name = "SoundFileName"
            ColumnHeader.Text = "FileName"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "SoundVolume"
            ColumnHeader.Text = "Volume"
            ColumnHeader.Width = 60
            ColumnHeaders.Add(ColumnHeader)


            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "WaitSecondsValue"
            ColumnHeader.Text = "Seconds Value"
            ColumnHeader.Width = 100
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "Wait24HourValue"
            ColumnHeader.Text = "24 Hour Value"
            ColumnHeader.Width = 100
            ColumnHeaders.Add(ColumnHeader)


            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "ResourceSoundFileName"
            ColumnHeader.Text = "FileName"
            ColumnHeader.Width = 200
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "ResourceSoundFullName"
            ColumnHeader.Text = "FullName"
            ' This column is wider than the rest because the full name holds a whole path rather
            ' than a short name.
            ColumnHeader.Width = 550
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "ResourceSoundDuration"
            ColumnHeader.Text = "Duration"
            ColumnHeader.Width = 100
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "StartCount"
            ColumnHeader.Text = "Start count"
            ColumnHeader.Width = 80
            ColumnHeaders.Add(ColumnHeader)

            ColumnHeader = New System.Windows.Forms.ColumnHeader()
            ColumnHeader.Name = "EndCount"
            ColumnHeader.Text = "End count"
            ColumnHeader.Width = 80
            ColumnHeaders.Add(ColumnHeader)


            Return ColumnHeaders


        Catch ex As Exception

            '-  Process the exception.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)

            ' Nothing tells the caller that the headers could not be built, and callers must allow
            ' for it.
            Return Nothing

        End Try

    End Function


#Region "Properties - ("


    ''' <summary>
    ''' The DreamScript filter.
    ''' </summary>
    Public Property ManagerDreamScriptFilter() As String
        Get
            Return _ManagerDreamScriptFilter
        End Get
        Set(ByVal value As String)
            _ManagerDreamScriptFilter = value
        End Set
    End Property


    ''' <summary>
    ''' Whether sample objects cannot be deleted.
    ''' </summary>
    Public Property ManagerSampleObjectsCannotBeDeleted() As Boolean
        Get
            Return _ManagerSampleObjectsCannotBeDeleted
        End Get
        Set(ByVal value As Boolean)
            ' Setting this to False lets the Delete and Clear methods remove sample objects and
            ' their files as well.
            _ManagerSampleObjectsCannotBeDeleted = value
        End Set
    End Property


    ''' <summary>
    ''' The folder path to the DreamScript folder.
    ''' </summary>
    Public Property ManagerFolderPathToDreamScriptFolder() As String
        Get
            Return _ManagerFolderPathToDreamScriptFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToDreamScriptFolder = value
        End Set
    End Property


    ''' <summary>
    ''' The folder path to the Author folder.
    ''' </summary>
    Public Property ManagerFolderPathToAuthorFolder() As String
        Get
            Return _ManagerFolderPathToAuthorFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToAuthorFolder = value
        End Set
    End Property


    ''' <summary>
    ''' The list filter.
    ''' </summary>
    Public Property ManagerListFilter() As String
        Get
            Return _ManagerListFilter
        End Get
        Set(ByVal value As String)
            _ManagerListFilter = value
        End Set
    End Property


#End Region


End Class
