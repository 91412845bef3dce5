' Keeps the Manager's in-memory lists of dream scripts, sounds, waits, authors, schedules,
' schedule items, schedule lists and schedule list items, and handles adding, finding, checking
' and relinking their entries by name. Each add method runs the same steps in order: optionally
' clear FileNameSavedToFile, make the name unique against the matching list, append, rewrite that
' list's file, then optionally write the object's own file stamped with
' Application.ProductVersion. Lookups scan the shared _ManagerList fields by Name and return
' either the stored instance or a Clone(). Every method sends exceptions to
' CommonActionsObject.ExceptionHandler instead of throwing, and the functions return a fallback
' value (Nothing, 0, False or -1).
Imports System.IO.Compression
Imports System.Xml.Serialization
Imports SerializationClassLibrary

Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Deletes a file from disk, first copying it through CommonActionsObject.BackupFile when
    ''' _ManagerBackupFileIfExists is set; any failure, such as a missing file, is passed to the
    ''' handler rather than raised to the caller.
    ''' </summary>
    Public Sub DeleteFile(ByVal FileName As String)
        Try
            ' The backup has to come before Kill, because once the file is deleted there is
            ' nothing left to copy.
            If _ManagerBackupFileIfExists Then
                CommonActionsObject.BackupFile(FileName)
            End If

            ' Kill is the Visual Basic file delete; the path is used exactly as given.
            Kill(FileName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Adds a dream script to _ManagerListOfDreamScripts, renaming it if its name is taken, and
    ''' persists the list and, optionally, the script's own file.
    ''' </summary>
    Public Sub ManagerAddDreamScriptToDreamScriptList(ByVal DreamScriptToAdd As DreamScript, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            ' Clearing the saved file name happens before the name check and the saves, so no
            ' later step in this method sees the old value.
            If ResetFileNameSavedToFile Then
                DreamScriptToAdd.FileNameSavedToFile = ""
            End If

            ' The name is checked against the list before the object is appended, so the object
            ' can't collide with itself; on a clash CalculateAndGenerateUniqueName picks a new
            ' name from the current names.
            If ManagerIsDreamScriptNameUnique(DreamScriptToAdd.Name, False, DreamScriptToAdd.Name, _ManagerListOfDreamScripts) = False Then
                'if name already exists then generate a new unique name.
                DreamScriptToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(DreamScriptToAdd.Name, ManagerGetListOfDreamScriptNames(), False)
            End If

            _ManagerListOfDreamScripts.Add(DreamScriptToAdd)
            ' The list file is rewritten on every add, whatever SaveToFile says; only the
            ' per-object file is optional.
            SaveDreamScriptListToFile()

            If SaveToFile Then
                ' The file name is calculated after any rename, so it follows the name the object
                ' finally has.
                SaveDreamScriptToFile(ManagerCalculateDreamScriptFileNameFromDreamScriptObject(DreamScriptToAdd), DreamScriptToAdd, Application.ProductVersion)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same add sequence as for dream scripts, but the uniqueness check takes only the name, a
    ''' False flag and the name again, with no list argument.
    ''' </summary>
    Public Sub ManagerAddScheduleListItemToScheduleListItemList(ByVal ScheduleListItemToAdd As ScheduleListItem, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                ScheduleListItemToAdd.FileNameSavedToFile = ""
            End If

            If ManagerIsScheduleListItemNameUnique(ScheduleListItemToAdd.Name, False, ScheduleListItemToAdd.Name) = False Then
                'if name already exists then generate a new unique name.
                ScheduleListItemToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleListItemToAdd.Name, ManagerGetListOfScheduleListItemNames(), False)
            End If

            _ManagerListOfScheduleListItems.Add(ScheduleListItemToAdd)
            ' The schedule list item list file is written before the optional per-item file, as
            ' with every other type here.
            SaveScheduleListItemListToFile()
            If SaveToFile Then
                SaveScheduleListItemToFile(ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(ScheduleListItemToAdd), ScheduleListItemToAdd, Application.ProductVersion)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an author with the same steps: clear the saved name if asked, de-duplicate the name
    ''' against _ManagerListOfAuthors, append, save the list, then optionally save the author file.
    ''' </summary>
    Public Sub ManagerAddAuthorToAuthorList(ByVal AuthorToAdd As Author, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                AuthorToAdd.FileNameSavedToFile = ""
            End If

            ' The check receives _ManagerListOfAuthors, but the replacement name is built from
            ' ManagerGetListOfAuthorNames().
            If ManagerIsAuthorNameUnique(AuthorToAdd.Name, False, AuthorToAdd.Name, _ManagerListOfAuthors) = False Then
                'if name already exists then generate a new unique name.
                AuthorToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(AuthorToAdd.Name, ManagerGetListOfAuthorNames(), False)
            End If

            _ManagerListOfAuthors.Add(AuthorToAdd)
            SaveAuthorListToFile()

            If SaveToFile Then
                SaveAuthorToFile(ManagerCalculateAuthorFileNameFromAuthorObject(AuthorToAdd), AuthorToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a schedule; the order of steps matches the other add methods.
    ''' </summary>
    Public Sub ManagerAddScheduleToScheduleList(ByVal ScheduleToAdd As Schedule, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                ScheduleToAdd.FileNameSavedToFile = ""
            End If

            ' The uniqueness check here takes the name, the list and an empty string, a different
            ' argument order from the dream script and author checks, so care is needed when
            ' copying calls between these methods.
            If ManagerIsScheduleNameUnique(ScheduleToAdd.Name, _ManagerListOfSchedules, "") = False Then
                'if name already exists then generate a new unique name.
                ScheduleToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleToAdd.Name, ManagerGetListOfScheduleNames(), False)
            End If

            _ManagerListOfSchedules.Add(ScheduleToAdd)
            SaveScheduleListToFile()

            If SaveToFile Then
                SaveScheduleToFile(ManagerCalculateScheduleFileNameFromScheduleObject(ScheduleToAdd), ScheduleToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a schedule item using the same order of steps as the other add methods.
    ''' </summary>
    Public Sub ManagerAddScheduleItemToScheduleItemList(ByVal ScheduleItemToAdd As ScheduleItem, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                ScheduleItemToAdd.FileNameSavedToFile = ""
            End If

            ' This check takes the name, the list, False and an empty string, another argument
            ' shape unique to schedule items.
            If ManagerIsScheduleItemNameUnique(ScheduleItemToAdd.Name, _ManagerListOfScheduleItems, False, "") = False Then
                'if name already exists then generate a new unique name.
                ScheduleItemToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemToAdd.Name, ManagerGetListOfScheduleItemNames(), False)
            End If

            _ManagerListOfScheduleItems.Add(ScheduleItemToAdd)
            SaveScheduleItemListToFile()
            If SaveToFile Then
                SaveScheduleItemToFile(ManagerCalculateScheduleItemFileNameFromScheduleItemObject(ScheduleItemToAdd), ScheduleItemToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a schedule list; its uniqueness check has the same name, False, name shape as the
    ''' schedule list item and wait checks.
    ''' </summary>
    Public Sub ManagerAddScheduleListToScheduleListList(ByVal ScheduleListToAdd As ScheduleList, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                ScheduleListToAdd.FileNameSavedToFile = ""
            End If

            If ManagerIsScheduleListNameUnique(ScheduleListToAdd.Name, False, ScheduleListToAdd.Name) = False Then
                'if name already exists then generate a new unique name.
                ScheduleListToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleListToAdd.Name, ManagerGetListOfScheduleListNames(), False)
            End If

            _ManagerListOfScheduleLists.Add(ScheduleListToAdd)
            SaveScheduleListListToFile()
            If SaveToFile Then
                SaveScheduleListToFile(ManagerCalculateScheduleListFileNameFromScheduleListObject(ScheduleListToAdd), ScheduleListToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Adds a wait to _ManagerListOfWaits with rename on clash, list save and optional per-wait
    ''' save.
    ''' </summary>
    Public Sub ManagerAddWaitToWaitList(ByVal WaitToAdd As Wait, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                WaitToAdd.FileNameSavedToFile = ""
            End If

            If ManagerIsWaitNameUnique(WaitToAdd.Name, False, WaitToAdd.Name) = False Then
                'if name already exists then generate a new unique name.
                WaitToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(WaitToAdd.Name, ManagerGetListOfWaitNames(), False)
            End If

            _ManagerListOfWaits.Add(WaitToAdd)
            SaveWaitListToFile()
            If SaveToFile Then
                SaveWaitToFile(ManagerCalculateWaitFileNameFromWaitObject(WaitToAdd), WaitToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sound to _ManagerListOfSounds with the same rename, list save and optional per-object
    ''' save sequence.
    ''' </summary>
    Public Sub ManagerAddSoundToSoundList(ByVal SoundToAdd As Sound, ByVal SaveToFile As Boolean, ByVal ResetFileNameSavedToFile As Boolean)
        Try
            If ResetFileNameSavedToFile Then
                SoundToAdd.FileNameSavedToFile = ""
            End If


            If ManagerIsSoundNameUnique(SoundToAdd.Name, False, SoundToAdd.Name) = False Then
                'if name already exists then generate a new unique name.
                SoundToAdd.Name = CommonActionsObject.CalculateAndGenerateUniqueName(SoundToAdd.Name, ManagerGetListOfSoundNames(), False)
            End If

            _ManagerListOfSounds.Add(SoundToAdd)
            SaveSoundListToFile()

            If SaveToFile Then
                SaveSoundToFile(ManagerCalculateSoundFileNameFromSoundObject(SoundToAdd), SoundToAdd, Application.ProductVersion)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an integer hash by joining the name, the author's name, the text, the category and
    ''' DateCreated into one string and calling String.GetHashCode on it.
    ''' </summary>
    Public Function ManagerGetHashCodeFromDreamScriptObject(ByVal DreamScript As DreamScript, ByVal BooleanOverRideDreamScriptObjectName As Boolean, ByVal StringDreamScriptObjectName As String) As Integer
        Try
            Dim s As String

            ' When the override flag is set, the supplied name takes the place of
            ' DreamScript.Name; for example, a script named "A" hashed with override "B" gives the
            ' same value as an otherwise identical script named "B".
            If BooleanOverRideDreamScriptObjectName Then
                s = StringDreamScriptObjectName & DreamScript.Author.Name & DreamScript.Text & DreamScript.Category & DreamScript.DateCreated
            Else
                s = DreamScript.Name & DreamScript.Author.Name & DreamScript.Text & DreamScript.Category & DreamScript.DateCreated
            End If

            Return s.GetHashCode()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' A missing Author, which makes DreamScript.Author.Name throw, ends up here and yields
            ' 0.
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Finds a dream script by exact Name match in _ManagerListOfDreamScripts, returning either a
    ''' clone or the stored instance.
    ''' </summary>
    Public Function ManagerGetDreamScriptFromListOfDreamScripts(ByVal stringDreamScriptName As String, ByVal BooleanReturnANewObject As Boolean) As DreamScript
        Try
            ' Starting from a new DreamScript means that a name with no match returns a blank
            ' object, not Nothing.
            Dim DreamScriptToReturn As New DreamScript
            Dim i As Integer
            ' The loop doesn't stop at the first hit, so if two scripts share a name the last one
            ' in the list is returned.
            For i = 0 To _ManagerListOfDreamScripts.Count - 1
                If _ManagerListOfDreamScripts(i).Name = stringDreamScriptName Then
                    ' With BooleanReturnANewObject False the caller gets the list's own object,
                    ' and edits to it change the stored entry directly.
                    If BooleanReturnANewObject Then
                        DreamScriptToReturn = _ManagerListOfDreamScripts(i).Clone()
                    Else
                        DreamScriptToReturn = _ManagerListOfDreamScripts(i)
                    End If
                End If
            Next

            Return DreamScriptToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Appends to whatever list the caller passes; no name check or file save is done here, unlike
    ''' the ManagerAdd methods.
    ''' </summary>
    Public Sub AddDreamScriptObjectToDreamScriptObjectList(ByVal DreamScriptObject As DreamScript, ByVal ListOfDreamScriptObjects As List(Of DreamScript))
        Try
            ListOfDreamScriptObjects.Add(DreamScriptObject)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Removes the first entry whose Name matches, using the index from
    ''' GetIndexOfDreamScriptObjectInDreamScriptObjectList.
    ''' </summary>
    Public Sub RemoveDreamScriptObjectFromDreamScriptObjectListViaName(ByVal DreamScriptObjectName As String, ByVal ListOfDreamScriptObjects As List(Of DreamScript))
        Try
            Dim intIndex As Integer = GetIndexOfDreamScriptObjectInDreamScriptObjectList(DreamScriptObjectName, ListOfDreamScriptObjects)
            ListOfDreamScriptObjects.RemoveAt(intIndex)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Removes by position in the given list; an index outside 0 to Count - 1 makes RemoveAt throw,
    ''' which the handler takes.
    ''' </summary>
    Public Sub RemoveDreamScriptObjectFromDreamScriptObjectListViaIndex(ByVal DreamScriptObjectIndex As Integer, ByVal ListOfDreamScriptObjects As List(Of DreamScript))
        Try
            ListOfDreamScriptObjects.RemoveAt(DreamScriptObjectIndex)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored instance, not a clone, of the first entry with the given name in the
    ''' passed list.
    ''' </summary>
    Public Function GetDreamScriptObjectFromDreamScriptObjectListViaName(ByVal DreamScriptObjectName As String, ByVal ListOfDreamScriptObjects As List(Of DreamScript)) As DreamScript
        Try
            Dim intIndex As Integer = GetIndexOfDreamScriptObjectInDreamScriptObjectList(DreamScriptObjectName, ListOfDreamScriptObjects)
            Return ListOfDreamScriptObjects(intIndex)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' FindIndex yields the first matching position, or -1 when no name matches; note that the
    ''' ManagerGet lookups above return the last match instead.
    ''' </summary>
    Public Function GetIndexOfDreamScriptObjectInDreamScriptObjectList(ByVal DreamScriptObjectName As String, ByVal ListOfDreamScriptObjects As List(Of DreamScript)) As Integer
        Try
            Return ListOfDreamScriptObjects.FindIndex(Function(c) c.Name = DreamScriptObjectName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' As for a miss, -1 is returned, so an exception is not taken for the first position.
            Return -1
        End Try
    End Function


    'if they change the name of a dream script, any objects pointing to the old dream script need to be refreshed so they point to the new name
    Public Sub RefreshAllObjects()
        ' Each schedule list item is relinked to a fresh clone of the object it refers to, looked
        ' up by the name it currently holds.
        Try


            Dim i As Integer
            For i = 0 To _ManagerListOfScheduleListItems.Count - 1
                ' Only the Type strings "DreamScript", "Sound" and "Wait" are handled; items of
                ' any other type are left as they are.
                Select Case _ManagerListOfScheduleListItems(i).Type
                    Case "DreamScript"
                        ' The lookups go through ManagerObject and ask for a clone, so each item
                        ' keeps its own copy; if the name is no longer in the list, the item gets
                        ' a blank new object.
                        _ManagerListOfScheduleListItems(i).DreamScript = ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(_ManagerListOfScheduleListItems(i).DreamScript.Name, True)
                    Case "Sound"
                        _ManagerListOfScheduleListItems(i).Sound = ManagerObject.ManagerGetSoundFromListOfSounds(_ManagerListOfScheduleListItems(i).Sound.Name, True)
                    Case "Wait"
                        _ManagerListOfScheduleListItems(i).Wait = ManagerObject.ManagerGetWaitFromListOfWaits(_ManagerListOfScheduleListItems(i).Wait.Name, True)
                End Select
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Finds an author by exact name; with no match it returns a new Author, and with duplicates it
    ''' returns the last match.
    ''' </summary>
    Public Function ManagerGetAuthorFromListOfAuthors(ByVal stringAuthorName As String, ByVal BooleanReturnANewObject As Boolean) As Author
        Try
            Dim AuthorToReturn As New Author

            Dim i As Integer
            For i = 0 To _ManagerListOfAuthors.Count - 1
                If _ManagerListOfAuthors(i).Name = stringAuthorName Then
                    ' Cloning lets the caller edit the result without touching the stored author.
                    If BooleanReturnANewObject Then
                        AuthorToReturn = _ManagerListOfAuthors(i).Clone()
                    Else
                        AuthorToReturn = _ManagerListOfAuthors(i)
                    End If
                End If
            Next

            Return AuthorToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same lookup pattern for _ManagerListOfScheduleLists: a blank ScheduleList on a miss, the
    ''' last match on duplicates, and a clone or the stored instance depending on the flag.
    ''' </summary>
    Public Function ManagerGetScheduleListFromListOfScheduleLists(ByVal stringScheduleListName As String, ByVal BooleanReturnANewObject As Boolean) As ScheduleList
        Try
            Dim ScheduleListToReturn As New ScheduleList
            Dim i As Integer
            For i = 0 To _ManagerListOfScheduleLists.Count - 1
                If _ManagerListOfScheduleLists(i).Name = stringScheduleListName Then
                    If BooleanReturnANewObject Then
                        ScheduleListToReturn = _ManagerListOfScheduleLists(i).Clone()
                    Else
                        ScheduleListToReturn = _ManagerListOfScheduleLists(i)
                    End If
                End If
            Next

            Return ScheduleListToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this one searches the list passed in, so it works on any list of
    ''' schedule list items and not just the Manager's own.
    ''' </summary>
    Public Function ManagerGetScheduleListItemFromListOfScheduleListItems(ByVal stringScheduleListItemName As String, ByVal ListOfScheduleListItem As List(Of ScheduleListItem), ByVal BooleanReturnANewObject As Boolean) As ScheduleListItem
        Try
            Dim ScheduleListItemToReturn As New ScheduleListItem
            Dim i As Integer
            For i = 0 To ListOfScheduleListItem.Count - 1
                If ListOfScheduleListItem(i).Name = stringScheduleListItemName Then
                    If BooleanReturnANewObject Then
                        ScheduleListItemToReturn = ListOfScheduleListItem(i).Clone()
                    Else
                        ScheduleListItemToReturn = ListOfScheduleListItem(i)
                    End If
                End If
            Next

            Return ScheduleListItemToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear scan that returns True at the first author whose Name matches exactly; an empty list
    ''' gives False.
    ''' </summary>
    Public Function DoesAuthorExist(ByVal AuthorName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfAuthors.Count - 1
                If _ManagerListOfAuthors(i).Name = AuthorName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as a dream script with the given name is found, and False for an empty
    ''' list or no match.
    ''' </summary>
    Public Function DoesDreamScriptExist(ByVal DreamScriptName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfDreamScripts.Count - 1
                If _ManagerListOfDreamScripts(i).Name = DreamScriptName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existence check for sounds, by exact name, stopping at the first match.
    ''' </summary>
    Public Function DoesSoundExist(ByVal SoundName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfSounds.Count - 1
                If _ManagerListOfSounds(i).Name = SoundName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existence check over _ManagerListOfScheduleListItems; an exception is reported and counted
    ''' as not found.
    ''' </summary>
    Public Function DoesScheduleListItemExist(ByVal ScheduleListItemName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfScheduleListItems.Count - 1
                If _ManagerListOfScheduleListItems(i).Name = ScheduleListItemName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existence check for waits by exact name.
    ''' </summary>
    Public Function DoesWaitExist(ByVal WaitName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfWaits.Count - 1
                If _ManagerListOfWaits(i).Name = WaitName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existence check for schedule lists by exact name.
    ''' </summary>
    Public Function DoesScheduleListExist(ByVal ScheduleListName As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To _ManagerListOfScheduleLists.Count - 1
                If _ManagerListOfScheduleLists(i).Name = ScheduleListName Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Wait lookup used by RefreshAllObjects; a miss gives a new Wait and a duplicate name gives
    ''' the last match.
    ''' </summary>
    Public Function ManagerGetWaitFromListOfWaits(ByVal stringWaitName As String, ByVal BooleanReturnANewObject As Boolean) As Wait
        Try
            Dim WaitToReturn As New Wait

            Dim i As Integer
            For i = 0 To _ManagerListOfWaits.Count - 1
                If _ManagerListOfWaits(i).Name = stringWaitName Then
                    If BooleanReturnANewObject Then
                        WaitToReturn = _ManagerListOfWaits(i).Clone()
                    Else
                        WaitToReturn = _ManagerListOfWaits(i)
                    End If
                End If
            Next

            Return WaitToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sound lookup used by RefreshAllObjects; a miss gives a new Sound and a duplicate name gives
    ''' the last match.
    ''' </summary>
    Public Function ManagerGetSoundFromListOfSounds(ByVal stringSoundName As String, ByVal BooleanReturnANewObject As Boolean) As Sound
        Try
            Dim SoundToReturn As New Sound

            Dim i As Integer
            For i = 0 To _ManagerListOfSounds.Count - 1
                If _ManagerListOfSounds(i).Name = stringSoundName Then
                    If BooleanReturnANewObject Then
                        SoundToReturn = _ManagerListOfSounds(i).Clone()
                    Else
                        SoundToReturn = _ManagerListOfSounds(i)
                    End If
                End If
            Next

            Return SoundToReturn
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Refills a combo box with a "Create..." entry followed by every author name, reading the list
    ''' through ManagerObject.ManagerListOfAuthors, not the private field.
    ''' </summary>
    Public Sub ManagerLoadAuthorsToComboBox(ByVal ComboBox As ComboBox, ByVal StringDisplayText As String)
        Try
            ComboBox.Items.Clear()

            ' "Create..." always sits at index 0, so the author at list position i appears at
            ' combo index i + 1; for example, the third author (i = 2) is at index 3.
            ComboBox.Items.Add("Create...")

            Dim i As Integer
            For i = 0 To ManagerObject.ManagerListOfAuthors.Count - 1
                ComboBox.Items.Add(ManagerObject.ManagerListOfAuthors(i).Name)
            Next

            ' An empty StringDisplayText leaves the text as it is after Items.Clear; a non-empty
            ' one is set even if it isn't among the items.
            If StringDisplayText <> "" Then
                ComboBox.Text = StringDisplayText
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
