Imports System.IO
Imports System.IO.Compression
Imports System.Media
Imports System.Security.Cryptography.X509Certificates
Imports System.Speech.Synthesis
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports AxWMPLib
Imports WMPLib
Imports SerializationClassLibrary


Partial Public Class Manager
    Inherits Common

#Region "Public Manager path variables"
#End Region



    ''' <summary>
    ''' Renames a sound reference everywhere it appears inside the given package items, so a sound
    ''' file's new name stays matched by every object that points to it. Each case picks the
    ''' container by PackageItem.Type and looks one level deep at that container's entries. Author,
    ''' DreamScript, Wait, CountTechnique and ResourceSound items fall through the Select and are
    ''' left unchanged. Matching is an exact string comparison on FileName.
    ''' </summary>
    Public Sub UpdateAllPackageItemsResourceSoundFileName(ListOfPackageItems As List(Of PackageItem), SoundNameToChange As String, NewSoundName As String)
        Try
            For Each PackageItem As PackageItem In ListOfPackageItems
                Select Case PackageItem.Type
                    ' A Schedule holds several ScheduleItem entries, and each one that is a sound
                    ' and names the old file is changed. Non-sound entries are skipped.
                    Case "Schedule"
                        For Each ScheduleItem As ScheduleItem In PackageItem.Schedule.ScheduleItemList
                            ' ItemType is tested before ItemSound is read, so ItemSound is only
                            ' touched on entries that are meant to carry a sound.
                            If ScheduleItem.ItemType = "Sound" Then
                                If ScheduleItem.ItemSound.FileName = SoundNameToChange Then
                                    ScheduleItem.ItemSound.FileName = NewSoundName
                                End If
                            End If
                        Next
                    Case "ScheduleItem"
                        If PackageItem.ScheduleItem.ItemType = "Sound" Then
                            If PackageItem.ScheduleItem.ItemSound.FileName = SoundNameToChange Then
                                PackageItem.ScheduleItem.ItemSound.FileName = NewSoundName
                            End If
                        End If
                    ' Same walk as the Schedule case, but over ScheduleListItem entries, which
                    ' keep their kind in Type and their sound in Sound.
                    Case "ScheduleList"
                        For Each ScheduleListItem As ScheduleListItem In PackageItem.ScheduleList.ItemList
                            If ScheduleListItem.Type = "Sound" Then
                                If ScheduleListItem.Sound.FileName = SoundNameToChange Then
                                    ScheduleListItem.Sound.FileName = NewSoundName
                                End If
                            End If
                        Next
                    Case "ScheduleListItem"
                        If PackageItem.ScheduleListItem.Type = "Sound" Then
                            If PackageItem.ScheduleListItem.Sound.FileName = SoundNameToChange Then
                                PackageItem.ScheduleListItem.Sound.FileName = NewSoundName
                            End If
                        End If
                    ' A bare Sound item has no inner entries, so only its own FileName is compared
                    ' and replaced.
                    Case "Sound"
                        If PackageItem.Sound.FileName = SoundNameToChange Then
                            PackageItem.Sound.FileName = NewSoundName
                        End If
                End Select
            Next
        Catch ex As Exception
            ' The Try wraps the whole loop, so an exception stops the walk. Items already visited
            ' keep their new name and the rest keep the old one.
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Reports whether a file with this item's DestinationFileName is already in the sound resource
    ''' folder. Callers can use this to decide whether a new name is needed before copying, as
    ''' CalculateNewResourceSoundPackageItemName provides.
    ''' </summary>
    Public Function DoesResourceSoundFileExistInResourceSoundFolder(ResourceSoundPackageItem As PackageItem) As Boolean
        Try
            Dim ListOfSoundFiles As New List(Of System.IO.FileInfo)

            ' The search helper fills ListOfSoundFiles in place, so the list must be created empty
            ' first.
            ModuleManager.CommonActionsObject.SearchFoldersRecursivelyForFiles(_ManagerFolderPathToSoundsResourceFolder, False, ListOfSoundFiles)

            Dim SoundFileList As List(Of String)
            SoundFileList = ModuleManager.CommonActionsObject.GetListOfNamesFromAFileObjectList(ListOfSoundFiles)

            For Each SoundFile As FileInfo In ListOfSoundFiles
                ' Compares against FileInfo.Name, which is the bare file name without its folder.
                ' DestinationFileName has to hold a bare name too for a match to be found.
                If SoundFile.Name = ResourceSoundPackageItem.DestinationFileName Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' A failure during the search is reported through the handler and then treated as "not
            ' present".
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a name for a resource sound that does not collide with any file already in the sound
    ''' resource folder. It collects the folder's file names and passes them, along with the item's
    ''' current DestinationFileName, to CalculateAndGenerateUniqueName. The caller then sets that
    ''' name on the item, and on references via UpdateAllPackageItemsResourceSoundFileName.
    ''' </summary>
    Public Function CalculateNewResourceSoundPackageItemName(ResourceSoundPackageItem As PackageItem) As String
        Try
            Dim ListOfSoundFiles As New List(Of System.IO.FileInfo)
            ModuleManager.CommonActionsObject.SearchFoldersRecursivelyForFiles(_ManagerFolderPathToSoundsResourceFolder, False, ListOfSoundFiles)
            Dim SoundFileList As List(Of String)
            SoundFileList = ModuleManager.CommonActionsObject.GetListOfNamesFromAFileObjectList(ListOfSoundFiles)
            Dim NewResourceSoundName As String
            ' The existing names are taken fresh from disk on each call, so two calls made before
            ' anything is written can return the same name.
            NewResourceSoundName = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(ResourceSoundPackageItem.DestinationFileName, SoundFileList, True)
            Return NewResourceSoundName
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            ' Nothing is returned on failure, so callers must check for it before using the result
            ' as a file name.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Answers whether any ResourceSound item in the list would land on a file name already in the
    ''' sound resource folder. It returns True at the first match found, so it does not say which
    ''' item or how many items clash.
    ''' </summary>
    Public Function DoPackageItemSoundResourceFilesExistInSoundResourceFolder(ListOfPackageItems As List(Of PackageItem)) As Boolean
        Try
            Dim ListOfSoundFiles As New List(Of System.IO.FileInfo)

            ModuleManager.CommonActionsObject.SearchFoldersRecursivelyForFiles(_ManagerFolderPathToSoundsResourceFolder, False, ListOfSoundFiles)

            For Each PackageItem As PackageItem In ListOfPackageItems
                ' Only ResourceSound items are checked, because only they are copied into this
                ' folder.
                If PackageItem.Type = "ResourceSound" Then
                    For Each SoundFile As FileInfo In ListOfSoundFiles
                        If PackageItem.DestinationFileName = SoundFile.Name Then
                            Return True
                        End If
                    Next
                End If
            Next
            ' An empty item list, a list with no ResourceSound items, or an empty folder all lead
            ' here and give False.
            Return False
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns a file path into a PackageItem, choosing its Type and its destination folder. The name
    ''' fields all come from the same helper result, so Name, SourceFileName and DestinationFileName
    ''' start out equal. Returns Nothing for an unrecognised object or on an exception.
    ''' </summary>
    Public Function GetPackageItemFromFileName(FileName As String) As PackageItem
        Dim ReturnPackageItem As PackageItem
        Try
            ReturnPackageItem = New PackageItem()
            ReturnPackageItem.Name = ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(FileName)
            ReturnPackageItem.SourceFullFilePath = FileName
            ReturnPackageItem.SourceFileName = ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(FileName)
            ReturnPackageItem.DestinationFileName = ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(FileName)
            ReturnPackageItem.Ignore = False

            ' A path is classed as a resource sound by its folder alone, and the file's contents
            ' are not read. For example, a path ending in Resources\Sounds\bell.wav becomes a
            ' ResourceSound whose DestinationFullFilePath is the sound resource folder followed
            ' directly by the helper's file name. The folder text is joined with no separator
            ' added, so each folder path field must already end in one.
            If FileName.IndexOf("Resources\Sounds\") > -1 Then
                ReturnPackageItem.Type = "ResourceSound"
                ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToSoundsResourceFolder & ReturnPackageItem.DestinationFileName

            Else
                'Here because non player file match it can be anything so try deserializing it and see what happens
                Dim PotentialObject As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(FileName)

                ' If deserialization yields Nothing, the item still comes back with its name and
                ' source fields set but with no Type or destination path. Callers must check Type
                ' rather than assume a non-Nothing result is usable.
                If Not PotentialObject Is Nothing Then
                    ' The object's kind is chosen by its runtime type's short name, compared
                    ' exactly. The matching typed property gets the object, and the destination is
                    ' the folder that kind is stored in.
                    If PotentialObject.GetType().Name = "Author" Then
                        ReturnPackageItem.Type = "Author"
                        ReturnPackageItem.Author = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToAuthorFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "CountTechnique" Then
                        ReturnPackageItem.Type = "CountTechnique"
                        ReturnPackageItem.CountTechnique = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToCountTechniqueFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "DreamScript" Then
                        ReturnPackageItem.Type = "DreamScript"
                        ReturnPackageItem.DreamScript = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToDreamScriptFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "Schedule" Then
                        ReturnPackageItem.Type = "Schedule"
                        ReturnPackageItem.Schedule = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToScheduleFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "ScheduleItem" Then
                        ReturnPackageItem.Type = "ScheduleItem"
                        ReturnPackageItem.ScheduleItem = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToScheduleItemFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "ScheduleList" Then
                        ReturnPackageItem.Type = "ScheduleList"
                        ReturnPackageItem.ScheduleList = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToScheduleListFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "ScheduleListItem" Then
                        ReturnPackageItem.Type = "ScheduleListItem"
                        ReturnPackageItem.ScheduleListItem = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToScheduleListItemFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "Sound" Then
                        ReturnPackageItem.Type = "Sound"
                        ReturnPackageItem.Sound = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToSoundsFolder & ReturnPackageItem.DestinationFileName
                    ElseIf PotentialObject.GetType().Name = "Wait" Then
                        ReturnPackageItem.Type = "Wait"
                        ReturnPackageItem.Wait = PotentialObject
                        ReturnPackageItem.DestinationFullFilePath = _ManagerFolderPathToWaitFolder & ReturnPackageItem.DestinationFileName
                    Else
                        ' A deserialized object of any other type is rejected, so the whole result
                        ' becomes Nothing rather than a partly filled item.
                        ReturnPackageItem = Nothing
                    End If
                End If


            End If
            Return ReturnPackageItem
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Guesses a package's object kind from the paths of its zip entries. It scans the entries in
    ''' order and returns as soon as one path contains a known folder segment, so the first matching
    ''' entry decides the result for the whole package.
    ''' </summary>
    Public Function GetPackageType(ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            Dim ListOfPackageTypes As New List(Of String)
            For Each Item As ZipArchiveEntry In ListOfPackageContents
                Dim Path As String
                Path = Item.FullName
                ' The tests run in a fixed order, and each segment includes its trailing
                ' backslash. For example, a path like Pkg\ScheduleList Item\a.xml fails the
                ' Schedule\ and ScheduleList\ tests, because a space follows the word, and is
                ' classed as ScheduleListItem.
                If Path.IndexOf("Author\") > -1 Then
                    Return "Author"
                ElseIf Path.IndexOf("DreamScript\") > -1 Then
                    Return "DreamScript"
                ElseIf Path.IndexOf("Schedule\") > -1 Then
                    Return "Schedule"
                ElseIf Path.IndexOf("Schedule Item\") > -1 Then
                    Return "ScheduleItem"
                ElseIf Path.IndexOf("ScheduleList\") > -1 Then
                    Return "ScheduleList"
                ElseIf Path.IndexOf("ScheduleList Item\") > -1 Then
                    Return "ScheduleListItem"
                ElseIf Path.IndexOf("Sound\") > -1 Then
                    Return "Sound"
                ElseIf Path.IndexOf("Wait\") > -1 Then
                    Return "Wait"
                End If
            Next
            ' Reached when the list is empty or no entry contains any of the segments. There is no
            ' test for a CountTechnique segment, so such a package also ends here.
            Return Nothing
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Function AddValueToDreamScript(DreamScript As DreamScript) As DreamScript
        Try
            Dim ReturnDreamScript As New DreamScript
            ReturnDreamScript = DreamScript
            ReturnDreamScript.Version = New Version("1.0.0.0")
            Return ReturnDreamScript
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stamps every DreamScript in the list with AddValueToDreamScript, ignoring each returned
    ''' value. An exception stops the loop and leaves later entries unstamped.
    ''' </summary>
    Public Sub AddValueToDreamScriptInDreamScriptList(DreamScriptList As List(Of DreamScript))
        Try
            For Each DreamScript As DreamScript In DreamScriptList
                AddValueToDreamScript(DreamScript)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function AddValueToAuthor(Author As Author) As Author
        Try
            Dim ReturnAuthor As New Author
            ReturnAuthor = Author
            ReturnAuthor.Version = New Version("1.0.0.0")
            Return ReturnAuthor
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies AddValueToAuthor to each list entry in order. Return values are not used.
    ''' </summary>
    Public Sub AddValueToAuthorInAuthorList(AuthorList As List(Of Author))
        Try
            For Each Author As Author In AuthorList
                AddValueToAuthor(Author)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function AddValueToScheduleItem(ScheduleItem As ScheduleItem) As ScheduleItem
        Try
            Dim ReturnScheduleItem As New ScheduleItem
            ReturnScheduleItem = ScheduleItem
            ReturnScheduleItem.Version = New Version("1.0.0.0")
            Return ReturnScheduleItem
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Walks the list and stamps each ScheduleItem. A failure on one entry ends the whole loop
    ''' through the outer handler.
    ''' </summary>
    Public Sub AddValueToScheduleItemInScheduleItemList(ScheduleItemList As List(Of ScheduleItem))
        Try
            For Each ScheduleItem As ScheduleItem In ScheduleItemList
                AddValueToScheduleItem(ScheduleItem)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Stamps a ScheduleListItem with Version 1.0.0.0. Nothing is returned only if the handler
    ''' catches an exception.
    ''' </summary>
    Public Function AddValueToScheduleListItem(ScheduleListItem As ScheduleListItem) As ScheduleListItem
        Try
            Dim ReturnScheduleListItem As New ScheduleListItem
            ReturnScheduleListItem = ScheduleListItem
            ReturnScheduleListItem.Version = New Version("1.0.0.0")
            Return ReturnScheduleListItem
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies AddValueToScheduleListItem to every entry in the list.
    ''' </summary>
    Public Sub AddValueToScheduleListItemInScheduleListItemList(ScheduleListItemList As List(Of ScheduleListItem))
        Try
            For Each ScheduleListItem As ScheduleListItem In ScheduleListItemList
                AddValueToScheduleListItem(ScheduleListItem)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps a ScheduleList itself with Version 1.0.0.0. Its ItemList entries are not visited
    ''' here.
    ''' </summary>
    Public Function AddValueToScheduleList(ScheduleList As ScheduleList) As ScheduleList
        Try
            Dim ReturnScheduleList As New ScheduleList
            ReturnScheduleList = ScheduleList
            ReturnScheduleList.Version = New Version("1.0.0.0")
            Return ReturnScheduleList
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stamps each ScheduleList in a list of lists. The entries inside each list are not changed.
    ''' </summary>
    Public Sub AddValueToScheduleListInScheduleListList(ScheduleListList As List(Of ScheduleList))
        Try
            For Each ScheduleList As ScheduleList In ScheduleListList
                AddValueToScheduleList(ScheduleList)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps a Schedule with Version 1.0.0.0. The ScheduleItem entries in its ScheduleItemList
    ''' keep whatever Version they already had.
    ''' </summary>
    Public Function AddValueToSchedule(Schedule As Schedule) As Schedule
        Try
            Dim ReturnSchedule As New Schedule
            ReturnSchedule = Schedule
            ReturnSchedule.Version = New Version("1.0.0.0")
            Return ReturnSchedule
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The loop variable is named ScheduleItem but holds Schedule objects, and each one is stamped
    ''' through AddValueToSchedule.
    ''' </summary>
    Public Sub AddValueToScheduleInScheduleList(ScheduleList As List(Of Schedule))
        Try
            For Each ScheduleItem As Schedule In ScheduleList
                AddValueToSchedule(ScheduleItem)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps a Sound with Version 1.0.0.0. FileName and the other fields are left unchanged.
    ''' </summary>
    Public Function AddValueToSound(Sound As Sound) As Sound
        Try
            Dim ReturnSound As New Sound
            ReturnSound = Sound
            ReturnSound.Version = New Version("1.0.0.0")
            Return ReturnSound
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies AddValueToSound to each Sound in the list.
    ''' </summary>
    Public Sub AddValueToSoundInSoundList(SoundList As List(Of Sound))
        Try
            For Each Sound As Sound In SoundList
                AddValueToSound(Sound)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function AddValueToWaitObject(WaitObject As Wait) As Wait
        Try
            Dim ReturnWait As New Wait
            ReturnWait = WaitObject
            ReturnWait.Version = New Version("1.0.0.0")
            Return ReturnWait
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies AddValueToWaitObject to each entry in the list, in order.
    ''' </summary>
    Public Sub AddValueToWaitObjectInWaitObjectList(WaitObjectList As List(Of Wait))
        Try
            For Each WaitObject As Wait In WaitObjectList
                AddValueToWaitObject(WaitObject)
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Tells the user to build a package first, then opens the forum section that matches the
    ''' object kind.
    ''' </summary>
    Public Sub DisplayShareObjectWebPage(ObjectType As String)
        Try
            ' The message box is modal, so the browser is only launched after the user closes it.
            MessageBox.Show("Please create a package of an object before sharing an object", "Sharing", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Kind names match the Type strings used on PackageItem. Any other value, including
            ' CountTechnique or ResourceSound, shows the message and then opens nothing.
            Select Case ObjectType
                Case "Author"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=9")
                Case "DreamScript"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=10")
                Case "Schedule"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=11")
                Case "ScheduleItem"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=12")
                Case "ScheduleList"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=13")
                Case "ScheduleListItem"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=14")
                Case "Sound"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=15")
                Case "Wait"
                    Process.Start("explorer.exe", "http://forum.example/viewforum.php?f=16")
            End Select
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the DreamScript, Sound and Wait objects held in a ScheduleList's entries into the
    ''' manager's own lists of those kinds. Each one goes through the matching ManagerAdd call with
    ''' the same two flags. Entries of any other type are passed over, and the ScheduleList itself
    ''' is not changed.
    ''' </summary>
    Public Sub ExtractObjectsFromScheduleList(ScheduleList As ScheduleList)
        Try
            For Each ScheduleListItem As ScheduleListItem In ScheduleList.ItemList
                Select Case ScheduleListItem.Type
                    Case "DreamScript"
                        ManagerAddDreamScriptToDreamScriptList(ScheduleListItem.DreamScript, False, True)
                        Exit Select
                    Case "Sound"
                        ManagerAddSoundToSoundList(ScheduleListItem.Sound, False, True)
                        Exit Select
                    Case "Wait"
                        ManagerAddWaitToWaitList(ScheduleListItem.Wait, False, True)
                        Exit Select
                    ' Other entry types, such as nested schedule items or authors, have no list to
                    ' be added to here and are skipped.
                    Case Else
                        Exit Select
                End Select
            Next
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
