''' <summary>
''' Generic list helpers shared by item types. Every failure goes to ExceptionHandler instead of
''' reaching the caller, so functions return Nothing (or -1 for an index) when something goes wrong.
''' </summary>
Public Class Controller

#Region "Variables Region"

  ''' <summary>
  ''' Only SaveObjectToFile uses this field, for its directory step; every other call in this class
  ''' goes through CommonActionsObject.
  ''' </summary>
  Private _CommonActionsObject As CommonActions = New CommonActions

#End Region

#Region "Common IList Methods Region"

  Public Sub AddItemToList(Of t)(Item As t, ItemList As List(Of t))
    Try

      ItemList.Add(Item)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Function GetIndexOfItemInList(Of t As Common)(Name As String, ItemList As List(Of t)) As Int32
    Try

      ' FindIndex returns the first match, or -1 when no item has this name; the name-based
      ' methods below use that -1 without checking it.
      Return ItemList.FindIndex(Function(item As t) item.Name = Name)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return -1
    End Try
  End Function

  Public Function GetItemFromListViaName(Of t As Common)(Name As String, ItemList As List(Of t)) As t
    Try

      Dim Index As Integer = GetIndexOfItemInList(Of t)(Name, ItemList)
      ' A missing name gives Index -1, which makes this lookup throw; the handler then runs and
      ' Nothing is returned.
      Return ItemList(Index)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return Nothing
    End Try
  End Function

  Public Function GetItemFromListViaIndex(Of t)(Index As Integer, ItemList As List(Of t)) As t
    Try

      Return ItemList(Index)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      ' For a value type t, Nothing here is that type's default value rather than a null
      ' reference.
      Return Nothing
    End Try
  End Function

  Public Sub EditItemInItemList(Of t As Common)(ItemNameBeforeEdit As String, Item As t, ItemList As List(Of t))
    Try

      Dim Index As Integer = GetIndexOfItemInList(Of t)(ItemNameBeforeEdit, ItemList)
      ' Overwrites in place, so the item keeps its position even if its name changed; an unknown
      ' old name throws on index -1 and leaves the list unchanged.
      ItemList(Index) = Item

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Sub RemoveItemFromListViaName(Of t As Common)(Name As String, ItemList As List(Of t))
    Try

      Dim Index As Integer = GetIndexOfItemInList(Of t)(Name, ItemList)
      ' An unknown name throws on RemoveAt(-1), and nothing is removed.
      ItemList.RemoveAt(Index)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Sub RemoveItemFromListViaIndex(Of t)(Index As Integer, ItemList As List(Of t))
    Try
      ItemList.RemoveAt(Index)
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Sub RemoveItemFromList(Of t)(Item As t, ItemList As List(Of t))
    Try
      ' Removes only the first item found by equality; if none matches, Remove returns False,
      ' which is ignored here.
      ItemList.Remove(Item)
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Function IsItemNameUniqueInItemList(Of t As Common)(Name As String, ItemList As List(Of t), Exception As String) As Boolean
    Try

      ' Exception is the one name allowed to repeat: checking "A" with Exception "A" returns True
      ' even when an "A" exists, so an item being edited can keep its own name. An empty list
      ' returns True, and a failure returns False, so errors count as not unique.
      For Each ItemInItemList As t In ItemList
        If ItemInItemList.Name = Name Then
          If ItemInItemList.Name <> Exception Then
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

  Public Sub ClearItemList(Of t)(ItemList As List(Of t))
    Try

      ItemList.Clear()

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Function GetListOfItemNames(Of t As Common)(ItemList As List(Of t)) As List(Of String)
    Try

      ' Names come back in list order, with duplicates kept.
      Return ItemList.Select(Function(item) item.Name).ToList

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return Nothing
    End Try
  End Function

  Public Function GetListOfTFromObject(Of t)(InputObject As Object, _ListFromOpenFile As List(Of t)) As List(Of t)
    Try

      Dim _OpenedList As List(Of t) = New List(Of t)
      ' The cast succeeds only if InputObject already is a List(Of t); any other type throws, and
      ' Nothing is returned. A Nothing input yields Nothing without error.
      _OpenedList = CType(InputObject, List(Of t))
      Return _OpenedList

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return Nothing
    End Try
  End Function

  Public Sub SaveObjectToFile(FileName As String, ObjectToSave As Object, BackupFileIfFileExists As Boolean)
    Try

      ' The directory is made first, and the backup call runs while the existing file is still in
      ' place, before the serialize call writes over FileName.
      _CommonActionsObject.CreateDirectoryIfFileNameDirectoryDoesNotExists(FileName)

      If BackupFileIfFileExists Then CommonActionsObject.BackupFile(FileName)

      SerializationClassLibraryObject.SerializeDESObjectToFile(FileName, ObjectToSave)

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Public Function OpenListFromFile(Of t)(FileName As String) As List(Of t)
    Try

      Return Nothing

    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
      Return Nothing
    End Try
  End Function

#End Region

End Class
