Option Explicit On
Option Infer Off

Partial Public Class Manager
    Inherits Common


#Region "Member Constant Variables"

#End Region

#Region "Member Variables"

#End Region

#Region "Functions and Subs"


    '****************************
    '*
    '* Function:   CheckScheduleItemSoundFileName
    '*
    '* Input:      ScheduleItemObjectToCheck
    '* Return:     True - The ScheduleItemObjectToCheck sound file exists.
    '*             False - The ScheduleItemObjectToCheck sound file does not exist.
    '*
    '* Purpose:    To check fo the existence of a ScheduleItemObjectToCheck sound file.
    '*
    '****************************
    Public Function CheckScheduleItemSoundFileName(ByVal ScheduleItemObjectToCheck As ScheduleItem) As Boolean

        ' Any exception, including one caused by a Nothing ItemSound, is reported and turned into
        ' False. A caller therefore cannot tell a failed check from a missing sound file.
        Try

            'Only check for sound files if the ScheduleItemObjectToCheck item type is "Sound". 
            If ScheduleItemObjectToCheck.ItemType = "Sound" Then
                'Check if the media file exists to play. If it exists then the function returns True value otherwise False value.
                Return ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder + ScheduleItemObjectToCheck.ItemSound.FileName)
            End If

            ' An ItemType other than "Sound" needs no file, so such items always pass the check.
            Return True

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return False

        End Try


    End Function


    '****************************
    '*
    '* Function:   CheckScheduleListItemSoundFileName
    '*
    '* Input:      ScheduleListItemObjectToCheck
    '* Return:     True - The ScheduleListItemObjectToCheck sound file exists.
    '*             False - The ScheduleListItemObjectToCheck sound file does not exist.
    '*
    '* Purpose:    To check fo the existence of a ScheduleListItemObjectToCheck sound file.
    '*
    '****************************
    Public Function CheckScheduleListItemSoundFileName(ByVal ScheduleListItemObjectToCheck As ScheduleListItem) As Boolean

        ' Any exception, including one caused by a Nothing Sound, is reported and turned into
        ' False, the same result as a missing file.
        Try

            'Only check for sound files if the ScheduleListItemObjectToCheck type is "Sound". 
            If ScheduleListItemObjectToCheck.Type = "Sound" Then
                'Check if the media file exists to play. If it exists then the function returns True value otherwise False value.
                Return ModuleManager.CommonActionsObject.DoesFileExist(_ManagerFolderPathToSoundsResourceFolder + ScheduleListItemObjectToCheck.Sound.FileName)
            End If

            ' A Type other than "Sound" needs no file, so such items always pass the check.
            Return True

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return False

        End Try


    End Function


    '****************************
    '*
    '* Sub:        SaveWaitToFile
    '*
    '* Input:      stringFileName, Wait, ObjectApplicationVersion
    '*
    '* Purpose:    To save a Wait to a File.
    '*
    '*****************************
    Public Sub SaveWaitToFile(ByVal stringFileName As String, ByVal Wait As Wait, ByVal ObjectApplicationVersion As String)

        ' The order matters. DateCreated and IsASample are set first so the serialized file
        ' carries them. FileNameSavedToFile is set only after serialization returns, so a failed
        ' write leaves it unchanged. Errors are reported here and not rethrown, so the SaveAll
        ' loop carries on with the next object.
        Try

            'Set object date created if necessary
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then
                ' This overwrites any earlier creation date on every save while the flag is on.
                Wait.DateCreated = Now()
            End If


            'Set object is a sample field if necessary
            If _ManagerAllObjectsAreSampleObjects = True Then
                ' This only ever sets True. With the flag off, an existing IsASample value is left
                ' as it is.
                Wait.IsASample = True
            End If


            'Serialize the object to a file.
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, Wait)

            'Set the filename saved field for the particular object.
            Wait.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try


    End Sub


    '****************************
    '*
    '* Sub:        SaveScheduleToFile
    '*
    '* Input:      stringFileName, Schedule, ObjectApplicationVersion
    '*
    '* Purpose:    To save a Schedule to a File.
    '*
    '*****************************
    Public Sub SaveScheduleToFile(ByVal stringFileName As String, ByVal Schedule As Schedule, ByVal ObjectApplicationVersion As String)

        ' Same order as in SaveWaitToFile: date and sample flag first, then the write, then
        ' FileNameSavedToFile only after a successful write. Errors are reported and not rethrown.
        Try

            'Set object date created if necessary
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then
                ' This overwrites the creation date on every save while the flag is on.
                Schedule.DateCreated = Now()
            End If


            'Set object is a sample field if necessary
            If _ManagerAllObjectsAreSampleObjects = True Then
                ' This only ever sets True; it never clears an existing sample mark.
                Schedule.IsASample = True
            End If


            'Serialize the object to a file.
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, Schedule)

            'Set the filename saved field for the particular object.
            Schedule.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try


    End Sub


    '****************************
    '*
    '* Sub:        SaveScheduleItemToFile
    '*
    '* Input:      stringFileName, ScheduleItem, ObjectApplicationVersion
    '*
    '* Purpose:    To save a ScheduleItem to a File.
    '*
    '*****************************
    Public Sub SaveScheduleItemToFile(ByVal stringFileName As String, ByVal ScheduleItem As ScheduleItem, ByVal ObjectApplicationVersion As String)

        ' Same order as in SaveWaitToFile: fields first, then the write, then the stored file name
        ' only if the write returned. Errors are reported and not rethrown.
        Try

            'Set object date created if necessary
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then
                ' This overwrites the creation date on every save while the flag is on.
                ScheduleItem.DateCreated = Now()
            End If


            'Set object is a sample field if necessary
            If _ManagerAllObjectsAreSampleObjects = True Then
                ' This only ever sets True; it never clears an existing sample mark.
                ScheduleItem.IsASample = True
            End If


            'Serialize the object to a file.
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, ScheduleItem)

            'Set the filename saved field for the particular object.
            ScheduleItem.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try


    End Sub


    '****************************
    '*
    '* Sub:        SaveSoundToFile
    '*
    '* Input:      stringFileName, Sound, ObjectApplicationVersion
    '*
    '* Purpose:    To save a Sound to a File.
    '*
    '*****************************
    Public Sub SaveSoundToFile(ByVal stringFileName As String, ByVal Sound As Sound, ByVal ObjectApplicationVersion As String)

        ' Same order as in SaveWaitToFile: fields first, then the write, then the stored file name
        ' only if the write returned. Errors are reported and not rethrown.
        Try

            'Set object date created if necessary
            If _ManagerAllObjectsDateCreatedFieldIsSetToNow = True Then
                ' This overwrites the creation date on every save while the flag is on.
                Sound.DateCreated = Now()
            End If


            'Set object is a sample field if necessary
            If _ManagerAllObjectsAreSampleObjects = True Then
                ' This only ever sets True; it never clears an existing sample mark.
                Sound.IsASample = True
            End If


            'Serialize the object to a file.
            ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(stringFileName, Sound)

            'Set the filename saved field for the particular object.
            Sound.FileNameSavedToFile = ModuleManager.CommonActionsObject.RemoveFileExtensionFromFileName(ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(stringFileName))


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try


    End Sub


    ''' <summary>
    ''' Names are returned in list order, with duplicates and Nothing names kept. An empty list
    ''' gives an empty result. A Nothing list is reported and gives Nothing, so callers must check
    ''' for Nothing, not just for Count = 0.
    ''' </summary>
    Function ManagerGetListOfScheduleItemNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfScheduleItems.Count - 1
                NewList.Add(_ManagerListOfScheduleItems(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfDreamScriptNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfDreamScripts.Count - 1
                NewList.Add(_ManagerListOfDreamScripts(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfAuthorNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfAuthors.Count - 1
                NewList.Add(_ManagerListOfAuthors(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfSoundNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfSounds.Count - 1
                NewList.Add(_ManagerListOfSounds(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfWaitNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfWaits.Count - 1
                NewList.Add(_ManagerListOfWaits(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfScheduleListNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfScheduleLists.Count - 1
                NewList.Add(_ManagerListOfScheduleLists(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfScheduleNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfSchedules.Count - 1
                NewList.Add(_ManagerListOfSchedules(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Same rules as ManagerGetListOfScheduleItemNames: list order kept, duplicates kept, Nothing
    ''' on error.
    ''' </summary>
    Function ManagerGetListOfScheduleListItemNames() As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To _ManagerListOfScheduleListItems.Count - 1
                NewList.Add(_ManagerListOfScheduleListItems(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function


    ''' <summary>
    ''' This works on any list passed in, not only the manager's own. A Nothing argument, or an item
    ''' that is Nothing, is reported and gives Nothing.
    ''' </summary>
    Function ManagerGetListOfScheduleListItemNamesFromAScheduleListItemList(ByVal ScheduleListItemList As List(Of ScheduleListItem)) As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To ScheduleListItemList.Count - 1
                NewList.Add(ScheduleListItemList(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' This works on any list passed in. A Nothing argument, or an item that is Nothing, is
    ''' reported and gives Nothing.
    ''' </summary>
    Function ManagerGetListOfDreamScriptNamesFromADreamScriptList(ByVal DreamScriptList As List(Of DreamScript)) As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To DreamScriptList.Count - 1
                NewList.Add(DreamScriptList(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' This works on any list passed in. A Nothing argument, or an item that is Nothing, is
    ''' reported and gives Nothing.
    ''' </summary>
    Function ManagerGetListOfScheduleItemNamesFromAScheduleItemList(ByVal ScheduleItemList As List(Of ScheduleItem)) As List(Of String)

        Try

            'Local Variables
            Dim NewList As New List(Of String)
            Dim iLoop As Integer


            'For loop to get the names.
            For iLoop = 0 To ScheduleItemList.Count - 1
                NewList.Add(ScheduleItemList(iLoop).Name)
            Next


            'Returned the list with the names added.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' This returns the ScheduleList's own ItemList, not a copy, so adding or removing items in the
    ''' result changes the ScheduleList itself. A Nothing ItemList comes back as Nothing with no
    ''' error reported. Only a Nothing ScheduleListObject goes through the handler.
    ''' </summary>
    Function ManagerGetListOfScheduleListItemsFromScheduleListObject(ByVal ScheduleListObject As ScheduleList) As List(Of ScheduleListItem)

        ' The empty list created below is replaced at once by ItemList and is never used.
        Try

            'Local Variables
            Dim NewList As New List(Of ScheduleListItem)

            'Get the object's item list
            NewList = ScheduleListObject.ItemList


            'Return the item list.
            Return NewList

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' When BooleanReturnANewObject is False, this returns the item held in the ScheduleList, so
    ''' edits go straight into the list. When it is True, it returns Clone, so edits to the result
    ''' do not reach the list.
    ''' </summary>
    Function ManagerGetScheduleListItemFromScheduleListObjectScheduleListItemList(ByVal ScheduleListItemName As String, ByVal ScheduleListObject As ScheduleList, ByVal BooleanReturnANewObject As Boolean) As ScheduleListItem

        ' Nothing is returned only on an exception, for example when ScheduleListObject or its
        ' ItemList is Nothing.
        Try

            'Purpose:    To return a ScheduleListItem from a ScheduleList.
            'Local Variables
            Dim ReturnScheduleListItem As New ScheduleListItem
            ' The loop does not stop at the first match, so with duplicate names the last matching
            ' item wins. If no name matches, a new empty ScheduleListItem is returned rather than
            ' Nothing, so a miss cannot be detected by testing for Nothing.
            Dim iLoop As Integer


            'Loop over all items
            For iLoop = 0 To ScheduleListObject.ItemList.Count - 1

                'If name found then return it.
                If ScheduleListObject.ItemList(iLoop).Name = ScheduleListItemName Then

                    'Determine what type of object to return
                    If BooleanReturnANewObject = True Then
                        'Return a clone
                        ReturnScheduleListItem = ScheduleListObject.ItemList(iLoop).Clone
                    Else
                        'Return a reference to the object in the list so it can be changed
                        ReturnScheduleListItem = ScheduleListObject.ItemList(iLoop)

                    End If

                End If

            Next


            'Return object.
            Return ReturnScheduleListItem


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function


    ''' <summary>
    ''' Samples are saved only when _ManagerSaveSampleObjectsToFile is True; all other objects are
    ''' always saved. Each file name comes from the calculate function, which reuses
    ''' FileNameSavedToFile once it is set, so later runs overwrite the same files.
    ''' </summary>
    Public Sub SaveAllDreamScriptsToFile()

        ' One Try covers the whole loop. An exception that reaches it ends the loop, and the
        ' remaining objects are not saved.
        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfDreamScripts.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfDreamScripts(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        ' Application.ProductVersion is passed as the version for every object.
                        SaveDreamScriptToFile(ManagerCalculateDreamScriptFileNameFromDreamScriptObject(_ManagerListOfDreamScripts(i)), _ManagerListOfDreamScripts(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveDreamScriptToFile(ManagerCalculateDreamScriptFileNameFromDreamScriptObject(_ManagerListOfDreamScripts(i)), _ManagerListOfDreamScripts(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile. SaveSoundToFile catches its own errors, so one
    ''' failed sound does not stop the loop.
    ''' </summary>
    Public Sub SaveAllSoundsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfSounds.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfSounds(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveSoundToFile(ManagerCalculateSoundFileNameFromSoundObject(_ManagerListOfSounds(i)), _ManagerListOfSounds(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveSoundToFile(ManagerCalculateSoundFileNameFromSoundObject(_ManagerListOfSounds(i)), _ManagerListOfSounds(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile: samples are saved only when
    ''' _ManagerSaveSampleObjectsToFile is True, and an exception reaching this Try ends the loop.
    ''' </summary>
    Public Sub SaveAllScheduleListsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfScheduleLists.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfScheduleLists(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveScheduleListToFile(ManagerCalculateScheduleListFileNameFromScheduleListObject(_ManagerListOfScheduleLists(i)), _ManagerListOfScheduleLists(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveScheduleListToFile(ManagerCalculateScheduleListFileNameFromScheduleListObject(_ManagerListOfScheduleLists(i)), _ManagerListOfScheduleLists(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile: samples are saved only when
    ''' _ManagerSaveSampleObjectsToFile is True, and an exception reaching this Try ends the loop.
    ''' </summary>
    Public Sub SaveAllScheduleListItemsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfScheduleListItems.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfScheduleListItems(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveScheduleListItemToFile(ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(_ManagerListOfScheduleListItems(i)), _ManagerListOfScheduleListItems(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveScheduleListItemToFile(ManagerCalculateScheduleListItemFileNameFromScheduleListItemObject(_ManagerListOfScheduleListItems(i)), _ManagerListOfScheduleListItems(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile. SaveWaitToFile catches its own errors, so one
    ''' failed wait does not stop the loop.
    ''' </summary>
    Public Sub SaveAllWaitsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfWaits.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfWaits(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveWaitToFile(ManagerCalculateWaitFileNameFromWaitObject(_ManagerListOfWaits(i)), _ManagerListOfWaits(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveWaitToFile(ManagerCalculateWaitFileNameFromWaitObject(_ManagerListOfWaits(i)), _ManagerListOfWaits(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile. SaveScheduleToFile catches its own errors, so one
    ''' failed schedule does not stop the loop.
    ''' </summary>
    Public Sub SaveAllSchedulesToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfSchedules.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfSchedules(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveScheduleToFile(ManagerCalculateScheduleFileNameFromScheduleObject(_ManagerListOfSchedules(i)), _ManagerListOfSchedules(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveScheduleToFile(ManagerCalculateScheduleFileNameFromScheduleObject(_ManagerListOfSchedules(i)), _ManagerListOfSchedules(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile. SaveScheduleItemToFile catches its own errors, so
    ''' one failed item does not stop the loop.
    ''' </summary>
    Public Sub SaveAllScheduleItemsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfScheduleItems.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfScheduleItems(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveScheduleItemToFile(ManagerCalculateScheduleItemFileNameFromScheduleItemObject(_ManagerListOfScheduleItems(i)), _ManagerListOfScheduleItems(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveScheduleItemToFile(ManagerCalculateScheduleItemFileNameFromScheduleItemObject(_ManagerListOfScheduleItems(i)), _ManagerListOfScheduleItems(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub


    ''' <summary>
    ''' If FileNameSavedToFile is blank, the path is built as folder + Name + extension and passed
    ''' through CalculateAndReturnUniqueFileName. Otherwise the stored name is reused with no
    ''' uniqueness check, so re-saving overwrites the object's own file. For example, folder
    ''' "Schedules\", Name "Night" and extension ".sch" give "Schedules\Night.sch" before the
    ''' uniqueness step.
    ''' </summary>
    Public Function ManagerCalculateScheduleFileNameFromScheduleObject(ByVal Schedule As Schedule) As String

        ' Renaming a schedule after its first save does not rename its file, because the stored
        ' name takes precedence over Name. VB's = treats a Nothing string as equal to "", so a
        ' Nothing FileNameSavedToFile also takes the new-name branch. On an exception, Nothing is
        ' returned and the save sub receives it as the file name.
        Try

            'Local Variables
            'Purpose: To calculate the Schedule file name.
            Dim StringFileName As String


            'Calculate the filename based on the file name field.
            If Schedule.FileNameSavedToFile = "" Then

                'Set the file name if the field is blank to the object name.
                StringFileName = _ManagerFolderPathToScheduleFolder + Schedule.Name + _ManagerScheduleFileExtension

                'Calculate the filename to always be unique.
                StringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(StringFileName)

                'Return the result
                Return StringFileName

            Else

                'Return the result
                Return _ManagerFolderPathToScheduleFolder + Schedule.FileNameSavedToFile + _ManagerScheduleFileExtension

            End If


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' If FileNameSavedToFile is blank, the path is built as folder + Name + extension and passed
    ''' through CalculateAndReturnUniqueFileName. Otherwise the stored name is reused as it is, so
    ''' re-saving overwrites the item's own file.
    ''' </summary>
    Public Function ManagerCalculateScheduleItemFileNameFromScheduleItemObject(ByVal ScheduleItem As ScheduleItem) As String

        ' Renaming an item after its first save does not rename its file. A Nothing
        ' FileNameSavedToFile compares equal to "" and takes the new-name branch. On an exception,
        ' Nothing is returned and the save sub receives it as the file name.
        Try

            'Local Variables
            'Purpose: To calculate the ScheduleItem file name.
            Dim StringFileName As String


            'Calculate the filename based on the file name field.
            If ScheduleItem.FileNameSavedToFile = "" Then

                'Set the file name if the field is blank to the object name.
                StringFileName = _ManagerFolderPathToScheduleItemFolder + ScheduleItem.Name + _ManagerScheduleItemFileExtension

                'Calculate the filename to always be unique.
                StringFileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(StringFileName)

                'Return the result
                Return StringFileName

            Else

                'Return the result
                Return _ManagerFolderPathToScheduleItemFolder + ScheduleItem.FileNameSavedToFile + _ManagerScheduleItemFileExtension

            End If


        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

            'Exit function on exception
            Return Nothing

        End Try

    End Function


    ''' <summary>
    ''' Same rules as SaveAllDreamScriptsToFile: samples are saved only when
    ''' _ManagerSaveSampleObjectsToFile is True, and an exception reaching this Try ends the loop.
    ''' </summary>
    Public Sub SaveAllAuthorsToFile()

        Dim i As Integer

        Try

            'Save all objects to files, sample objects only if necessary
            For i = 0 To _ManagerListOfAuthors.Count - 1

                'Check if the object is not a sample object before saving or that SaveSampleObjectsToFile boolean variable is set to True.
                If _ManagerListOfAuthors(i).IsASample = True Then

                    'Check if the object is to be saved to file or not if it is a sample object
                    If _ManagerSaveSampleObjectsToFile = True Then

                        SaveAuthorToFile(ManagerCalculateAuthorFileNameFromAuthorObject(_ManagerListOfAuthors(i)), _ManagerListOfAuthors(i), Application.ProductVersion)

                    End If

                Else

                    'Not a sample object so always save it
                    SaveAuthorToFile(ManagerCalculateAuthorFileNameFromAuthorObject(_ManagerListOfAuthors(i)), _ManagerListOfAuthors(i), Application.ProductVersion)

                End If

            Next

        Catch ExceptionObject As Exception

            '**** Start - Set Breakpoints Here and View Variables

            'Add a watch in visual studio to see the variable values. You can add watches and view the variables 
            'when the program is running and it hits the break points.


            '**** End - Set Breakpoints Here and View Variables

            'Log and display error message.
            ModuleManager.CommonActionsObject.ExceptionHandler(ExceptionObject, True, True)

        End Try

    End Sub


#End Region

End Class
