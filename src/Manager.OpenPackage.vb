' Finds files inside a zipped package by matching folder markers within each entry's path, checks
' whether a package looks like one, extracts it, and reconciles its resource sounds with the ones
' the manager already holds by comparing MD5 hashes. VerifyPackage screens a file.
' OpenAndExtractPackage unpacks it into a dated folder under the packages folder, builds one
' PackageItem per entry and hands the items to AddPackageItemsToLists. The MD5 helpers then read
' the same PackageItem list together with the manager's shared lists. Most failures go to
' CommonActionsObject.ExceptionHandler, and the function then returns a neutral value (Nothing or
' False), so a caller cannot tell an error apart from "not found".
Imports System.IO
Imports System.IO.Compression
Partial Public Class Manager
    Inherits Common

    ''' <summary>
    ''' Returns the FullName of the first entry that contains "Author\" anywhere in its path, or
    ''' Nothing when none does. The match is a case-sensitive substring search that expects
    ''' backslash separators. With several matching entries, only the first in list order is
    ''' returned.
    ''' </summary>
    Public Function GetAuthorFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("Author\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same first-match search as the author lookup, using the "DreamScript\" marker.
    ''' </summary>
    Public Function GetDreamScriptFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("DreamScript\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Because the marker includes the trailing backslash, "Schedule Item\a" and "ScheduleList\b"
    ''' do not match. A space or "List" follows "Schedule" there rather than "\". A path such as
    ''' "MySchedule\c" still matches, because the marker may appear anywhere in the path.
    ''' </summary>
    Public Function GetScheduleFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("Schedule\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Matches only the spaced folder name "Schedule Item\", which is distinct from the
    ''' "ScheduleList Item\" marker used below.
    ''' </summary>
    Public Function GetScheduleItemFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("Schedule Item\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' "ScheduleList\" does not match "ScheduleList Item\x", because a space follows "ScheduleList"
    ''' in that path.
    ''' </summary>
    Public Function GetScheduleListFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("ScheduleList\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' First entry under a "ScheduleList Item\" folder, or Nothing.
    ''' </summary>
    Public Function GetScheduleListItemFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("ScheduleList Item\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' "Resources\Sounds\x" does not match here, because "Sound" is followed by "s" rather than
    ''' "\". Resource sounds are therefore kept apart from sound definitions.
    ''' </summary>
    Public Function GetSoundFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("Sound\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' First entry under a "Wait\" folder, or Nothing.
    ''' </summary>
    Public Function GetWaitFileNameFromPackage(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As String
        Try
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                Dim FileName As String = ZippedFile.FullName
                If FileName.IndexOf("Wait\") > -1 Then Return FileName
            Next
            Return Nothing
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike the single-file lookups, this collects every entry containing "Resources\", in
    ''' archive order. It returns an empty list when there are none and Nothing only when an
    ''' exception occurs.
    ''' </summary>
    Public Function GetPackageResourceNameList(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As List(Of String)
        Dim ListOfPackageResources As List(Of String)
        Dim FileName As String
        Try
            ListOfPackageResources = New List(Of String)
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                FileName = ZippedFile.FullName
                If FileName.IndexOf("Resources\") > -1 Then ListOfPackageResources.Add(FileName)
            Next
            Return ListOfPackageResources
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear scan with an early exit. An empty list gives False. Hashes are compared as plain
    ''' strings with =, so the caller must supply them in the same format that ResourceSound.MD5Hash
    ''' holds.
    ''' </summary>
    Public Function DoesMD5HashOfFileNameExistInList(ByVal MD5HashToCheck As String, ByVal ListOfResourceSounds As List(Of ResourceSound)) As Boolean
        Try
            For Each File As ResourceSound In ListOfResourceSounds
                If File.MD5Hash = MD5HashToCheck Then Return True
            Next
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies every entry's FullName in list order, with no filtering.
    ''' </summary>
    Public Function GetPackageContentsFileNameList(ByVal ListOfPackageContents As List(Of ZipArchiveEntry)) As List(Of String)
        Dim ListOfPackageContentsFileNames As List(Of String)
        Try
            ListOfPackageContentsFileNames = New List(Of String)
            For Each ZippedFile As ZipArchiveEntry In ListOfPackageContents
                ListOfPackageContentsFileNames.Add(ZippedFile.FullName)
            Next
            Return ListOfPackageContentsFileNames
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Accepts a package as soon as any single entry sits under any of the known folders. One stray
    ''' matching entry is therefore enough, and an archive with no such entry gives False.
    ''' </summary>
    Public Function VerifyPackage(ByVal PackageFileName As String) As Boolean
        Dim PackageContents As List(Of ZipArchiveEntry)
        Try
            PackageContents = New List(Of ZipArchiveEntry)
            PackageContents = CommonActionsObject.ReturnListOfAllFilesInZipArchive(PackageFileName)
            ' Entries are checked in order and the first hit ends the loop, so the order of the If
            ' lines does not change the result.
            For Each ZippedFile As ZipArchiveEntry In PackageContents
                If ZippedFile.FullName.IndexOf("Resources\Sounds\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Author\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Techniques\Count\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("DreamScript\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Schedule\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Schedule Item\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("ScheduleList\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("ScheduleList Item\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Sound\") > -1 Then Return True
                If ZippedFile.FullName.IndexOf("Wait\") > -1 Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Extracts the whole archive first and only then builds PackageItems. Each item is created
    ''' from the extracted path on disk, so the files must already exist when
    ''' GetPackageItemFromFileName runs.
    ''' </summary>
    Public Sub OpenAndExtractPackage(ByVal PackageFileName As String)
        Dim PackageContents As List(Of ZipArchiveEntry)
        Dim ListOfPackageItems As List(Of PackageItem)
        Dim DestinationDirectory As String
        Try
            DestinationDirectory = CommonActionsObject.CalculateFolderNameWithDateAndTime(_ManagerFolderPathToPackagesFolder)
            ' Uniqueness is checked only for the dated folder, not for the final path that has the
            ' package name appended below.
            If CommonActionsObject.DoesDirectoryExist(DestinationDirectory) = True Then DestinationDirectory = CommonActionsObject.CalculateAndReturnUniqueFolderName(DestinationDirectory)
            ' The package's file name without its extension is appended directly. For example,
            ' "C:\x\MyPack.zip" becomes the dated folder followed by "MyPack\". The result only
            ' forms a path if the dated folder already ends in a separator.
            DestinationDirectory = DestinationDirectory & CommonActionsObject.RemoveFileExtensionFromFileName(CommonActionsObject.GetFileNameFullFileNamePath(PackageFileName)) & "\"
            PackageContents = New List(Of ZipArchiveEntry)
            ListOfPackageItems = New List(Of PackageItem)
            PackageContents = CommonActionsObject.ReturnListOfAllFilesInZipArchive(PackageFileName)
            ' The directory is created only if it is missing. An existing folder is reused, and
            ' extraction then writes into it.
            If Directory.Exists(DestinationDirectory) = False Then
                My.Computer.FileSystem.CreateDirectory(DestinationDirectory)
            End If
            CommonActionsObject.ExtractZipArchive(PackageFileName, DestinationDirectory)
            For Each ZippedFile As ZipArchiveEntry In PackageContents
                ' One item for each archive entry, in archive order. The local path is the
                ' destination folder plus the entry's FullName.
                ListOfPackageItems.Add(GetPackageItemFromFileName(DestinationDirectory & ZippedFile.FullName))
            Next
            ' Any exception before this line means no items at all are added. The caller is not
            ' told, because the method is a Sub.
            AddPackageItemsToLists(ListOfPackageItems)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Hashes the file content of each "ResourceSound" item and returns True at the first hash
    ''' already present in _ManagerListOfResourceSoundFiles. The Ignore flag is not consulted here,
    ''' unlike in the two functions that use it.
    ''' </summary>
    Public Function DoResourceSoundPackageItemsAlreadyExistInResourceSoundFolderViaMD5Hash(ByVal ListOfPackageItems As List(Of PackageItem)) As Boolean
        Try
            For Each Item As PackageItem In ListOfPackageItems
                If Item.Type = "ResourceSound" Then
                    If DoesMD5HashOfFileNameExistInList(CommonActionsObject.MD5CalcFile(Item.SourceFullFilePath), _ManagerListOfResourceSoundFiles) = True Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For each ResourceSound item not yet ignored, looks for a known resource sound with the same
    ''' MD5 hash. On a match, it marks the item Ignore and repoints every item that refers to the
    ''' item's SourceFileName to the existing file's FileName. The return value is False on every
    ''' path, so callers learn the outcome from the Ignore flags on the list they passed in.
    ''' </summary>
    Public Function ChangeResourceSoundPackageItemsToUseCurrentResourceSoundFiles(ByVal ListOfPackageItems As List(Of PackageItem)) As Boolean
        Dim ResourceSoundMD5Hash As String
        Try
            For Each Item As PackageItem In ListOfPackageItems
                If Item.Type = "ResourceSound" Then
                    ' Items already marked Ignore are skipped, so a second call does not hash them
                    ' again.
                    If Item.Ignore = True Then Continue For
                    For Counter As Integer = 0 To (_ManagerListOfResourceSoundFiles.Count - 1)
                        ResourceSoundMD5Hash = CommonActionsObject.MD5CalcFile(Item.SourceFullFilePath)
                        ' The inner loop does not stop at a match, so every known file with the
                        ' same hash triggers the rename call.
                        If ResourceSoundMD5Hash = _ManagerListOfResourceSoundFiles(Counter).MD5Hash Then
                            Item.Ignore = True
                            UpdateAllPackageItemsResourceSoundFileName(ListOfPackageItems, Item.SourceFileName, _ManagerListOfResourceSoundFiles(Counter).FileName)
                        End If
                    Next
                End If
            Next
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Dispatches on the runtime type's simple name, without its namespace. Author, DreamScript and
    ''' Wait hold no sound reference and return False at once. Any type not listed falls through to
    ''' the final False.
    ''' </summary>
    Public Function IsResourceSoundFileNameASoundFileNameInAnObject(ByVal ResourceSoundFileName As String, ByVal ObjectToCheck As Object) As Boolean
        Try
            Select Case ObjectToCheck.GetType().Name
                Case "Author"
                    Return False
                Case "DreamScript"
                    Return False
                Case "Schedule"
                    Dim Obj As Schedule = CType(ObjectToCheck, Schedule)
                    ' A Schedule matches when any of its items is of type "Sound" and that item's
                    ' sound file name equals the given name.
                    For Each Item As ScheduleItem In Obj.ScheduleItemList
                        If Item.ItemType = "Sound" Then
                            If Item.ItemSound.FileName = ResourceSoundFileName Then Return True
                        End If
                    Next
                Case "ScheduleItem"
                    Dim Obj As ScheduleItem = CType(ObjectToCheck, ScheduleItem)
                    If Obj.ItemType = "Sound" Then
                        If Obj.ItemSound.FileName = ResourceSoundFileName Then Return True
                    End If
                Case "ScheduleList"
                    Dim Obj As ScheduleList = CType(ObjectToCheck, ScheduleList)
                    ' ScheduleList uses Type and Sound, whereas Schedule uses ItemType and
                    ' ItemSound. The two branches read different properties for the same check.
                    For Each Item As ScheduleListItem In Obj.ItemList
                        If Item.Type = "Sound" Then
                            If Item.Sound.FileName = ResourceSoundFileName Then Return True
                        End If
                    Next
                Case "ScheduleListItem"
                    Dim Obj As ScheduleListItem = CType(ObjectToCheck, ScheduleListItem)
                    If Obj.Type = "Sound" Then
                        If Obj.Sound.FileName = ResourceSoundFileName Then Return True
                    End If
                Case "Sound"
                    Dim Obj As Sound = CType(ObjectToCheck, Sound)
                    If Obj.FileName = ResourceSoundFileName Then Return True
                Case "Wait"
                    Return False
            End Select
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Searches every sound reference the manager holds. It checks standalone Sound objects, items
    ''' nested in schedule lists, standalone schedule list items, items nested in schedules and
    ''' standalone schedule items. It returns True at the first exact file name match and False when
    ''' nothing refers to the name.
    ''' </summary>
    Public Function IsResourceSoundFileNameASoundFileNameAnyObjects(ByVal ResourceSoundFileName As String) As Boolean
        Try
            For Each Item As Sound In _ManagerListOfSounds
                If Item.FileName = ResourceSoundFileName Then Return True
            Next
            For Each Obj As ScheduleList In _ManagerListOfScheduleLists
                For Each Item As ScheduleListItem In Obj.ItemList
                    If Item.Type = "Sound" Then
                        If Item.Sound.FileName = ResourceSoundFileName Then Return True
                    End If
                Next
            Next
            For Each Item As ScheduleListItem In _ManagerListOfScheduleListItems
                If Item.Type = "Sound" Then
                    If Item.Sound.FileName = ResourceSoundFileName Then Return True
                End If
            Next
            For Each Obj As Schedule In _ManagerListOfSchedules
                For Each Item As ScheduleItem In Obj.ScheduleItemList
                    If Item.ItemType = "Sound" Then
                        If Item.ItemSound.FileName = ResourceSoundFileName Then Return True
                    End If
                Next
            Next
            For Each Item As ScheduleItem In _ManagerListOfScheduleItems
                If Item.ItemType = "Sound" Then
                    If Item.ItemSound.FileName = ResourceSoundFileName Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only if some ResourceSound item is still not ignored. Run after
    ''' ChangeResourceSoundPackageItemsToUseCurrentResourceSoundFiles, this tells whether the
    ''' package brings any resource sound the manager does not already have by hash.
    ''' </summary>
    Public Function DoesPackageContainResourceSounds(ByVal ListOfPackageItems As List(Of PackageItem)) As Boolean
        Try
            For Each Item As PackageItem In ListOfPackageItems
                If Item.Type = "ResourceSound" AndAlso Item.Ignore = False Then Return True
            Next
            Return False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

End Class
