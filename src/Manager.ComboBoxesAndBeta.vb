Imports System.IO

Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Returns False at once when LockedObjectsCannotBeOpened is False, so locks only matter when
    ''' that flag is set. Otherwise it dispatches on the runtime type's simple name and reads that
    ''' object's IsLocked. For Schedule and ScheduleList it can also scan the child items. Any type
    ''' whose name is not in the list falls through to False. An exception is passed to the shared
    ''' handler and also yields False.
    ''' </summary>
    Public Function IsObjectLocked(ByVal ObjectToCheck As Object, ByVal CheckListItems As Boolean, ByVal LockedObjectsCannotBeOpened As Boolean) As Boolean
        Try

            ' This is checked before the type switch, so with the flag off even a locked object,
            ' or one of an unlisted type, reports as not locked.
            If LockedObjectsCannotBeOpened = False Then
                Return False
            End If

            ' Matching uses GetType.Name, the bare class name without namespace. An object of a
            ' derived class with a different name matches no Case and is treated as unlocked.
            Select Case ObjectToCheck.GetType.Name
                Case "Author"
                    Dim author As Author = CType(ObjectToCheck, Global.CanLucidDream.Author)
                    If author.IsLocked Then
                        Return True
                    End If
                Case "CountTechnique"
                    Dim countTechnique As CountTechnique = DirectCast(ObjectToCheck, CountTechnique)
                    If countTechnique.IsLocked Then
                        Return True
                    End If
                Case "DreamScript"
                    Dim dreamScript As DreamScript = CType(ObjectToCheck, Global.CanLucidDream.DreamScript)
                    If dreamScript.IsLocked Then
                        Return True
                    End If
                Case "Schedule"
                    Dim schedule As Schedule = CType(ObjectToCheck, Global.CanLucidDream.Schedule)
                    If schedule.IsLocked Then
                        Return True
                    Else
                        ' Children are scanned only when the schedule itself is unlocked and
                        ' CheckListItems is True, and one locked item is enough. Example: an
                        ' unlocked schedule with items [unlocked, locked] returns True when
                        ' CheckListItems is True and False when it is False.
                        If CheckListItems Then
                            For Each ScheduleItem As ScheduleItem In schedule.ScheduleItemList
                                If ScheduleItem.IsLocked Then
                                    Return True
                                End If
                            Next
                        End If
                    End If
                Case "ScheduleItem"
                    Dim ScheduleItem As ScheduleItem = CType(ObjectToCheck, Global.CanLucidDream.ScheduleItem)
                    If ScheduleItem.IsLocked Then
                        Return True
                    End If
                Case "ScheduleList"
                    Dim ScheduleList As ScheduleList = DirectCast(ObjectToCheck, Global.CanLucidDream.ScheduleList)
                    If ScheduleList.IsLocked Then
                        Return True
                    Else
                        ' Same rule as for Schedule. A locked parent returns True without looking
                        ' at ItemList; an unlocked parent is locked only if some ScheduleListItem
                        ' in ItemList is.
                        If CheckListItems Then
                            For Each ListItem As ScheduleListItem In ScheduleList.ItemList
                                If ListItem.IsLocked Then
                                    Return True
                                End If
                            Next
                        End If
                    End If
                Case "ScheduleListItem"
                    Dim ScheduleListItem As ScheduleListItem = CType(ObjectToCheck, Global.CanLucidDream.ScheduleListItem)
                    If ScheduleListItem.IsLocked Then
                        Return True
                    End If
                Case "Sound"
                    Dim Sound As Sound = DirectCast(ObjectToCheck, Sound)
                    If Sound.IsLocked Then
                        Return True
                    End If
                Case "Wait"
                    Dim Wait As Wait = DirectCast(ObjectToCheck, Wait)
                    If Wait.IsLocked Then
                        Return True
                    End If
            End Select

            ' Reached when no case returned True, including unrecognised types and parents whose
            ' items were not checked or were all unlocked.
            Return False
        Catch ex As Exception
            ' Reporting goes through the shared handler. The caller still gets False, the same
            ' answer as for an unlocked object.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds the combo box from scratch. The optional AdditionalItem becomes entry 0 and the
    ''' dream script names follow in list order. Text is assigned last so it can match one of the
    ''' entries just loaded.
    ''' </summary>
    Public Sub ManagerAddAllDreamScriptsFromListToComboBox(ByVal ComboBox As ComboBox, ByVal AdditionalItem As String, ByVal AddAdditionalItem As Boolean, ByVal ComboBoxText As String)
        Try
            ComboBox.Items.Clear()
            If AddAdditionalItem = True Then
                ComboBox.Items.Add(AdditionalItem)
            End If
            For i = 0 To _ManagerListOfDreamScripts.Count - 1
                ComboBox.Items.Add(_ManagerListOfDreamScripts(i).Name)
            Next
            ' An empty ComboBoxText leaves the Text property as it stands after the items were
            ' cleared and refilled.
            If ComboBoxText <> "" Then
                ComboBox.Text = ComboBoxText
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same clear, optional first entry, names, then Text sequence as the dream script version,
    ''' filled from the sound list.
    ''' </summary>
    Public Sub ManagerAddAllSoundsFromListToComboBox(ByVal ComboBox As ComboBox, ByVal AdditionalItem As String, ByVal AddAdditionalItem As Boolean, ByVal ComboBoxText As String)
        Try
            ComboBox.Items.Clear()
            If AddAdditionalItem = True Then
                ComboBox.Items.Add(AdditionalItem)
            End If
            For i = 0 To _ManagerListOfSounds.Count - 1
                ComboBox.Items.Add(_ManagerListOfSounds(i).Name)
            Next
            If ComboBoxText <> "" Then
                ComboBox.Text = ComboBoxText
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the other combo fillers, filled from the wait list names.
    ''' </summary>
    Public Sub ManagerAddAllWaitsFromListToComboBox(ByVal ComboBox As ComboBox, ByVal AdditionalItem As String, ByVal AddAdditionalItem As Boolean, ByVal ComboBoxText As String)
        Try
            ComboBox.Items.Clear()
            If AddAdditionalItem = True Then
                ComboBox.Items.Add(AdditionalItem)
            End If
            For i = 0 To _ManagerListOfWaits.Count - 1
                ComboBox.Items.Add(_ManagerListOfWaits(i).Name)
            Next
            If ComboBoxText <> "" Then
                ComboBox.Text = ComboBoxText
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence again, filled from the schedule list names. AdditionalItem, when added, always
    ''' sits before the first schedule list.
    ''' </summary>
    Public Sub ManagerAddAllScheduleListsFromListToComboBox(ByVal ComboBox As ComboBox, ByVal AdditionalItem As String, ByVal AddAdditionalItem As Boolean, ByVal ComboBoxText As String)
        Try
            ComboBox.Items.Clear()
            If AddAdditionalItem = True Then
                ComboBox.Items.Add(AdditionalItem)
            End If
            For i = 0 To _ManagerListOfScheduleLists.Count - 1
                ComboBox.Items.Add(_ManagerListOfScheduleLists(i).Name)
            Next
            If ComboBoxText <> "" Then
                ComboBox.Text = ComboBoxText
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Only media files whose full path passes the audio check are shown, and they are shown by
    ''' Name rather than FullName. Every entry creates a new media player object for its check, so
    ''' the cost grows with the number of files.
    ''' </summary>
    Public Sub ManagerAddAllSoundFileNamesToComboBox(ByVal ComboBox As ComboBox)
        Try
            ComboBox.Items.Clear()
            For i = 0 To _ManagerListOfMediaFileInfoObjects.Count - 1
                If ManagerCheckIfFileIsAValidAudioFile(_ManagerListOfMediaFileInfoObjects(i).FullName) Then
                    ComboBox.Items.Add(_ManagerListOfMediaFileInfoObjects(i).Name)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Public Sub ManagerAddAllScheduleListItemTypesToComboBox(ByVal ComboBox As ComboBox, ByVal ExceptionItems() As String)
        Try
            ComboBox.Items.Clear()
            For i = 0 To _ManagerListOfScheduleListItemTypes.Count - 1
                ' Contains on the string array compares with ordinary string equality, so
                ' exclusions must match the type text exactly, including case. A Nothing
                ' ExceptionItems throws and ends in the exception handler, leaving the box partly
                ' filled or empty.
                If ExceptionItems.Contains(_ManagerListOfScheduleListItemTypes(i)) = False Then
                    ComboBox.Items.Add(_ManagerListOfScheduleListItemTypes(i))
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the Windows Media Player COM library to open the file as media and asks for its
    ''' AudioFormat attribute. A non-empty value counts as audio. The argument is typed Object and
    ''' is cast to String. Any failure, such as an unreadable path or missing player component, is
    ''' reported and returns False.
    ''' </summary>
    Public Function ManagerCheckIfFileIsAValidAudioFile(ByVal stringFilename As Object) As Boolean
        Try
            Dim wmp As New WMPLib.WindowsMediaPlayer
            Dim media As WMPLib.IWMPMedia = wmp.newMedia(CType(stringFilename, String))
            ' An empty AudioFormat value, as returned for media with no audio stream, makes the
            ' file count as invalid.
            If media.getItemInfo("AudioFormat") <> "" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sets BetaVersionIsOver on every non-sample object across the eight manager lists and saves
    ''' each one at once. Samples are neither changed nor saved. Each file name is computed from its
    ''' object and stamped with the running product version. An exception stops the walk, and
    ''' objects already saved stay saved while later lists are left untouched.
    ''' </summary>
    Public Sub WriteBetaIsOverAttributeToAllObjects(ByVal BetaVersionIsOver As Boolean)
        Try
            ' The lists are processed in a fixed order: authors, dream scripts, schedule lists,
            ' schedule list items, sounds, waits, schedules, schedule items. A failure therefore
            ' affects only the lists after the failing point.
            For i = 0 To _ManagerListOfAuthors.Count - 1
                If Not _ManagerListOfAuthors(i).IsASample Then
                    _ManagerListOfAuthors(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveAuthorToFile(ManagerCalculateAuthorFileNameFromAuthorObject(_ManagerListOfAuthors(i)), _ManagerListOfAuthors(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfDreamScripts.Count - 1
                If Not _ManagerListOfDreamScripts(i).IsASample Then
                    _ManagerListOfDreamScripts(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveDreamScriptToFile(ManagerCalculateDreamScriptFileNameFromDreamScriptObject(_ManagerListOfDreamScripts(i)), _ManagerListOfDreamScripts(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfScheduleLists.Count - 1
                If Not _ManagerListOfScheduleLists(i).IsASample Then
                    _ManagerListOfScheduleLists(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveScheduleListToFile(ManagerCalculateScheduleListFileNameFromScheduleListObject(_ManagerListOfScheduleLists(i)), _ManagerListOfScheduleLists(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfScheduleListItems.Count - 1
                If Not _ManagerListOfScheduleListItems(i).IsASample Then
                    _ManagerListOfScheduleListItems(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveScheduleListItemToFile(ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(_ManagerListOfScheduleListItems(i)), _ManagerListOfScheduleListItems(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfSounds.Count - 1
                If Not _ManagerListOfSounds(i).IsASample Then
                    _ManagerListOfSounds(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveSoundToFile(ManagerCalculateSoundFileNameFromSoundObject(_ManagerListOfSounds(i)), _ManagerListOfSounds(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfWaits.Count - 1
                If Not _ManagerListOfWaits(i).IsASample Then
                    _ManagerListOfWaits(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveWaitToFile(ManagerCalculateWaitFileNameFromWaitObject(_ManagerListOfWaits(i)), _ManagerListOfWaits(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfSchedules.Count - 1
                If Not _ManagerListOfSchedules(i).IsASample Then
                    _ManagerListOfSchedules(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveScheduleToFile(ManagerCalculateScheduleFileNameFromScheduleObject(_ManagerListOfSchedules(i)), _ManagerListOfSchedules(i), Application.ProductVersion)
                End If
            Next
            For i = 0 To _ManagerListOfScheduleItems.Count - 1
                If Not _ManagerListOfScheduleItems(i).IsASample Then
                    _ManagerListOfScheduleItems(i).BetaVersionIsOver = BetaVersionIsOver
                    SaveScheduleItemToFile(ManagerCalculateScheduleItemFileNameFromScheduleItemObject(_ManagerListOfScheduleItems(i)), _ManagerListOfScheduleItems(i), Application.ProductVersion)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes from memory each non-sample object flagged BetaVersionIsOver, across the same eight
    ''' lists. No files are touched. Each loop runs backwards so RemoveAt never shifts an index
    ''' still to be visited.
    ''' </summary>
    Public Sub RemoveAllObjectsFromListsWithBetaIsOverAttribute()
        Try
            ' Example of why the loop runs backwards: list [A flagged, B flagged]. Walking
            ' forward, index 0 removes A, B moves to index 0, and the loop moves on to index 1, so
            ' B is skipped. Walking backward removes B first and then A.
            For i = _ManagerListOfAuthors.Count - 1 To 0 Step -1
                If Not _ManagerListOfAuthors(i).IsASample AndAlso _ManagerListOfAuthors(i).BetaVersionIsOver Then
                    _ManagerListOfAuthors.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfDreamScripts.Count - 1 To 0 Step -1
                If Not _ManagerListOfDreamScripts(i).IsASample AndAlso _ManagerListOfDreamScripts(i).BetaVersionIsOver Then
                    _ManagerListOfDreamScripts.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleLists.Count - 1 To 0 Step -1
                If Not _ManagerListOfScheduleLists(i).IsASample AndAlso _ManagerListOfScheduleLists(i).BetaVersionIsOver Then
                    _ManagerListOfScheduleLists.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleListItems.Count - 1 To 0 Step -1
                If Not _ManagerListOfScheduleListItems(i).IsASample AndAlso _ManagerListOfScheduleListItems(i).BetaVersionIsOver Then
                    _ManagerListOfScheduleListItems.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfSounds.Count - 1 To 0 Step -1
                If Not _ManagerListOfSounds(i).IsASample AndAlso _ManagerListOfSounds(i).BetaVersionIsOver Then
                    _ManagerListOfSounds.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfWaits.Count - 1 To 0 Step -1
                If Not _ManagerListOfWaits(i).IsASample AndAlso _ManagerListOfWaits(i).BetaVersionIsOver Then
                    _ManagerListOfWaits.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfSchedules.Count - 1 To 0 Step -1
                If Not _ManagerListOfSchedules(i).IsASample AndAlso _ManagerListOfSchedules(i).BetaVersionIsOver Then
                    _ManagerListOfSchedules.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleItems.Count - 1 To 0 Step -1
                If Not _ManagerListOfScheduleItems(i).IsASample AndAlso _ManagerListOfScheduleItems(i).BetaVersionIsOver Then
                    _ManagerListOfScheduleItems.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike RemoveAllObjectsFromListsWithBetaIsOverAttribute, this ignores IsASample, so flagged
    ''' samples are removed too. It also removes nothing at all unless _ManagerIsBetaVersion is
    ''' True. It walks each list backwards for the same index-shifting reason.
    ''' </summary>
    Public Sub RemoveBetaIsOverObjectsFromList()
        Try
            For i = _ManagerListOfAuthors.Count - 1 To 0 Step -1
                ' The _ManagerIsBetaVersion test is evaluated per item. With it False, every list
                ' is still walked but no entry is removed.
                If _ManagerListOfAuthors(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfAuthors.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfDreamScripts.Count - 1 To 0 Step -1
                If _ManagerListOfDreamScripts(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfDreamScripts.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleLists.Count - 1 To 0 Step -1
                If _ManagerListOfScheduleLists(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfScheduleLists.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleListItems.Count - 1 To 0 Step -1
                If _ManagerListOfScheduleListItems(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfScheduleListItems.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfSounds.Count - 1 To 0 Step -1
                If _ManagerListOfSounds(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfSounds.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfWaits.Count - 1 To 0 Step -1
                If _ManagerListOfWaits(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfWaits.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfSchedules.Count - 1 To 0 Step -1
                If _ManagerListOfSchedules(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfSchedules.RemoveAt(i)
                End If
            Next
            For i = _ManagerListOfScheduleItems.Count - 1 To 0 Step -1
                If _ManagerListOfScheduleItems(i).BetaVersionIsOver = True AndAlso _ManagerIsBetaVersion = True Then
                    _ManagerListOfScheduleItems.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads sound objects from a folder. It lists the files, optionally empties the sound list,
    ''' and deserializes each file. Only results whose type name is Sound are kept; each gets its
    ''' source file name recorded before being passed to ManagerAddSoundToSoundList.
    ''' </summary>
    Public Sub ManagerAddAllSoundsToSoundList(ByVal StringPathToFolder As String, ByVal BooleanClearList As Boolean)
        Try
            Dim ListOfFiles As List(Of String) = New List(Of String)
            ListOfFiles = ManagerGetListOfFilesInFolder(StringPathToFolder)

            ' Clearing happens only after the file listing succeeded, so an exception while
            ' listing leaves the existing sound list intact.
            If BooleanClearList = True Then
                _ManagerListOfSounds.Clear()
            End If

            Dim Obj As Object

            For i = 0 To ListOfFiles.Count - 1

                ' The path is built by plain concatenation, so StringPathToFolder must end with a
                ' separator. For example, "Sounds\" & "rain.dat" gives "Sounds\rain.dat", while
                ' "Sounds" & "rain.dat" gives "Soundsrain.dat".
                Obj = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(StringPathToFolder & ListOfFiles(i))
                ' Files that deserialize to Nothing, or to any type other than Sound, are skipped
                ' without a report. One bad file does not stop the rest.
                If Not Obj Is Nothing Then
                    If Obj.GetType.Name = "Sound" Then
                        Dim Sound As Sound = CType(Obj, Global.CanLucidDream.Sound)
                        ' FileNameSavedToFile holds the name the object was read from, minus its
                        ' extension. For example, "rain.dat" becomes "rain".
                        Sound.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ListOfFiles(i))
                        ManagerAddSoundToSoundList(Sound, False, False)
                    End If
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
