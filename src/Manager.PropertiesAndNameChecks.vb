' Keeps the Manager's settings and its in-memory lists of authors, dream scripts, sounds, waits,
' schedule lists and schedule list items, and checks that names are unique within them. The
' IsNameUnique functions tell whether a name may be used. The SaveEdited subs find the old entry
' by its pre-edit name through the matching GetIndexOf function, put the edited object at that
' index, and write files. Lookups return the first match by name, so a name identifies one entry
' only when it is unique. Each method below the properties catches its own exceptions and passes
' them to CommonActionsObject.ExceptionHandler, and each function then returns False or -1 instead
' of throwing.
Imports CanLucidDream.Common
Imports System.Windows.Forms

Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' SaveEditedSound joins this path directly to a sound's old name and the sound file extension,
    ''' so the path must end with a separator for the existence check and the delete to reach a file
    ''' inside the folder.
    ''' </summary>
    Public Property ManagerFolderPathToSoundsFolder() As String
        Get
            Return _ManagerFolderPathToSoundsFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToSoundsFolder = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the list object itself, so a caller that changes it changes the list that
    ''' PopulateListOfCategories clears and refills. Setting a new list makes later calls work on
    ''' that one.
    ''' </summary>
    Public Property ManagerListOfCategories() As List(Of String)
        Get
            Return _ManagerListOfCategories
        End Get
        Set(ByVal value As List(Of String))
            _ManagerListOfCategories = value
        End Set
    End Property

    Public Property ManagerAuthorFilter() As String
        Get
            Return _ManagerAuthorFilter
        End Get
        Set(ByVal value As String)
            _ManagerAuthorFilter = value
        End Set
    End Property

    ''' <summary>
    ''' PopulateListOfCategories scans this dream script list and
    ''' ManagerGetIndexOfDreamScriptInDreamScriptList searches it, so replacing it through the
    ''' setter changes what both methods see.
    ''' </summary>
    Public Property ManagerListOfDreamScripts() As List(Of DreamScript)
        Get
            Return _ManagerListOfDreamScripts
        End Get
        Set(ByVal value As List(Of DreamScript))
            _ManagerListOfDreamScripts = value
        End Set
    End Property

    Public Property ManagerListOfSounds() As List(Of Sound)
        Get
            Return _ManagerListOfSounds
        End Get
        Set(ByVal value As List(Of Sound))
            _ManagerListOfSounds = value
        End Set
    End Property

    Public Property ManagerPackageFileExtension() As String
        Get
            Return _ManagerPackageFileExtension
        End Get
        Set(ByVal value As String)
            _ManagerPackageFileExtension = value
        End Set
    End Property

    Public Property ManagerPackageFilter() As String
        Get
            Return _ManagerPackageFilter
        End Get
        Set(ByVal value As String)
            _ManagerPackageFilter = value
        End Set
    End Property

    Public Property ManagerListOfScheduleLists() As List(Of ScheduleList)
        Get
            Return _ManagerListOfScheduleLists
        End Get
        Set(ByVal value As List(Of ScheduleList))
            _ManagerListOfScheduleLists = value
        End Set
    End Property

    ''' <summary>
    ''' This list is used by the three-parameter uniqueness check and the one-argument index lookup
    ''' for schedule list items. The overloads that take a list argument do not read it.
    ''' </summary>
    Public Property ManagerListOfScheduleListItems() As List(Of ScheduleListItem)
        Get
            Return _ManagerListOfScheduleListItems
        End Get
        Set(ByVal value As List(Of ScheduleListItem))
            _ManagerListOfScheduleListItems = value
        End Set
    End Property

    Public Property ManagerListOfWaits() As List(Of Wait)
        Get
            Return _ManagerListOfWaits
        End Get
        Set(ByVal value As List(Of Wait))
            _ManagerListOfWaits = value
        End Set
    End Property

    ''' <summary>
    ''' SaveEditedAuthor replaces entries in this list by index. ManagerIsAuthorNameUnique checks
    ''' whatever list it is given, which need not be this one.
    ''' </summary>
    Public Property ManagerListOfAuthors() As List(Of Author)
        Get
            Return _ManagerListOfAuthors
        End Get
        Set(ByVal value As List(Of Author))
            _ManagerListOfAuthors = value
        End Set
    End Property
    ''' <summary>
    ''' This flag and the Boolean flags after it are only stored and returned here. No method in
    ''' this file reads them.
    ''' </summary>
    Public Property ManagerSaveDreamScriptObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveDreamScriptObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveDreamScriptObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerAddDreamScriptObjectsToDreamScriptListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddDreamScriptObjectsToDreamScriptListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddDreamScriptObjectsToDreamScriptListOnApplicationOpen = value
        End Set
    End Property

    Public Property ManagerSaveAuthorObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveAuthorObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveAuthorObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerAddAuthorObjectsToAuthorListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddAuthorObjectsToAuthorListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddAuthorObjectsToAuthorListOnApplicationOpen = value
        End Set
    End Property

    Public Property ManagerSaveSoundObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveSoundObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveSoundObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerLockedObjectsCannotBeOpened() As Boolean
        Get
            Return _ManagerLockedObjectsCannotBeOpened
        End Get
        Set(ByVal value As Boolean)
            _ManagerLockedObjectsCannotBeOpened = value
        End Set
    End Property

    Public Property ManagerSaveWaitObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveWaitObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveWaitObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerSaveScheduleListItemObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveScheduleListItemObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveScheduleListItemObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerAddScheduleListItemObjectsToScheduleListListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddScheduleListItemObjectsToScheduleListListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddScheduleListItemObjectsToScheduleListListOnApplicationOpen = value
        End Set
    End Property

    Public Property ManagerSaveScheduleListObjectsToFileOnApplicationClose() As Boolean
        Get
            Return _ManagerSaveScheduleListObjectsToFileOnApplicationClose
        End Get
        Set(ByVal value As Boolean)
            _ManagerSaveScheduleListObjectsToFileOnApplicationClose = value
        End Set
    End Property

    Public Property ManagerAddSoundObjectsToSoundListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddSoundObjectsToSoundListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddSoundObjectsToSoundListOnApplicationOpen = value
        End Set
    End Property

    Public Property ManagerAddWaitObjectsToWaitListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddWaitObjectsToWaitListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddWaitObjectsToWaitListOnApplicationOpen = value
        End Set
    End Property

    Public Property ManagerAddScheduleListObjectsToScheduleListListOnApplicationOpen() As Boolean
        Get
            Return _ManagerAddScheduleListObjectsToScheduleListListOnApplicationOpen
        End Get
        Set(ByVal value As Boolean)
            _ManagerAddScheduleListObjectsToScheduleListListOnApplicationOpen = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other filter strings in this file, this value is only stored here, and none of the
    ''' methods below uses it.
    ''' </summary>
    Public Property ManagerSoundFilter() As String
        Get
            Return _ManagerSoundFilter
        End Get
        Set(ByVal value As String)
            _ManagerSoundFilter = value
        End Set
    End Property

    Public Property ManagerWBTBMethodFilter() As String
        Get
            Return _ManagerWBTBMethodFilter
        End Get
        Set(ByVal value As String)
            _ManagerWBTBMethodFilter = value
        End Set
    End Property

    Public Property ManagerFolderPathToSoundsResourceFolder() As String
        Get
            Return _ManagerFolderPathToSoundsResourceFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToSoundsResourceFolder = value
        End Set
    End Property

    ''' <summary>
    ''' SaveEditedScheduleList joins this path directly to the old name and the schedule list
    ''' extension, so the path needs a trailing separator for the existence check and the delete to
    ''' point inside the folder.
    ''' </summary>
    Public Property ManagerFolderPathToScheduleListFolder() As String
        Get
            Return _ManagerFolderPathToScheduleListFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToScheduleListFolder = value
        End Set
    End Property

    ''' <summary>
    ''' SaveEditedWait builds the old wait file path from this folder in the same way, by plain
    ''' concatenation.
    ''' </summary>
    Public Property ManagerFolderPathToWaitFolder() As String
        Get
            Return _ManagerFolderPathToWaitFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToWaitFolder = value
        End Set
    End Property

    Public Property ManagerScheduleListFilter() As String
        Get
            Return _ManagerScheduleListFilter
        End Get
        Set(ByVal value As String)
            _ManagerScheduleListFilter = value
        End Set
    End Property

    Public Property ManagerScheduleListItemFilter() As String
        Get
            Return _ManagerScheduleListItemFilter
        End Get
        Set(ByVal value As String)
            _ManagerScheduleListItemFilter = value
        End Set
    End Property

    Public Property ManagerWaitFilter() As String
        Get
            Return _ManagerWaitFilter
        End Get
        Set(ByVal value As String)
            _ManagerWaitFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the category list from scratch. The five built-in categories come first in a fixed
    ''' order, followed by each dream script category not yet present, in the order the scripts
    ''' appear. For example, scripts with the categories Action, Horror and Horror give General,
    ''' Action, Journey, Romance, Miscellaneous, Horror.
    ''' </summary>
    Public Sub PopulateListOfCategories()
        Try
            ' Clearing first stops repeated calls from piling up copies. If either list is
            ' Nothing, the exception goes to the handler, and the category list may be left
            ' cleared or only partly filled.
            _ManagerListOfCategories.Clear()

            ' The same five-entry array literal serves as the loop bound and as the source of each
            ' item, so the built-in names always come before any category taken from a script.
            For i As Integer = 0 To {"General", "Action", "Journey", "Romance", "Miscellaneous"}.Count - 1
                _ManagerListOfCategories.Add({"General", "Action", "Journey", "Romance", "Miscellaneous"}(i))
            Next

            For i As Integer = 0 To _ManagerListOfDreamScripts.Count - 1
                ' Contains uses the list's default string equality, which is case-sensitive, so a
                ' category that differs from an existing one only in case is added as a separate
                ' entry.
                If Not _ManagerListOfCategories.Contains(_ManagerListOfDreamScripts(i).Category) Then
                    _ManagerListOfCategories.Add(_ManagerListOfDreamScripts(i).Category)
                End If
            Next

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try
    End Sub

    ''' <summary>
    ''' A name clashes when an author in the given list already has it. When an author is being
    ''' edited, a match is ignored while the new name equals the pre-edit name. Example: editing A
    ''' and keeping the name A returns True even though A is in the list; renaming A to B while B
    ''' exists returns False; renaming A to C when no C exists returns True.
    ''' </summary>
    Public Function ManagerIsAuthorNameUnique(ByVal stringAuthorName As String, ByVal IsAuthorBeingEdited As Boolean, ByVal stringAuthorNameBeforeEdit As String, ByVal ListOfAuthors As List(Of Author)) As Boolean
        Try
            For i As Integer = 0 To ListOfAuthors.Count - 1
                If ListOfAuthors(i).Name = stringAuthorName Then
                    If IsAuthorBeingEdited = True Then
                        ' The new name is compared with the pre-edit name, not with the matched
                        ' entry, so every match is allowed while the name stays unchanged.
                        If stringAuthorName <> stringAuthorNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            ' A failure counts as not unique, so an exception, such as one from a Nothing list,
            ' makes the name look taken.
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Applies the same edit rule as the author check, but always searches the Manager's own
    ''' schedule list item list instead of a list passed in.
    ''' </summary>
    Public Function ManagerIsScheduleListItemNameUnique(ByVal stringScheduleListItemName As String, ByVal IsScheduleListItemBeingEdited As Boolean, ByVal stringScheduleListItemNameBeforeEdit As String) As Boolean
        Try
            For i As Integer = 0 To _ManagerListOfScheduleListItems.Count - 1
                ' An empty list skips the loop and returns True.
                If _ManagerListOfScheduleListItems(i).Name = stringScheduleListItemName Then
                    If IsScheduleListItemBeingEdited = True Then
                        If stringScheduleListItemName <> stringScheduleListItemNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            Return False

        End Try
    End Function

    ''' <summary>
    ''' The result is the first index whose Name matches, or -1 if none does. An exception also gives
    ''' -1, so it is never mistaken for the first item.
    ''' </summary>
    Public Function ManagerGetIndexOfScheduleListItemInScheduleListItemList(ByVal StringScheduleListItemName As String, ByVal ScheduleListItemList As List(Of ScheduleListItem)) As Integer
        Try
            Return ScheduleListItemList.FindIndex(Function(ScheduleListItem As ScheduleListItem) ScheduleListItem.Name = StringScheduleListItemName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' This overload takes an exempt name in place of an edit flag, and a match counts only when
    ''' the matched name differs from StringScheduleListNameException. A match already equals
    ''' StringScheduleListItemName, so passing the same value for both names always gives True. With
    ''' a different exempt name, the result is False whenever the name is present in
    ''' ScheduleListItemList.
    ''' </summary>
    Public Function ManagerIsScheduleListItemNameUnique(ByVal StringScheduleListItemName As String, ByVal StringScheduleListNameException As String, ByVal ScheduleListItemList As List(Of ScheduleListItem)) As Boolean
        Try
            For i As Integer = 0 To ScheduleListItemList.Count - 1
                If ScheduleListItemList(i).Name = StringScheduleListItemName AndAlso ScheduleListItemList(i).Name <> StringScheduleListNameException Then
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks the Manager's wait list with the same edit rule as the other uniqueness checks.
    ''' </summary>
    Public Function ManagerIsWaitNameUnique(ByVal stringWaitName As String, ByVal IsWaitBeingEdited As Boolean, ByVal stringWaitNameBeforeEdit As String) As Boolean
        Try
            For i As Integer = 0 To _ManagerListOfWaits.Count - 1
                If _ManagerListOfWaits(i).Name = stringWaitName Then
                    If IsWaitBeingEdited = True Then
                        If stringWaitName <> stringWaitNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Checks the Manager's schedule list list with the same edit rule. A match is allowed only
    ''' when editing and the name is unchanged.
    ''' </summary>
    Public Function ManagerIsScheduleListNameUnique(ByVal stringScheduleListName As String, ByVal IsScheduleListBeingEdited As Boolean, ByVal stringScheduleListNameBeforeEdit As String) As Boolean
        Try
            For i As Integer = 0 To _ManagerListOfScheduleLists.Count - 1
                If _ManagerListOfScheduleLists(i).Name = stringScheduleListName Then
                    If IsScheduleListBeingEdited = True Then
                        If stringScheduleListName <> stringScheduleListNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next


            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Like the author check, this searches the list passed in, so it can test a name against any
    ''' dream script list, not only the Manager's own.
    ''' </summary>
    Public Function ManagerIsDreamScriptNameUnique(ByVal stringDreamScriptName As String, ByVal IsDreamScriptBeingEdited As Boolean, ByVal stringDreamScriptNameBeforeEdit As String, ByVal ListOfDreamScripts As List(Of DreamScript)) As Boolean
        Try
            For i As Integer = 0 To ListOfDreamScripts.Count - 1
                If ListOfDreamScripts(i).Name = stringDreamScriptName Then
                    If IsDreamScriptBeingEdited = True Then
                        If stringDreamScriptName <> stringDreamScriptNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Checks the Manager's sound list with the same edit rule. An exception returns False, so the
    ''' name looks taken.
    ''' </summary>
    Public Function ManagerIsSoundNameUnique(ByVal stringSoundName As String, ByVal IsSoundBeingEdited As Boolean, ByVal stringSoundNameBeforeEdit As String) As Boolean
        Try
            For i As Integer = 0 To _ManagerListOfSounds.Count - 1
                If _ManagerListOfSounds(i).Name = stringSoundName Then
                    If IsSoundBeingEdited = True Then
                        If stringSoundName <> stringSoundNameBeforeEdit Then Return False
                    Else
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Only the first dream script with the name is found, because name uniqueness is kept by the
    ''' checks above. The result is -1 when none matches or after an exception.
    ''' </summary>
    Public Function ManagerGetIndexOfDreamScriptInDreamScriptList(ByVal stringDreamScriptName As String) As Integer
        Try
            Return _ManagerListOfDreamScripts.FindIndex(Function(DreamScript As DreamScript) DreamScript.Name = stringDreamScriptName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The result is -1 when no schedule list matches or after an exception.
    ''' </summary>
    Public Function ManagerGetIndexOfScheduleListInScheduleListList(ByVal stringScheduleListName As String) As Integer
        Try
            Return _ManagerListOfScheduleLists.FindIndex(Function(ScheduleList As ScheduleList) ScheduleList.Name = stringScheduleListName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' This overload searches the Manager's own schedule list item list. The one above takes the
    ''' list to search as an argument.
    ''' </summary>
    Public Function ManagerGetIndexOfScheduleListItemInScheduleListItemList(ByVal stringScheduleListItemName As String) As Integer
        Try
            Return _ManagerListOfScheduleListItems.FindIndex(Function(ScheduleListItem As ScheduleListItem) ScheduleListItem.Name = stringScheduleListItemName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' This searches the ItemList of the schedule list passed in. If ScheduleListObject is Nothing,
    ''' the call throws and -1 is returned after the handler runs.
    ''' </summary>
    Public Function ManagerGetIndexOfScheduleListItemInScheduleListObjectScheduleListItemList(ByVal stringScheduleListItemName As String, ByVal ScheduleListObject As ScheduleList) As Integer
        Try
            Return ScheduleListObject.ItemList.FindIndex(Function(ScheduleListItem As ScheduleListItem) ScheduleListItem.Name = stringScheduleListItemName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The result is -1 when no wait matches or after an exception.
    ''' </summary>
    Public Function ManagerGetIndexOfWaitInWaitList(ByVal stringWaitName As String) As Integer
        Try
            Return _ManagerListOfWaits.FindIndex(Function(Wait As Wait) Wait.Name = stringWaitName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' SaveEditedAuthor depends on this returning the position of the old name. The result is -1
    ''' when no author matches or after an exception.
    ''' </summary>
    Public Function ManagerGetIndexOfAuthorInAuthorList(ByVal stringAuthorName As String) As Integer
        Try
            Return _ManagerListOfAuthors.FindIndex(Function(Author As Author) Author.Name = stringAuthorName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The result is -1 when no sound matches or after an exception.
    ''' </summary>
    Public Function ManagerGetIndexOfSoundInSoundList(ByVal stringSoundName As String) As Integer
        Try
            Return _ManagerListOfSounds.FindIndex(Function(Sound As Sound) Sound.Name = stringSoundName)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The steps run in this order: replace the entry found by the pre-edit name, write the
    ''' author's own file if asked, delete the file under the old name if asked, then write the
    ''' whole author list. If any step throws, the handler runs and the later steps are skipped. For
    ''' example, a failed file write leaves the entry replaced in memory but the list file not
    ''' rewritten.
    ''' </summary>
    Public Sub SaveEditedAuthor(ByVal Author As Author, ByVal SaveToFile As Boolean, ByVal stringAuthorNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            Dim intIndexInt As Integer = ManagerGetIndexOfAuthorInAuthorList(stringAuthorNameBeforeEdit)
            ' If the old name is not in the list, the index is -1 and this assignment throws, so
            ' nothing is saved or deleted.
            _ManagerListOfAuthors(intIndexInt) = Author
            ' Application.ProductVersion, from Windows Forms, is passed along with the author. The
            ' file name is computed from the edited author, not from the old name.
            If SaveToFile = True Then SaveAuthorToFile(ManagerCalculateAuthorFileNameFromAuthorObject(Author), Author, Application.ProductVersion)
            ' The old file path is folder, old name and extension joined by plain concatenation.
            ' AndAlso skips the existence check when DeleteFileName is False.
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToAuthorFolder & stringAuthorNameBeforeEdit & _ManagerAuthorFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToAuthorFolder & stringAuthorNameBeforeEdit & _ManagerAuthorFileExtension)
            End If
            ' The list file is written last, after the author's own file has been written and the
            ' old-name file deleted.
            SaveAuthorListToFile()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same order as SaveEditedAuthor: replace the entry in memory, write the object file,
    ''' delete the old-name file, then write the schedule list list file.
    ''' </summary>
    Public Sub SaveEditedScheduleList(ByVal ScheduleList As ScheduleList, ByVal SaveToFile As Boolean, ByVal stringScheduleListNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            Dim intIndexInt As Integer = ManagerGetIndexOfScheduleListInScheduleListList(stringScheduleListNameBeforeEdit)
            _ManagerListOfScheduleLists(intIndexInt) = ScheduleList
            If SaveToFile = True Then SaveScheduleListToFile(ManagerCalculateScheduleListFileNameFromScheduleListObject(ScheduleList), ScheduleList, Application.ProductVersion)
            ' The old path uses the schedule list folder property defined above, joined to the
            ' pre-edit name and the schedule list extension.
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleListFolder & stringScheduleListNameBeforeEdit & _ManagerScheduleListFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToScheduleListFolder & stringScheduleListNameBeforeEdit & _ManagerScheduleListFileExtension)
            End If
            SaveScheduleListListToFile()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the author, schedule list and dream script versions, this writes the list file
    ''' straight after the in-memory replacement and before the item's own file. A failure in the
    ''' item write or the delete therefore leaves the list file already updated.
    ''' </summary>
    Public Sub SaveEditedScheduleListItem(ByVal ScheduleListItem As ScheduleListItem, ByVal SaveToFile As Boolean, ByVal stringScheduleListItemNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            ' Uses the overload that searches the Manager's own item list, not the ItemList of a
            ' particular schedule list.
            Dim intIndexInt As Integer = ManagerGetIndexOfScheduleListItemInScheduleListItemList(stringScheduleListItemNameBeforeEdit)
            _ManagerListOfScheduleListItems(intIndexInt) = ScheduleListItem
            ' Writing the list at this point means it reflects the replacement even if the steps
            ' after it throw.
            SaveScheduleListItemListToFile()
            If SaveToFile = True Then SaveScheduleListItemToFile(ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(ScheduleListItem), ScheduleListItem, Application.ProductVersion)
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToScheduleListItemFolder & stringScheduleListItemNameBeforeEdit & _ManagerScheduleListItemFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToScheduleListItemFolder & stringScheduleListItemNameBeforeEdit & _ManagerScheduleListItemFileExtension)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same order as SaveEditedScheduleListItem: the wait list file is written before the
    ''' wait's own file and before the old-name file is deleted.
    ''' </summary>
    Public Sub SaveEditedWait(ByVal Wait As Wait, ByVal SaveToFile As Boolean, ByVal stringWaitNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            ' An unknown pre-edit name gives -1, so the next assignment throws and none of the
            ' file writes run.
            Dim intIndexInt As Integer = ManagerGetIndexOfWaitInWaitList(stringWaitNameBeforeEdit)
            _ManagerListOfWaits(intIndexInt) = Wait
            SaveWaitListToFile()
            If SaveToFile = True Then SaveWaitToFile(ManagerCalculateWaitFileNameFromWaitObject(Wait), Wait, Application.ProductVersion)
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToWaitFolder & stringWaitNameBeforeEdit & _ManagerWaitFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToWaitFolder & stringWaitNameBeforeEdit & _ManagerWaitFileExtension)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same order as the wait version: replace the entry, write the sound list file, then
    ''' write the sound's own file and delete the old-name file if asked.
    ''' </summary>
    Public Sub SaveEditedSound(ByVal Sound As Sound, ByVal SaveToFile As Boolean, ByVal stringSoundNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            Dim intIndexInt As Integer = ManagerGetIndexOfSoundInSoundList(stringSoundNameBeforeEdit)
            _ManagerListOfSounds(intIndexInt) = Sound
            SaveSoundListToFile()
            If SaveToFile = True Then SaveSoundToFile(ManagerCalculateSoundFileNameFromSoundObject(Sound), Sound, Application.ProductVersion)
            ' Deletes from the sounds folder, not the sounds resource folder.
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsFolder & stringSoundNameBeforeEdit & _ManagerSoundFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToSoundsFolder & stringSoundNameBeforeEdit & _ManagerSoundFileExtension)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the author order and writes the dream script list file last. It does not call
    ''' PopulateListOfCategories, so a changed category reaches the category list only on a later
    ''' call to that method.
    ''' </summary>
    Public Sub SaveEditedDreamScript(ByVal DreamScript As DreamScript, ByVal SaveToFile As Boolean, ByVal stringDreamScriptNameBeforeEdit As String, ByVal DeleteFileName As Boolean)
        Try
            Dim intIndexInt As Integer = ManagerGetIndexOfDreamScriptInDreamScriptList(stringDreamScriptNameBeforeEdit)
            ' If the pre-edit name is missing, FindIndex gives -1, this assignment throws, and the
            ' handler runs before any file is touched.
            _ManagerListOfDreamScripts(intIndexInt) = DreamScript
            If SaveToFile = True Then SaveDreamScriptToFile(ManagerCalculateDreamScriptFileNameFromDreamScriptObject(DreamScript), DreamScript, Application.ProductVersion)
            If DeleteFileName = True AndAlso CommonActionsObject.DoesFileExist(_ManagerFolderPathToDreamScriptFolder & stringDreamScriptNameBeforeEdit & _ManagerDreamScriptFileExtension) = True Then
                DeleteFile(_ManagerFolderPathToDreamScriptFolder & stringDreamScriptNameBeforeEdit & _ManagerDreamScriptFileExtension)
            End If
            SaveDreamScriptListToFile()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
