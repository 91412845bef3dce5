' Holds the Manager's settings for folder paths, file filters, file extensions and the two master
' lists, plus helpers that count, rename, find, edit and remove entries in lists of
' ScheduleListItem, ScheduleItem, Schedule and ResourceSound. Lookups by name go through
' List.FindIndex with String.Equals, and the get, edit and remove helpers reuse that index without
' checking it. Edits replace the entry in place and then write the list to file, but removals and
' clears do not save. Every method wraps its body in Try/Catch, hands any exception to
' ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True), and then returns a fallback
' value.
Imports System.Speech.Synthesis
Imports System.Management
Imports WMPLib
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection.BindingFlags
Imports System.Reflection.MethodInfo

Partial Public Class Manager
    Inherits Common
#Region "Class Specific Declarations"
    'PUBLIC VARIABLES
#Region "Folder Path Strings"
    ''' <summary>
    ''' Plain wrapper over _ManagerFolderPathToScheduleFolder. The setter stores the value as given,
    ''' with no check that the path exists and no normalisation.
    ''' </summary>
    Property ManagerFolderPathToScheduleFolder() As String
        Get
            Return _ManagerFolderPathToScheduleFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToScheduleFolder = value
        End Set
    End Property
    ''' <summary>
    ''' Same pass-through pattern as the schedule folder path, backed by
    ''' _ManagerFolderPathToScheduleItemFolder.
    ''' </summary>
    Property ManagerFolderPathToScheduleItemFolder() As String
        Get
            Return _ManagerFolderPathToScheduleItemFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToScheduleItemFolder = value
        End Set
    End Property
    ''' <summary>
    ''' Pass-through for the XML folder path. No validation is done on set.
    ''' </summary>
    Property ManagerFolderPathToXMLFolder() As String
        Get
            Return _ManagerFolderPathToXMLFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToXMLFolder = value
        End Set
    End Property
#End Region
#Region "List ("
    ''' <summary>
    ''' The getter hands out the list reference itself, so callers that add to or remove from the
    ''' returned list change the Manager's own list directly.
    ''' </summary>
    Property ManagerListOfScheduleItems() As List(Of ScheduleItem)
        Get
            Return _ManagerListOfScheduleItems
        End Get
        Set(ByVal value As List(Of ScheduleItem))
            _ManagerListOfScheduleItems = value
        End Set
    End Property
    ''' <summary>
    ''' Like ManagerListOfScheduleItems, this exposes the stored List(Of Schedule) by reference
    ''' rather than a copy made here.
    ''' </summary>
    Property ManagerListOfSchedules() As List(Of Schedule)
        Get
            Return _ManagerListOfSchedules
        End Get
        Set(ByVal value As List(Of Schedule))
            _ManagerListOfSchedules = value
        End Set
    End Property
#End Region
#Region "File Name Filter Strings"
    ''' <summary>
    ''' Filter text is stored unchanged; its format is up to whichever caller uses it.
    ''' </summary>
    Property ManagerScheduleFilter() As String
        Get
            Return _ManagerScheduleFilter
        End Get
        Set(ByVal value As String)
            _ManagerScheduleFilter = value
        End Set
    End Property
    Property ManagerScheduleItemFilter() As String
        Get
            Return _ManagerScheduleItemFilter
        End Get
        Set(ByVal value As String)
            _ManagerScheduleItemFilter = value
        End Set
    End Property
#End Region
#Region "File Extension Strings"
    ''' <summary>
    ''' Extension strings are stored as given, so whether they include a leading dot depends on how
    ''' they were set.
    ''' </summary>
    Property ManagerScheduleFileExtension() As String
        Get
            Return _ManagerScheduleFileExtension
        End Get
        Set(ByVal value As String)
            _ManagerScheduleFileExtension = value
        End Set
    End Property
    Property ManagerScheduleItemFileExtension() As String
        Get
            Return _ManagerScheduleItemFileExtension
        End Get
        Set(ByVal value As String)
            _ManagerScheduleItemFileExtension = value
        End Set
    End Property
