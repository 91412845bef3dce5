' Keeps three parallel sets of list helpers on Manager, for CountTechnique, DreamScenarioItem and
' DreamScenario objects: add, find by name or index, replace, remove, clear and check that a name
' is unique. Nearly all of them work on the list passed in rather than on Manager's own state, so
' the same code serves any list the caller holds. The name-based getters, edits and removals all
' go through the matching GetIndexOf method, which turns a name into the first matching position.
' Every method catches its own exceptions, passes them to CommonActionsObject.ExceptionHandler and
' returns a fallback of -1, Nothing or False instead of rethrowing, so callers learn of a failure
' only through that return value. The CountTechnique section also holds the list, folder path and
' extension properties used to build a technique's file name.
Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Appends without checking for a duplicate name or a Nothing object, so uniqueness must be
    ''' checked beforehand if the name-based lookups are to reach this object. When names are
    ''' duplicated, those lookups stop at the earliest one.
    ''' </summary>
    Public Sub AddCountTechniqueObjectToCountTechniqueObjectList(ByVal CountTechniqueObject As CountTechnique, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique))

        Try

            ListOfCountTechniqueObjects.Add(CountTechniqueObject)

        Catch ex As Exception
            ' A Nothing list throws on Add and ends here, with nothing added.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the position of the first object whose Name equals the given name, or -1 from
    ''' FindIndex when none does. A Nothing entry makes the lambda throw when it is reached, and the
    ''' catch also turns that into -1.
    ''' </summary>
    Public Function GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(ByVal CountTechniqueObjectName As String, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique)) As Integer

        Try

            Return ListOfCountTechniqueObjects.FindIndex(Function(item As CountTechnique) item.Name = CountTechniqueObjectName)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    Public Function GetCountTechniqueObjectFromCountTechniqueObjectListViaName(ByVal CountTechniqueObjectName As String, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique)) As CountTechnique

        Try

            ' An unknown name gives -1 here, and indexing with -1 on the next line throws
            ' ArgumentOutOfRangeException, so the handler runs and the method returns Nothing.
            Dim CountTechniqueObjectIndex As Integer = GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(CountTechniqueObjectName,
                                                                                                                ListOfCountTechniqueObjects)

            Return ListOfCountTechniqueObjects(CountTechniqueObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function GetCountTechniqueObjectFromCountTechniqueObjectListViaIndex(ByVal CountTechniqueObjectIndex As Integer, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique)) As CountTechnique

        Try

            ' Valid indexes run from 0 to Count - 1, and anything else returns Nothing through the
            ' handler. A Nothing entry stored in the list gives the same result, so callers cannot
            ' tell the two cases apart.
            Return ListOfCountTechniqueObjects(CountTechniqueObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces the object in place and keeps its position, so the new object may carry a different
    ''' name from NameBeforeEdit. If NameBeforeEdit is absent, the -1 index makes the assignment
    ''' throw and the list stays unchanged.
    ''' </summary>
    Public Sub EditCountTechniqueObjectInCountTechniqueObjectList(ByVal CountTechniqueObjectNameBeforeEdit As String, ByVal CountTechniqueObject As CountTechnique,
                                                                  ByVal ListOfCountTechniqueObjects As List(Of CountTechnique))

        Try
            Dim CountTechniqueObjectIndexNumber As Integer = GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(CountTechniqueObjectNameBeforeEdit,
                                                                                                                      ListOfCountTechniqueObjects)

            ListOfCountTechniqueObjects(CountTechniqueObjectIndexNumber) = CountTechniqueObject

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveCountTechniqueObjectFromCountTechniqueObjectListViaName(ByVal CountTechniqueObjectName As String, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique))

        Try

            Dim CountTechniqueObjectIndexNumber As Integer = GetIndexOfCountTechniqueObjectInCountTechniqueObjectList(CountTechniqueObjectName,
                                                                                                                      ListOfCountTechniqueObjects)

            ' Removes only the first object with this name and leaves later duplicates. For
            ' example, names {A, B, A} with name A leave {B, A}. An unknown name gives -1,
            ' RemoveAt throws, and the list is untouched.
            ListOfCountTechniqueObjects.RemoveAt(CountTechniqueObjectIndexNumber)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveCountTechniqueObjectFromCountTechniqueObjectListViaIndex(ByVal CountTechniqueObjectIndex As Integer, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique))

        Try
            ' An index outside 0 to Count - 1 throws and nothing is removed. After a successful
            ' removal the later items each shift down by one, so any indexes a caller still holds
            ' now point one place too far.
            ListOfCountTechniqueObjects.RemoveAt(CountTechniqueObjectIndex)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False as soon as an object carries the name, unless that name equals [Exception].
    ''' Passing an object's current name as [Exception] therefore lets it keep that name during an
    ''' edit. Example with list {A, B}: name A with exception A gives True, name A with exception B
    ''' gives False, and name C gives True whatever the exception. A Nothing list or entry lands in
    ''' the catch and returns False.
    ''' </summary>
    Public Function IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(ByVal CountTechniqueObjectName As String, ByVal ListOfCountTechniqueObjects As List(Of CountTechnique), ByVal [Exception] As String) As Boolean

        Try

            For x = 0 To ListOfCountTechniqueObjects.Count - 1

                If ListOfCountTechniqueObjects(x).Name = CountTechniqueObjectName Then

                    ' At this point the item's Name already equals the searched name, so this test
                    ' only asks whether the searched name is the exempt one.
                    If ListOfCountTechniqueObjects(x).Name <> [Exception] Then Return False

                End If

            Next

            Return True

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    Public Sub ClearCountTechniqueObjectList(ByVal ListOfCountTechniqueObjects As List(Of CountTechnique))

        Try
            ListOfCountTechniqueObjects.Clear()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other helpers, this reads Manager's own ListOfCountTechniqueObjects property
    ''' instead of a parameter. Names come out in list order with duplicates included. An empty list
    ''' gives an empty result, and a Nothing list gives Nothing through the handler.
    ''' </summary>
    Public Function GetListOfCountTechniqueNames() As List(Of String)

        Try

            Dim ListOfCountTechniqueNames As New List(Of String)

            For x = 0 To ListOfCountTechniqueObjects.Count - 1

                ListOfCountTechniqueNames.Add(ListOfCountTechniqueObjects(x).Name)

            Next

            Return ListOfCountTechniqueNames

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function CalculateCountTechniqueFileNameFromCountTechniqueObject(ByVal CountTechnique As CountTechnique) As String

        Try

            ' Concatenates with no separator, so FolderPathToCountTechniqueFolder must already end
            ' with one and the extension must include any dot. Example: folder Techniques\, name
            ' Basic and extension .ctq give Techniques\Basic.ctq. A Nothing folder or extension
            ' counts as an empty string under &, while a Nothing CountTechnique throws and returns
            ' Nothing.
            Return FolderPathToCountTechniqueFolder & CountTechnique.Name & CountTechniqueFileExtension

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get hands out the stored list itself, so changes made through the helpers above alter
    ''' Manager's list directly. Set swaps in a different list object.
    ''' </summary>
    Public Property ListOfCountTechniqueObjects() As List(Of CountTechnique)
        Get
            Return _ManagerListOfCountTechniques
        End Get
        Set(ByVal value As List(Of CountTechnique))
            _ManagerListOfCountTechniques = value
        End Set
    End Property

    Public Property FolderPathToCountTechniqueFolder() As String
        Get
            Return _ManagerFolderPathToCountTechniqueFolder
        End Get
        Set(ByVal value As String)
            _ManagerFolderPathToCountTechniqueFolder = value
        End Set
    End Property

    Public Property CountTechniqueFileExtension() As String
        Get
            Return _ManagerCountTechniqueFileExtension
        End Get
        Set(ByVal value As String)
            _ManagerCountTechniqueFileExtension = value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from CountTechniqueFileExtension; only CountTechniqueFileExtension is used by
    ''' CalculateCountTechniqueFileNameFromCountTechniqueObject.
    ''' </summary>
    Public Property CountTechniqueFileExtensionFilter() As String
        Get
            Return _ManagerCountTechniqueFilter
        End Get
        Set(ByVal value As String)
            _ManagerCountTechniqueFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as the CountTechnique helpers, applied to DreamScenarioItem lists,
    ''' and again does no duplicate or Nothing check on add.
    ''' </summary>
    Public Sub AddDreamScenarioItemObjectToDreamScenarioItemObjectList(ByVal DreamScenarioItemObject As DreamScenarioItem, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem))

        Try

            ListOfDreamScenarioItemObjects.Add(DreamScenarioItemObject)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function GetIndexOfDreamScenarioItemObjectInDreamScenarioItemObjectList(ByVal DreamScenarioItemObjectName As String, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem)) As Integer

        Try

            ' Finds the first match by Name and returns -1 when the name is absent. The getter,
            ' edit and removal below that take a name all depend on this value.
            Return ListOfDreamScenarioItemObjects.FindIndex(Function(item As DreamScenarioItem) item.Name = DreamScenarioItemObjectName)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    Public Function GetDreamScenarioItemObjectFromDreamScenarioItemObjectListViaName(ByVal DreamScenarioItemObjectName As String, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem)) As DreamScenarioItem

        Try

            ' An unknown name makes the next line index at -1, which throws and yields Nothing.
            Dim DreamScenarioItemObjectIndex As Integer = GetIndexOfDreamScenarioItemObjectInDreamScenarioItemObjectList(DreamScenarioItemObjectName,
                                                                                                                          ListOfDreamScenarioItemObjects)

            Return ListOfDreamScenarioItemObjects(DreamScenarioItemObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function GetDreamScenarioItemObjectFromDreamScenarioItemObjectListViaIndex(ByVal DreamScenarioItemObjectIndex As Integer, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem)) As DreamScenarioItem

        Try

            ' An index out of range, or a stored Nothing, both come back as Nothing.
            Return ListOfDreamScenarioItemObjects(DreamScenarioItemObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Sub EditDreamScenarioItemObjectInDreamScenarioItemObjectList(ByVal DreamScenarioItemObjectNameBeforeEdit As String, ByVal DreamScenarioItemObject As DreamScenarioItem,
                                                                        ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem))

        Try

            Dim DreamScenarioItemObjectIndexNumber As Integer = GetIndexOfDreamScenarioItemObjectInDreamScenarioItemObjectList(DreamScenarioItemObjectNameBeforeEdit,
                                                                                                                                ListOfDreamScenarioItemObjects)

            ' Keeps the item's position while allowing a renamed replacement. An absent old name
            ' throws on the assignment and changes nothing.
            ListOfDreamScenarioItemObjects(DreamScenarioItemObjectIndexNumber) = DreamScenarioItemObject

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveDreamScenarioItemObjectFromDreamScenarioItemObjectListViaName(ByVal DreamScenarioItemObjectName As String, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem))

        Try

            Dim DreamScenarioItemObjectIndexNumber As Integer = GetIndexOfDreamScenarioItemObjectInDreamScenarioItemObjectList(DreamScenarioItemObjectName,
                                                                                                                                ListOfDreamScenarioItemObjects)

            ' Removes only the first item with the name; a missing name reaches the handler with
            ' the list unchanged.
            ListOfDreamScenarioItemObjects.RemoveAt(DreamScenarioItemObjectIndexNumber)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveDreamScenarioItemObjectFromDreamScenarioItemObjectListViaIndex(ByVal DreamScenarioItemObjectIndex As Integer, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem))

        Try

            ' After a successful removal, later items move down one place.
            ListOfDreamScenarioItemObjects.RemoveAt(DreamScenarioItemObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same rule as the CountTechnique check: a match counts as a clash only when its name
    ''' differs from [Exception]. Any exception inside returns False, which reports a clash.
    ''' </summary>
    Public Function IsDreamScenarioItemObjectNameUniqueInDreamScenarioItemObjectList(ByVal DreamScenarioItemObjectName As String, ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem), ByVal [Exception] As String) As Boolean

        Try

            For x = 0 To ListOfDreamScenarioItemObjects.Count - 1

                If ListOfDreamScenarioItemObjects(x).Name = DreamScenarioItemObjectName Then

                    If ListOfDreamScenarioItemObjects(x).Name <> [Exception] Then Return False

                End If

            Next

            Return True

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    Public Sub ClearDreamScenarioItemObjectList(ByVal ListOfDreamScenarioItemObjects As List(Of DreamScenarioItem))

        Try

            ' Empties the passed list object itself, so every holder of that same list sees it
            ' empty.
            ListOfDreamScenarioItemObjects.Clear()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function GetListOfDreamScenarioItemNames() As List(Of String)

        Try

            Dim ListOfDreamScenarioItemNames As New List(Of String)

            Return ListOfDreamScenarioItemNames

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function CalculateDreamScenarioItemFileNameFromDreamScenarioItemObject(ByVal DreamScenarioItem As DreamScenarioItem) As String

        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' DreamScenario counterpart of the add helpers above. The object goes to the end, so its index
    ''' is the list's Count before the call.
    ''' </summary>
    Public Sub AddDreamScenarioObjectToDreamScenarioObjectList(ByVal DreamScenarioObject As DreamScenario, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario))

        Try

            ListOfDreamScenarioObjects.Add(DreamScenarioObject)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function GetIndexOfDreamScenarioObjectInDreamScenarioObjectList(ByVal DreamScenarioObjectName As String, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario)) As Integer

        Try

            ' Turns a scenario name into its first position, or -1 when the name is missing or an
            ' earlier entry is Nothing.
            Return ListOfDreamScenarioObjects.FindIndex(Function(item As DreamScenario) item.Name = DreamScenarioObjectName)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    Public Function GetDreamScenarioObjectFromDreamScenarioObjectListViaName(ByVal DreamScenarioObjectName As String, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario)) As DreamScenario

        Try

            ' An unknown name gives -1, so the indexing below throws and Nothing comes back
            ' through the handler.
            Dim DreamScenarioObjectIndex As Integer = GetIndexOfDreamScenarioObjectInDreamScenarioObjectList(DreamScenarioObjectName,
                                                                                                              ListOfDreamScenarioObjects)

            Return ListOfDreamScenarioObjects(DreamScenarioObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function GetDreamScenarioObjectFromDreamScenarioObjectListViaIndex(ByVal DreamScenarioObjectIndex As Integer, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario)) As DreamScenario

        Try

            ' Out-of-range indexes return Nothing rather than throwing to the caller.
            Return ListOfDreamScenarioObjects(DreamScenarioObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Sub EditDreamScenarioObjectInDreamScenarioObjectList(ByVal DreamScenarioObjectNameBeforeEdit As String, ByVal DreamScenarioObject As DreamScenario,
                                                                ByVal ListOfDreamScenarioObjects As List(Of DreamScenario))

        Try

            Dim DreamScenarioObjectIndexNumber As Integer = GetIndexOfDreamScenarioObjectInDreamScenarioObjectList(DreamScenarioObjectNameBeforeEdit,
                                                                                                                   ListOfDreamScenarioObjects)

            ' Overwrites the slot found under the old name, so the list keeps its order and
            ' length.
            ListOfDreamScenarioObjects(DreamScenarioObjectIndexNumber) = DreamScenarioObject

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveDreamScenarioObjectFromDreamScenarioObjectListViaName(ByVal DreamScenarioObjectName As String, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario))

        Try

            Dim DreamScenarioObjectIndexNumber As Integer = GetIndexOfDreamScenarioObjectInDreamScenarioObjectList(DreamScenarioObjectName,
                                                                                                                    ListOfDreamScenarioObjects)

            ' Only the first scenario with this name goes; an unknown name leaves the list
            ' unchanged once the handler runs.
            ListOfDreamScenarioObjects.RemoveAt(DreamScenarioObjectIndexNumber)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub RemoveDreamScenarioObjectFromDreamScenarioObjectListViaIndex(ByVal DreamScenarioObjectIndex As Integer, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario))

        Try

            ' Later scenarios shift down one place, so any index a caller stored for them becomes
            ' out of date.
            ListOfDreamScenarioObjects.RemoveAt(DreamScenarioObjectIndex)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function IsDreamScenarioObjectNameUniqueInDreamScenarioObjectList(ByVal DreamScenarioObjectName As String, ByVal ListOfDreamScenarioObjects As List(Of DreamScenario), ByVal [Exception] As String) As Boolean

        Try

            For x = 0 To ListOfDreamScenarioObjects.Count - 1

                If ListOfDreamScenarioObjects(x).Name = DreamScenarioObjectName Then

                    ' Only a name different from [Exception] counts as already taken.
                    If ListOfDreamScenarioObjects(x).Name <> [Exception] Then Return False

                End If

            Next

            Return True

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    Public Sub ClearDreamScenarioObjectList(ByVal ListOfDreamScenarioObjects As List(Of DreamScenario))

        Try

            ' Clears the caller's list object in place rather than replacing it.
            ListOfDreamScenarioObjects.Clear()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function GetListOfDreamScenarioNames() As List(Of String)

        Try

            Dim ListOfDreamScenarioNames As New List(Of String)

            Return ListOfDreamScenarioNames

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function CalculateDreamScenarioFileNameFromDreamScenarioObject(ByVal DreamScenario As DreamScenario) As String

        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

End Class
