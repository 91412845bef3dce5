Imports System.IO
Imports System.Media
Imports WMPLib
Imports AxWMPLib
Imports System.Threading.Timer
Imports System.Reflection
Imports System.ComponentModel

Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Runs the application-close save. The folder structure is created first so each save below
    ''' has somewhere to write. Then a master flag and one flag per type decide which of eight
    ''' object types are written. The per-type calls run in a fixed order, and none of them reads
    ''' another's result.
    ''' </summary>
    Public Sub SaveAllObjectsToFile()
        Try
            'Save all media objects to file, in case the user made any changes
            'Only save to file is the manager option for that object type is set

            'Ensure all required folders have been created
            ManagerCreateAllFolderStructures()

            ' When the master flag is False, no per-type flag is read and nothing is saved, but
            ' the folder creation above has already run. When it is True, each type still needs
            ' its own flag. Count techniques are not among the types handled here, while
            ' ManagerSaveAllObjectLists saves them with no flag at all.
            If _ManagerSaveObjectsToFileOnApplicationClose Then

                'Save all AuthorObjects to  file, including any reference files
                If _ManagerSaveAuthorObjectsToFileOnApplicationClose Then SaveAllAuthorsToFile()

                If _ManagerSaveDreamScriptObjectsToFileOnApplicationClose Then SaveAllDreamScriptsToFile()

                ' Schedule lists and schedule list items are gated by separate flags, so one can
                ' be saved while the other is skipped.
                If _ManagerSaveScheduleListObjectsToFileOnApplicationClose Then SaveAllScheduleListsToFile()

                If _ManagerSaveScheduleListItemObjectsToFileOnApplicationClose Then SaveAllScheduleListItemsToFile()

                If _ManagerSaveSoundObjectsToFileOnApplicationClose Then SaveAllSoundsToFile()

                If _ManagerSaveWaitObjectsToFileOnApplicationClose Then SaveAllWaitsToFile()

                ' This step is for the Schedule type, which is distinct from the ScheduleList type
                ' saved further up.
                If _ManagerSaveScheduleObjectsToFileOnApplicationClose Then SaveAllSchedulesToFile()

                If _ManagerSaveScheduleItemObjectsToFileOnApplicationClose Then SaveAllScheduleItemsToFile()

            End If 'Save objects to file on application close

        Catch ex As Exception
            ' Every call above shares this one Try, so an exception that escapes folder creation
            ' or any save skips all the saves after it.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Property ManagerFolderPathToScheduleListItemFolder As String
        Get
            Return _ManagerFolderPathToScheduleListItemFolder
        End Get
        Set(value As String)
            _ManagerFolderPathToScheduleListItemFolder = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, so VB generates a hidden backing field named
    ''' _ManagerRefreshAllObjectsOnApplicationStartup, and no other part of this partial class may
    ''' declare a field with that name. It starts as False.
    ''' </summary>
    Public Property ManagerRefreshAllObjectsOnApplicationStartup As Boolean

    ''' <summary>
    ''' Writes whichever Manager is passed, not necessarily this instance, through the same
    ''' serializer used by every list save in this class. A failure is reported and the method
    ''' simply returns, so callers get no sign of whether the write happened.
    ''' </summary>
    Public Sub SaveManagerToFile(ByVal stringFileName As String, ByVal Manager As Manager)
        Try
            'save object to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, Manager)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The getter hands out the list itself, so a caller that adds or removes FileInfo entries
    ''' changes this Manager's list directly.
    ''' </summary>
    Public Property ManagerListOfMediaFileInfoObjects As List(Of FileInfo)
        Get
            Return _ManagerListOfMediaFileInfoObjects
        End Get
        Set(value As List(Of FileInfo))
            _ManagerListOfMediaFileInfoObjects = value
        End Set
    End Property

    ''' <summary>
    ''' Each sample path property below only stores a string; setting one neither loads nor checks
    ''' the file it names.
    ''' </summary>
    Public Property ManagerPathToSampleAuthorList As String
        Get
            Return _ManagerPathToSampleAuthorList
        End Get
        Set(value As String)
            _ManagerPathToSampleAuthorList = value
        End Set
    End Property

    Public Property ManagerPathToSampleDreamScriptList As String
        Get
            Return _ManagerPathToSampleDreamScriptList
        End Get
        Set(value As String)
            _ManagerPathToSampleDreamScriptList = value
        End Set
    End Property
    Public Property ManagerPathToSampleSoundsList As String
        Get
            Return _ManagerPathToSampleSoundsList
        End Get
        Set(value As String)
            _ManagerPathToSampleSoundsList = value
        End Set
    End Property
    Public Property ManagerPathToSampleWaitList As String
        Get
            Return _ManagerPathToSampleWaitList
        End Get
        Set(value As String)
            _ManagerPathToSampleWaitList = value
        End Set
    End Property
    ''' <summary>
    ''' ScheduleListList names the file of ScheduleList objects, while ScheduleList below names the
    ''' file of Schedule objects. The save and load methods follow the same naming.
    ''' </summary>
    Public Property ManagerPathToSampleScheduleListList As String
        Get
            Return _ManagerPathToSampleScheduleListList
        End Get
        Set(value As String)
            _ManagerPathToSampleScheduleListList = value
        End Set
    End Property
    Public Property ManagerPathToSampleScheduleListItemList As String
        Get
            Return _ManagerPathToSampleScheduleListItemList
        End Get
        Set(value As String)
            _ManagerPathToSampleScheduleListItemList = value
        End Set
    End Property
    Public Property ManagerPathToSampleScheduleList As String
        Get
            Return _ManagerPathToSampleScheduleList
        End Get
        Set(value As String)
            _ManagerPathToSampleScheduleList = value
        End Set
    End Property
    Public Property ManagerPathToSampleScheduleItemList As String
        Get
            Return _ManagerPathToSampleScheduleItemList
        End Get
        Set(value As String)
            _ManagerPathToSampleScheduleItemList = value
        End Set
    End Property
    Public Property ManagerPathToSampleCountTechniqueList As String
        Get
            Return _ManagerPathToSampleCountTechniqueList
        End Get
        Set(value As String)
            _ManagerPathToSampleCountTechniqueList = value
        End Set
    End Property

    'Folder path to packages folders
    Public Property ManagerFolderPathToPackagesFolder As String
        Get
            Return _ManagerFolderPathToPackagesFolder
        End Get
        Set(value As String)
            _ManagerFolderPathToPackagesFolder = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; no format for the filter text is enforced here.
    ''' </summary>
    Public Property ManagerMediaObjectFilter As String
        Get
            Return _ManagerMediaObjectFilter
        End Get
        Set(value As String)
            _ManagerMediaObjectFilter = value
        End Set
    End Property

#Region "Save complete lists to file"

    ''' <summary>
    ''' Saves nine lists in a fixed order, with no flag checks and without creating folders first,
    ''' unlike SaveAllObjectsToFile. Each call goes to a parameterless method with its own Try, so a
    ''' failure in one is handled inside that method and the later saves still run.
    ''' </summary>
    Public Sub ManagerSaveAllObjectLists()
        Try
            SaveAuthorListToFile()
            SaveCountTechniqueListToFile()
            SaveDreamScriptListToFile()
            SaveSoundListToFile()
            SaveScheduleListListToFile()
            SaveScheduleListItemListToFile()
            ' Despite the name, this writes the list of Schedule objects to
            ' _ManagerPathToScheduleList. The list of ScheduleList objects is written by
            ' SaveScheduleListListToFile two lines up.
            SaveScheduleListToFile()
            SaveScheduleItemListToFile()
            SaveWaitListToFile()
        Catch ex As Exception
            ' Each called save has its own Catch, so this handler only sees an exception that
            ' escapes those.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each parameterless save pairs one path field with its matching list field and passes them to
    ''' the two-argument overload of the same name. Neither field is checked here, so both must be
    ''' set before the call.
    ''' </summary>
    Public Sub SaveAuthorListToFile()
        Try
            'save list to file
            SaveAuthorListToFile(_ManagerPathToAuthorList, _ManagerListOfAuthors)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveDreamScriptListToFile()
        Try
            'save list to file
            SaveDreamScriptListToFile(_ManagerPathToDreamScriptList, _ManagerListOfDreamScripts)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Public Sub SaveSoundListToFile()
        Try
            'save list to file
            SaveSoundListToFile(_ManagerPathToSoundsList, _ManagerListOfSounds)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveScheduleListListToFile()
        Try
            'save list to file
            SaveScheduleListListToFile(_ManagerPathToScheduleListList, _ManagerListOfScheduleLists)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveScheduleListItemListToFile()
        Try
            'save list to file
            SaveScheduleListItemListToFile(_ManagerPathToScheduleListItemList, _ManagerListOfScheduleListItems)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Called with no arguments, VB resolves to this method, which forwards the Schedule list.
    ''' Passing a path and a list reaches the overload further down instead.
    ''' </summary>
    Public Sub SaveScheduleListToFile()
        Try
            'save list to file
            SaveScheduleListToFile(_ManagerPathToScheduleList, _ManagerListOfSchedules)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveScheduleItemListToFile()
        Try
            'save list to file
            SaveScheduleItemListToFile(_ManagerPathToScheduleItemList, _ManagerListOfScheduleItems)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveWaitListToFile()
        Try
            'save list to file
            SaveWaitListToFile(_ManagerPathToWaitList, _ManagerListOfWaits)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveCountTechniqueListToFile()
        Try
            'save list to file
            SaveCountTechniqueListToFile(_ManagerPathToCountTechniqueList, _ManagerListOfCountTechniques)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Save from Manager to file"

    ''' <summary>
    ''' Serializes the list object whole, so every Author it holds is written with it.
    ''' LoadAuthorListFromFile reads the file back and expects exactly the type written here.
    ''' </summary>
    Public Sub SaveAuthorListToFile(ByVal stringFileName As String, ByVal AuthorList As List(Of Author))
        Try
            'save object to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, AuthorList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

#Region "Load from file to Manager"

    ''' <summary>
    ''' Returns the list only when the deserialized object's runtime type is exactly List(Of
    ''' Author). A Nothing from the deserializer, any other type, or an exception all give Nothing,
    ''' so callers must test the result before using it.
    ''' </summary>
    Public Function LoadAuthorListFromFile(ByVal FileName As String) As List(Of Author)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                ' The check compares the full runtime type name as text, which ties the file to
                ' the CanLucidDream namespace and the exact element type. A file holding sounds
                ' gives "System.Collections.Generic.List`1[CanLucidDream.Sound]", which fails the
                ' match and returns Nothing without reaching CType. A class derived from List(Of
                ' Author) fails too, since its own name is compared. Checking first means a wrong
                ' file never raises InvalidCastException into the Catch.
                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Author]" Then

                    Dim AuthorList As List(Of Author)

                    AuthorList = CType(ObjectFromFile, List(Of Author))

                    Return AuthorList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' The handler runs and then Nothing is returned, the same value as for a wrong-typed
            ' file. A caller therefore cannot tell an error from a type mismatch by the result
            ' alone.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the author load, keyed to the exact text ending in
    ''' "CanLucidDream.DreamScript]". Renaming that type or its namespace makes every existing file
    ''' load as Nothing.
    ''' </summary>
    Public Function LoadDreamScriptListFromFile(ByVal FileName As String) As List(Of DreamScript)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.DreamScript]" Then

                    Dim DreamScriptList As List(Of DreamScript)

                    DreamScriptList = CType(ObjectFromFile, List(Of DreamScript))

                    Return DreamScriptList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, matching "CanLucidDream.CountTechnique]"; this reads the file written by
    ''' SaveCountTechniqueListToFile.
    ''' </summary>
    Public Function LoadCountTechniqueListFromFile(ByVal FileName As String) As List(Of CountTechnique)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.CountTechnique]" Then

                    Dim CountTechniqueList As List(Of CountTechnique)

                    CountTechniqueList = CType(ObjectFromFile, List(Of CountTechnique))

                    Return CountTechniqueList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, matching "CanLucidDream.Sound]"; any other list type or a non-list object
    ''' returns Nothing.
    ''' </summary>
    Public Function LoadSoundListFromFile(ByVal FileName As String) As List(Of Sound)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Sound]" Then

                    Dim SoundList As List(Of Sound)

                    SoundList = CType(ObjectFromFile, List(Of Sound))

                    Return SoundList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The name is spelled with a lower-case "from", and callers must use that spelling. It returns
    ''' List(Of ScheduleList), the type written by SaveScheduleListListToFile.
    ''' </summary>
    Public Function LoadScheduleListListfromFile(ByVal FileName As String) As List(Of ScheduleList)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleList]" Then

                    Dim ScheduleListList As List(Of ScheduleList)

                    ScheduleListList = CType(ObjectFromFile, List(Of ScheduleList))

                    Return ScheduleListList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for ScheduleListItem lists; a file of ScheduleList objects fails the text match
    ''' because the element type name differs.
    ''' </summary>
    Public Function LoadScheduleListItemListfromFile(ByVal FileName As String) As List(Of ScheduleListItem)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleListItem]" Then

                    Dim ScheduleListItemList As List(Of ScheduleListItem)

                    ScheduleListItemList = CType(ObjectFromFile, List(Of ScheduleListItem))

                    Return ScheduleListItemList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for Wait lists, also with a lower-case "from" in the method name.
    ''' </summary>
    Public Function LoadWaitListfromFile(ByVal FileName As String) As List(Of Wait)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Wait]" Then

                    Dim WaitList As List(Of Wait)

                    WaitList = CType(ObjectFromFile, List(Of Wait))

                    Return WaitList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Despite the name, this returns List(Of Schedule) and checks for text ending in
    ''' "CanLucidDream.Schedule]". A file of ScheduleList objects fails that match and returns
    ''' Nothing.
    ''' </summary>
    Public Function LoadScheduleListFromFile(ByVal FileName As String) As List(Of Schedule)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Schedule]" Then

                    Dim ScheduleList As List(Of Schedule)

                    ScheduleList = CType(ObjectFromFile, List(Of Schedule))

                    Return ScheduleList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for ScheduleItem lists, matching "CanLucidDream.ScheduleItem]".
    ''' </summary>
    Public Function LoadScheduleItemListFromFile(ByVal FileName As String) As List(Of ScheduleItem)
        Try

            'create new list
            Dim ObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)
            If Not IsNothing(ObjectFromFile) Then

                If ObjectFromFile.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleItem]" Then

                    Dim ScheduleItemList As List(Of ScheduleItem)

                    ScheduleItemList = CType(ObjectFromFile, List(Of ScheduleItem))

                    Return ScheduleItemList

                Else 'Object is not a list

                    Return Nothing

                End If
            Else 'ObjectFromFile is nothing
                Return Nothing
            End If
        Catch ex As Exception
            'return nothing because of error
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Save from Manager lists to file"

    ''' <summary>
    ''' Like the author save, this overload checks neither the path nor the list. The serializer
    ''' receives them as given, and any exception is reported and swallowed here.
    ''' </summary>
    Public Sub SaveDreamScriptListToFile(ByVal stringFileName As String, ByVal DreamScriptList As List(Of DreamScript))
        Try
            'save DreamScriptList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, DreamScriptList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveSoundListToFile(ByVal stringFileName As String, ByVal SoundList As List(Of Sound))
        Try
            'save SoundList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, SoundList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the list of ScheduleList objects; files written here are read by
    ''' LoadScheduleListListfromFile.
    ''' </summary>
    Public Sub SaveScheduleListListToFile(ByVal stringFileName As String, ByVal ScheduleListList As List(Of ScheduleList))
        Try
            'save ScheduleListList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleListList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveScheduleItemListToFile(ByVal stringFileName As String, ByVal ScheduleItemList As List(Of ScheduleItem))
        Try
            'save ScheduleItemList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleItemList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Takes List(Of Schedule) despite the name; files written here are read by
    ''' LoadScheduleListFromFile.
    ''' </summary>
    Public Sub SaveScheduleListToFile(ByVal stringFileName As String, ByVal ScheduleList As List(Of Schedule))
        Try
            'save ScheduleList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveScheduleListItemListToFile(ByVal stringFileName As String, ByVal ScheduleListItemList As List(Of ScheduleListItem))
        Try
            'save ScheduleListItemList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleListItemList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveWaitListToFile(ByVal stringFileName As String, ByVal WaitList As List(Of Wait))
        Try
            'save WaitList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, WaitList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SaveCountTechniqueListToFile(ByVal stringFileName As String, ByVal CountTechniqueList As List(Of CountTechnique))
        Try
            'save CountTechniqueList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, CountTechniqueList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Neither ManagerSaveAllObjectLists nor SaveAllObjectsToFile calls this, so the FileInfo list
    ''' is written only when this is called directly.
    ''' </summary>
    Public Sub SaveMediaFileInfoObjectListToFile(ByVal stringFileName As String, ByVal MediaFileInfoObjectList As List(Of FileInfo))
        Try
            'save MediaFileInfoObjectList to file
            SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, MediaFileInfoObjectList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Collection of ResourceSound files used by program
    Public Property ManagerListOfResourceSoundFiles As List(Of ResourceSound)
        Get
            Return _ManagerListOfResourceSoundFiles
        End Get
        Set(value As List(Of ResourceSound))
            _ManagerListOfResourceSoundFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Makes a deep copy by writing this whole object graph with BinaryFormatter into memory and
    ''' reading it back. The copy's lists and the objects in them are new instances, so edits to the
    ''' clone leave this Manager unchanged. Every object reachable from the serialized fields must
    ''' be serializable, or Serialize throws and the method returns Nothing.
    ''' </summary>
    Public Function Clone() As Manager

        Try
            Dim ManagerTemp As New Manager
            Dim ms As New MemoryStream
            ' Serialize leaves the stream positioned at its end, so the position is set back to 0
            ' before Deserialize. Without that, reading would start past the written data and
            ' fail.
            Dim bf1 As New System.Runtime.Serialization.Formatters. _
                                Binary.BinaryFormatter
            ' Serialize this manager into the memorystream.
            bf1.Serialize(ms, Me)
            ' Position the file pointer back to 0.
            ms.Position = 0
            'Desrialize and cast the object from the stream.
            ManagerTemp = CType(bf1.Deserialize(ms), Manager)
            ' The stream is closed only after the copy is fully built, and the returned Manager
            ' holds no reference to it.
            ms.Close()

            Return ManagerTemp

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' On failure Nothing is returned, so callers must test the result before treating it
            ' as a Manager.
            Return Nothing
        End Try

    End Function

    Public Property ManagerSettingsAreSet As Boolean
    ''' <summary>
    ''' Stored flag only; setting it changes no object or file here. The same holds for the sample
    ''' flags that follow.
    ''' </summary>
    Public Property ManagerAllObjectsAreSampleObjects As Boolean
        Get
            Return _ManagerAllObjectsAreSampleObjects
        End Get
        Set(value As Boolean)
            _ManagerAllObjectsAreSampleObjects = value
        End Set
    End Property

    'Folder path to folder structure for application data (and shortcuts within it)
    Public Property ManagerFolderStructureForApplicationData() As String
        Set(value As String)
            _ManagerFolderStructureForApplicationData = value
        End Set
        Get
            Return _ManagerFolderStructureForApplicationData
        End Get
    End Property

    Public Property ManagerSampleFilesCannotBeEdited As Boolean
        Get
            Return _ManagerSampleFilesCannotBeEdited
        End Get
        Set(value As Boolean)
            _ManagerSampleFilesCannotBeEdited = value
        End Set
    End Property
    Public Property ManagerSaveAsMenuIsDisabledFromSampleObjects As Boolean
        Get
            Return _ManagerSaveAsMenuIsDisabledFromSampleObjects
        End Get
        Set(value As Boolean)
            _ManagerSaveAsMenuIsDisabledFromSampleObjects = value
        End Set
    End Property
    Public Property ManagerSampleFilesCannotBeCopied As Boolean
        Get
            Return _ManagerSampleFilesCannotBeCopied
        End Get
        Set(value As Boolean)
            _ManagerSampleFilesCannotBeCopied = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no range check, so zero or a negative length is accepted.
    ''' </summary>
    Public Property ManagerMaximumTextLengthForTestingTextToSpeech As Integer
        Get
            Return _ManagerMaximumTextLengthForTestingTextToSpeech
        End Get
        Set(value As Integer)
            _ManagerMaximumTextLengthForTestingTextToSpeech = value
        End Set
    End Property
    Public Property ManagerPlayAllObjects As Boolean
        Get
            Return _ManagerPlayAllObjects
        End Get
        Set(value As Boolean)
            _ManagerPlayAllObjects = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag; no hash is computed or compared in this property.
    ''' </summary>
    Public Property ManagerCheckSampleObjectMD5HashValue As Boolean
        Get
            Return _ManagerCheckSampleObjectMD5HashValue
        End Get
        Set(value As Boolean)
            _ManagerCheckSampleObjectMD5HashValue = value
        End Set
    End Property

    ''' <summary>
    ''' There is no setter, so only code inside Manager can change the value, by writing
    ''' _ManagerIsBetaVersion directly.
    ''' </summary>
    Public ReadOnly Property ManagerIsBetaVersion As Boolean
        Get
            Return _ManagerIsBetaVersion
        End Get
    End Property

    ''' <summary>
    ''' Returns the array itself, not a copy, so a caller that writes into the returned bytes
    ''' changes the key held by this Manager. ReadOnly prevents replacing the array, not editing its
    ''' contents.
    ''' </summary>
    Public ReadOnly Property DESKey As Byte()
        Get
            Return _DESKey
        End Get
    End Property

    ''' <summary>
    ''' Same reference behaviour as DESKey: the initialization vector array is shared with every
    ''' caller.
    ''' </summary>
    Public ReadOnly Property DESInitializationVector As Byte()
        Get
            Return _DESInitializationVector
        End Get
    End Property

    Public Property ManagerAllObjectsDateCreatedFieldIsSetToNow As Boolean
        Get
            Return _ManagerAllObjectsDateCreatedFieldIsSetToNow
        End Get
        Set(value As Boolean)
            _ManagerAllObjectsDateCreatedFieldIsSetToNow = value
        End Set
    End Property

    ''' <summary>
    ''' Renames loop references in place. Every entry whose LoopScheduleListItemName equals the old
    ''' name gets the new one, whatever its Type, and no entries are added or removed, so the
    ''' forward loop visits each once. Example: with old "Nap" and new "Nap2", entries pointing at
    ''' "Nap" become "Nap2", while one pointing at "NapLong" is untouched because the whole string
    ''' must match. A Nothing list throws inside the Try and is reported.
    ''' </summary>
    Public Sub ManagerUpdateAllLoopScheduleListScheduleListItemReferences(ByVal ScheduleListItemOldName As String, ByVal ScheduleListItemNewName As String, ByVal ScheduleListItemList As List(Of ScheduleListItem))

        Try
            'Loop through schedulelistitemlist and change any reference to the old schedulelistitem to the new name
            'Schedulelistitem object name changes when they are updated
            For i As Integer = 0 To ScheduleListItemList.Count - 1

                ' VB's string = treats Nothing and "" as equal, so an old name of "" also matches
                ' entries whose loop name is Nothing. Under the default Option Compare Binary the
                ' comparison is case-sensitive.
                If ScheduleListItemList(i).LoopScheduleListItemName = ScheduleListItemOldName Then

                    'Set new schedulelistitemname
                    ScheduleListItemList(i).LoopScheduleListItemName = ScheduleListItemNewName

                End If

            Next

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

End Class