#End Region
#End Region



#Region "UPDATING THINGS"

    ''' <summary>
    ''' Renames stop references in place: every item whose StopScheduleListItemName equals the old
    ''' name gets the new name. Unlike the counting and removal helpers below, it does not check
    ''' Type, and it leaves LoopScheduleListItemName untouched. Example: with stop names "A", "B",
    ''' "A" and a rename from A to C, two items are updated.
    ''' </summary>
    Public Sub ManagerUpdateAllStopScheduleListScheduleListItemReferences(ScheduleListItemOldName As String, ScheduleListItemNewName As String, ScheduleListItemList As List(Of ScheduleListItem))
        Try
            For i = 0 To ScheduleListItemList.Count - 1
                If ScheduleListItemList(i).StopScheduleListItemName = ScheduleListItemOldName Then
                    ScheduleListItemList(i).StopScheduleListItemName = ScheduleListItemNewName
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 if no references
    ''' </summary>
    ''' <param name="ScheduleListItemName"></param>
    ''' <param name="ListOfScheduleListItems"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ManagerIsScheduleListItemReferencedAsALoopScheduleListItem(ScheduleListItemName As String, ListOfScheduleListItems As List(Of ScheduleListItem)) As Integer
        Try
            ' The count is the number of referencing items, not a yes/no flag. So 2 means two loop
            ' items point at the name.
            Dim Counter As Integer = 0
            For i = 0 To ListOfScheduleListItems.Count - 1
                ' Both conditions must hold. Type must equal the literal "Loop" exactly, so an
                ' item of another type that happens to carry a matching LoopScheduleListItemName
                ' is not counted.
                If ListOfScheduleListItems(i).Type = "Loop" _
                AndAlso ListOfScheduleListItems(i).LoopScheduleListItemName = ScheduleListItemName Then
                    Counter += 1
                End If
            Next
            Return Counter
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Nothing converted to Integer is 0, so after an exception the caller sees the same
            ' result as "no references".
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counts the ScheduleListItems that reference the given ScheduleListItemName as a stop ScheduleList Item. Returns 0 if no references
    ''' </summary>
    ''' <param name="ScheduleListItemName"></param>
    ''' <param name="ListOfScheduleListItems"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ManagerIsScheduleListItemReferencedAsAStopScheduleListItem(ScheduleListItemName As String, ListOfScheduleListItems As List(Of ScheduleListItem)) As Integer
        Try
            Dim Counter As Integer = 0
            For i = 0 To ListOfScheduleListItems.Count - 1
                ' The Type text "Stop ScheduleList Item" must match exactly, including spaces and
                ' case, or the item is skipped.
                If ListOfScheduleListItems(i).Type = "Stop ScheduleList Item" _
                AndAlso ListOfScheduleListItems(i).StopScheduleListItemName = ScheduleListItemName Then
                    Counter += 1
                End If
            Next
            Return Counter
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' As in the loop counter, Nothing becomes 0 for an Integer return.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes any ScheduleListItems that reference the given ScheduleListItemName as a stop ScheduleList Item
    ''' </summary>
    ''' <param name="ScheduleListItemNameBeingReferenced"></param>
    ''' <param name="ListOfScheduleListItems"></param>
    ''' <remarks></remarks>
    Public Sub ManagerRemoveStopScheduleListItemsReferencingAScheduleListItem(ScheduleListItemNameBeingReferenced As String, ListOfScheduleListItems As List(Of ScheduleListItem))
        Try
            ' Walks the list from the end so that RemoveAt only shifts items that were already
            ' visited. Going forward over [X, S, S], removing index 1 would move the second S into
            ' index 1, and the loop would then step past it.
            For i = ListOfScheduleListItems.Count - 1 To 0 Step -1
                If ListOfScheduleListItems(i).Type = "Stop ScheduleList Item" _
                AndAlso ListOfScheduleListItems(i).StopScheduleListItemName = ScheduleListItemNameBeingReferenced Then
                    ListOfScheduleListItems.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub ManagerRemoveLoopScheduleListItemsReferencingAScheduleListItem(ScheduleListItemNameBeingReferenced As String, ListOfScheduleListItems As List(Of ScheduleListItem))
        Try
            ' Iterates backwards for the same reason as the stop-item removal. It matches only
            ' items whose Type is "Loop".
            For i = ListOfScheduleListItems.Count - 1 To 0 Step -1
                If ListOfScheduleListItems(i).Type = "Loop" _
                AndAlso ListOfScheduleListItems(i).LoopScheduleListItemName = ScheduleListItemNameBeingReferenced Then
                    ListOfScheduleListItems.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes any ScheduleListItems from a ScheduleListItemList that have the given ScheduleListItemName.
    ''' </summary>
    ''' <param name="ScheduleListItemName"></param>
    ''' <param name="ListOfScheduleListItems"></param>
    ''' <remarks></remarks>
    Public Sub ManagerRemoveScheduleListItemsInScheduleListItemList(ScheduleListItemName As String, ListOfScheduleListItems As List(Of ScheduleListItem))
        Try
            For i = ListOfScheduleListItems.Count - 1 To 0 Step -1
                ' Matches on Name alone, so every duplicate with that name is removed, whatever
                ' its Type.
                If ListOfScheduleListItems(i).Name = ScheduleListItemName Then
                    ListOfScheduleListItems.RemoveAt(i)
                End If
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region





#Region "ParalysisVB_ScheduleItem_Objects_And_Lists"

    ''' <summary>
    ''' Gets the index of a SheduleItemObject via a name given. Returns Index of ScheduleItemObject if found, or -1 if not found.
    ''' </summary>
    ''' <param name="ScheduleItemObjectName"></param>
    ''' <param name="ListOfScheduleItemObjects"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Public Function GetIndexOfScheduleItemObjectInScheduleItemObjectList(ScheduleItemObjectName As String, ListOfScheduleItemObjects As List(Of ScheduleItem)) As Integer

        Try

            ' FindIndex returns the index of the first match, or -1 when nothing matches. If an
            ' item's Name is Nothing, calling Equals on it throws, and the Catch then returns -1.
            Return ListOfScheduleItemObjects.FindIndex(Function(ScheduleItemObject) ScheduleItemObject.Name.Equals(ScheduleItemObjectName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    Public Function GetScheduleItemObjectFromScheduleItemObjectListViaName(ScheduleItemObjectName As String, ListOfScheduleItemObjects As List(Of ScheduleItem), CloneObject As Boolean) As ScheduleItem

        Try
            ' A missing name gives -1, and the list indexer then throws
            ' ArgumentOutOfRangeException. The Catch reports it and the method returns Nothing.
            Dim objectIndex = GetIndexOfScheduleItemObjectInScheduleItemObjectList(ScheduleItemObjectName, ListOfScheduleItemObjects)
            ' CloneObject chooses between the item's Clone result and the stored reference. With
            ' False, any change the caller makes acts on the list's own entry.
            If CloneObject Then
                Return ListOfScheduleItemObjects(objectIndex).Clone
            Else
                Return ListOfScheduleItemObjects(objectIndex)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' An index outside 0 to Count - 1 makes the indexer throw, so the result is Nothing after the
    ''' exception handler runs.
    ''' </summary>
    Public Function GetScheduleItemObjectFromScheduleItemObjectListViaIndex(ScheduleItemObjectIndex As Integer, ListOfScheduleItemObjects As List(Of ScheduleItem), CloneObject As Boolean) As ScheduleItem
        Try

            If CloneObject Then
                Return ListOfScheduleItemObjects(ScheduleItemObjectIndex).Clone
            Else
                Return ListOfScheduleItemObjects(ScheduleItemObjectIndex)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Sub EditScheduleItemObjectInScheduleItemObjectList(ScheduleItemObjectNameBeforeEdit As String, ScheduleItemObject As ScheduleItem, ListOfScheduleItemObjects As List(Of ScheduleItem))
        Try
            ' The lookup uses the name from before the edit, because the edited object may already
            ' carry a new name that is not yet in the list.
            Dim objectIndex = GetIndexOfScheduleItemObjectInScheduleItemObjectList(ScheduleItemObjectNameBeforeEdit, ListOfScheduleItemObjects)

            ' Replacing at the same index keeps list order. If the old name was not found, the -1
            ' index throws here and the save below does not run.
            ListOfScheduleItemObjects(objectIndex) = ScheduleItemObject
            ' The save call takes no arguments, so what gets written is decided by
            ' SaveScheduleItemListToFile, not by the list passed in.
            SaveScheduleItemListToFile()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removal is not followed by a save, so the change stays in memory until some other call
    ''' writes the list.
    ''' </summary>
    Public Sub RemoveScheduleItemObjectFromScheduleItemObjectListViaName(ScheduleItemObjectName As String, ListOfScheduleItemObjects As List(Of ScheduleItem))

        Try
            Dim objectIndex = GetIndexOfScheduleItemObjectInScheduleItemObjectList(ScheduleItemObjectName, ListOfScheduleItemObjects)

            ListOfScheduleItemObjects.RemoveAt(objectIndex)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveScheduleItemObjectFromScheduleItemObjectListViaIndex(ScheduleItemObjectIndex As Integer, ListOfScheduleItemObjects As List(Of ScheduleItem))

        Try
            ListOfScheduleItemObjects.RemoveAt(ScheduleItemObjectIndex)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks whether a name is free. While editing, a match equal to Exception (the item's
    ''' original name) is allowed. Example: editing "Alarm" and keeping that name with Exception
    ''' "Alarm" returns True, but renaming it to an existing "Bell" returns False. When not editing,
    ''' Exception is ignored.
    ''' </summary>
    Public Function ManagerIsScheduleItemNameUnique(ScheduleItemObjectName As String, ListOfScheduleItemObjects As List(Of ScheduleItem), ItemIsBeingEdited As Boolean, Exception As String) As Boolean
        Try
            For i = 0 To ListOfScheduleItemObjects.Count - 1
                If ListOfScheduleItemObjects(i).Name = ScheduleItemObjectName Then
                    If ItemIsBeingEdited Then
                        ' At this point the matched Name equals ScheduleItemObjectName, so this
                        ' test is the same as comparing the matched name with Exception.
                        If ScheduleItemObjectName <> Exception Then
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' A failure returns False, so callers treat the name as already taken.
            Return False
        End Try
    End Function

    Public Sub ClearScheduleItemObjectList(ListOfScheduleItemObjects As List(Of ScheduleItem))

        Try
            ' Clears the passed list in place, so every holder of that reference sees it empty.
            ListOfScheduleItemObjects.Clear()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region


#Region "ParalysisVB_Schedule_Objects_And_Lists"


    Public Function GetIndexOfScheduleObjectInScheduleObjectList(ScheduleObjectName As String, ListOfScheduleObjects As List(Of Schedule)) As Integer
        Try
            ' Same lookup rule as the ScheduleItem version: first exact match wins, and -1 means
            ' not found.
            Return ListOfScheduleObjects.FindIndex(Function(ScheduleObject) ScheduleObject.Name.Equals(ScheduleObjectName))
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    Public Function GetScheduleObjectFromScheduleObjectListViaName(ScheduleObjectName As String, ListOfScheduleObjects As List(Of Schedule), CloneObject As Boolean) As Schedule

        Try
            ' An unknown name leads to indexing with -1, and the Catch then returns Nothing.
            Dim objectIndex = GetIndexOfScheduleObjectInScheduleObjectList(ScheduleObjectName, ListOfScheduleObjects)
            If CloneObject Then
                Return ListOfScheduleObjects(objectIndex).Clone
            Else
                Return ListOfScheduleObjects(objectIndex)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Index-based fetch. With CloneObject False, the caller gets the stored Schedule itself.
    ''' </summary>
    Public Function GetScheduleObjectFromScheduleObjectListViaIndex(ScheduleObjectIndex As Integer, ListOfScheduleObjects As List(Of Schedule), CloneObject As Boolean) As Schedule
        Try

            If CloneObject Then
                Return ListOfScheduleObjects(ScheduleObjectIndex).Clone
            Else
                Return ListOfScheduleObjects(ScheduleObjectIndex)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the slot by the pre-edit name, replaces it, then persists through
    ''' SaveScheduleListToFile. A lookup failure throws before the save, so nothing is written.
    ''' </summary>
    Public Sub EditScheduleObjectInScheduleObjectList(ScheduleObjectNameBeforeEdit As String, ScheduleObject As Schedule, ListOfScheduleObjects As List(Of Schedule))
        Try
            Dim objectIndex = GetIndexOfScheduleObjectInScheduleObjectList(ScheduleObjectNameBeforeEdit, ListOfScheduleObjects)
            ListOfScheduleObjects(objectIndex) = ScheduleObject
            SaveScheduleListToFile()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' As with schedule items, removing by name does not save to file afterwards.
    ''' </summary>
    Public Sub RemoveScheduleObjectFromScheduleObjectListViaName(ScheduleObjectName As String, ListOfScheduleObjects As List(Of Schedule))
        Try
            Dim objectIndex = GetIndexOfScheduleObjectInScheduleObjectList(ScheduleObjectName, ListOfScheduleObjects)

            ListOfScheduleObjects.RemoveAt(objectIndex)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveScheduleObjectFromScheduleObjectListViaIndex(ScheduleObjectIndex As Integer, ListOfScheduleObjects As List(Of Schedule))
        Try

            ListOfScheduleObjects.RemoveAt(ScheduleObjectIndex)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the ScheduleItem check there is no editing flag, so Exception is always honoured. If
    ''' Exception equals the name being tested, a duplicate with that name passes as unique.
    ''' </summary>
    Public Function ManagerIsScheduleNameUnique(ScheduleObjectName As String, ListOfScheduleObjects As List(Of Schedule), Exception As String) As Boolean
        Try
            For i = 0 To ListOfScheduleObjects.Count - 1
                If ListOfScheduleObjects(i).Name = ScheduleObjectName Then
                    If Not ListOfScheduleObjects(i).Name = Exception Then
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Exceptions yield False, the same as a clash.
            Return False
        End Try
    End Function

    Public Sub ClearScheduleObjectList(ListOfScheduleObjects As List(Of Schedule))

        Try
            ' Empties the list object that was passed in; the Manager's list is affected only if
            ' that same reference was passed.
            ListOfScheduleObjects.Clear()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

    Public Function GetResourceSoundFromResourceSoundList(Name As String, ListOfResourceSounds As List(Of ResourceSound)) As ResourceSound
        Try
            ' A missing name gives -1, which makes the indexer on the next line throw. The method
            ' then returns Nothing after the handler runs.
            Dim i As Integer = ListOfResourceSounds.FindIndex(Function(ResourceSoundObject) ResourceSoundObject.Name.Equals(Name))
            Return ListOfResourceSounds(i)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True at the first item whose StartTime is at or before the local Now. Example: with
    ''' items at 09:00 and 11:00 and the time 10:00, the first item ends the loop with True. An
    ''' empty ScheduleItemList returns False.
    ''' </summary>
    Public Function AreAnyScheduleItemStartDatesPastCurrentTime(ByVal Schedule As Schedule) As Boolean
        Try
            For i = 0 To Schedule.ScheduleItemList.Count - 1
                If Schedule.ScheduleItemList(i).StartTime <= Now Then
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' A failure, such as a Schedule of Nothing, is reported and then treated as "no start
            ' time has passed".
            Return False
        End Try
    End Function


End Class
