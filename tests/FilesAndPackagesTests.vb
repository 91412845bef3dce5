''' <summary>
''' Saved files (the Manager's .lst lists), the registration key file and packages (.pgf), through the Manager's own functions,
''' and File > Open of an Author from its file, through the main window's menu and the editor's OK.
''' </summary>
<WindowThread>
Public Class FilesAndPackagesTests

    <Fact>
    Public Sub AddedAuthorIsInTheListFileReadAtTheNextStart()
        ModuleManager.StartUp()
        Dim Name As String = "Author " & Guid.NewGuid().ToString("N")
        ModuleManager.ManagerObject.ManagerAddAuthorToAuthorList(NewAuthor(Name), False, True)

        ' A restart: a new Manager reads the lists written on the add.
        ModuleManager.ManagerObject = New Manager
        ModuleManager.ManagerObject.LoadAllListsOfObjects()
        Assert.Contains(Name, ModuleManager.ManagerObject.ManagerGetListOfAuthorNames())
    End Sub

    <Fact>
    Public Sub SavedAuthorListReadsBackAndOtherFilesAreRefused()
        ModuleManager.StartUp()
        Dim Folder As String = ModuleManager.ManagerObject.ManagerFolderPathToAuthorFolder
        Dim ListFile As String = Folder & "Saved " & Guid.NewGuid().ToString("N") & ".lst"
        Dim Saved As New List(Of Author) From {NewAuthor("First"), NewAuthor("Second")}
        ModuleManager.ManagerObject.SaveAuthorListToFile(ListFile, Saved)
        Dim Loaded As List(Of Author) = ModuleManager.ManagerObject.LoadAuthorListFromFile(ListFile)
        Assert.Equal(New String() {"First", "Second"}, Loaded.Select(Function(a) a.Name).ToArray())

        ' A single object, a list of another type and a plain file are not an Author list.
        Dim ObjectFile As String = Folder & "Single " & Guid.NewGuid().ToString("N") & ".atf"
        ModuleManager.ManagerObject.SaveAuthorToFile(ObjectFile, NewAuthor("Single"), Application.ProductVersion)
        Assert.Null(ModuleManager.ManagerObject.LoadAuthorListFromFile(ObjectFile))
        Assert.Null(ModuleManager.ManagerObject.LoadWaitListfromFile(ListFile))
        Dim TextFile As String = Folder & "Text " & Guid.NewGuid().ToString("N") & ".lst"
        File.WriteAllText(TextFile, "not a list")
        Assert.Null(ModuleManager.ManagerObject.LoadAuthorListFromFile(TextFile))
    End Sub

    <Fact>
    Public Sub RegistrationCheckOnAFreshFolderWritesTheKeyAndStaysUnregistered()
        ModuleManager.StartUp()
        Dim KeyFile As String = ModuleManager.RegistrationObject.RegistrationKeyFileName
        If File.Exists(KeyFile) Then File.Delete(KeyFile)
        ModuleManager.RegistrationObject.CheckApplicationRegistrationKey()
        Assert.True(File.Exists(KeyFile))
        Assert.False(ModuleManager.RegistrationObject.IsApplicationRegistered)

        ' A wrong key stored in the file is not accepted at the next check.
        ModuleManager.RegistrationObject.RegistrationKeyObject.RegistrationKey = "ABCD-1234-WRONG"
        ModuleManager.RegistrationObject.SaveRegistrationKeyObjectToFile(ModuleManager.RegistrationObject.RegistrationKeyObject)
        ModuleManager.RegistrationObject.CheckApplicationRegistrationKey()
        Assert.False(ModuleManager.RegistrationObject.IsApplicationRegistered)
        Assert.Equal(ModuleManager.RegistrationObject.RegistrationNotRegisteredMessage, ModuleManager.RegistrationObject.RegistrationMessage)
    End Sub

    <Fact>
    Public Sub SoundPackageHoldsTheSoundAndItsResourceSoundAndOpensBack()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim SoundFileName As String = "tone " & Guid.NewGuid().ToString("N") & ".wav"
        ' Any bytes will do: the package copies the file, it does not play it.
        File.WriteAllBytes(Manager.ManagerFolderPathToSoundsResourceFolder & SoundFileName, New Byte() {1, 2, 3, 4, 5})
        Dim SoundObject As New Sound
        SoundObject.Name = "Packaged " & Guid.NewGuid().ToString("N")
        SoundObject.FileName = SoundFileName
        Dim PackageFile As String = Manager.ManagerFolderPathToPackagesFolder & SoundObject.Name & ".pgf"

        Dim FilesBefore As String() = Directory.GetFiles(Manager.ManagerFolderPathToPackagesFolder, "*", SearchOption.AllDirectories)
        Manager.CreatePackageFromObject(PackageFile, SoundObject)
        Assert.True(Manager.VerifyPackage(PackageFile))
        ' The folder that the package was put together in is gone: only the package is new.
        Assert.EndsWith(SoundObject.Name & ".pgf", Assert.Single(Directory.GetFiles(Manager.ManagerFolderPathToPackagesFolder, "*", SearchOption.AllDirectories).Except(FilesBefore)))

        ' The steps of OpenAndExtractPackage before AddPackageItemsToLists (which asks the user).
        Dim Destination As String = Manager.ManagerFolderPathToPackagesFolder & "Opened " & Guid.NewGuid().ToString("N") & "\"
        ModuleManager.CommonActionsObject.ExtractZipArchive(PackageFile, Destination)
        Dim Items As New List(Of PackageItem)
        For Each Entry As System.IO.Compression.ZipArchiveEntry In ModuleManager.CommonActionsObject.ReturnListOfAllFilesInZipArchive(PackageFile)
            Items.Add(Manager.GetPackageItemFromFileName(Destination & Entry.FullName))
        Next

        Dim SoundItem As PackageItem = Items.Single(Function(i) i.Type = "Sound")
        Assert.Equal(SoundObject.Name, SoundItem.Sound.Name)
        Assert.Equal(SoundFileName, SoundItem.Sound.FileName)
        Dim ResourceItem As PackageItem = Items.Single(Function(i) i.Type = "ResourceSound")
        Assert.True(File.Exists(ResourceItem.SourceFullFilePath))
        Assert.Equal(Manager.ManagerFolderPathToSoundsResourceFolder & SoundFileName, ResourceItem.DestinationFullFilePath)
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAPackageFailsVerification()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject
        ' A zip with no entry under a package folder.
        Dim ZipFile As String = Manager.ManagerFolderPathToPackagesFolder & "Other " & Guid.NewGuid().ToString("N") & ".pgf"
        Dim TextFile As String = Manager.ManagerFolderPathToPackagesFolder & "Other.txt"
        File.WriteAllText(TextFile, "text")
        ModuleManager.CommonActionsObject.CreateZipArchive(ZipFile)
        ModuleManager.CommonActionsObject.AddFileToZipArchive(ZipFile, TextFile, "Other\Other.txt")
        Assert.False(Manager.VerifyPackage(ZipFile))
    End Sub

    <Fact>
    Public Sub ATakenDatedFolderForAnOpenedPackageIsGivenTheNextFreeName()
        ModuleManager.StartUp()
        ' As OpenAndExtractPackage names its folder, under a folder of this test's own.
        Dim Start As String = ModuleManager.ManagerObject.ManagerFolderPathToPackagesFolder & "Test " & Guid.NewGuid().ToString("N") & "\"
        Dim Folder As String = ModuleManager.CommonActionsObject.CalculateFolderNameWithDateAndTime(Start)
        Directory.CreateDirectory(Folder)
        Assert.Equal(Folder.TrimEnd("\"c) & "(1)\", ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFolderName(Folder))
    End Sub

    <Fact>
    Public Sub AuthorOpenedFromItsFileAndAddedToTheListIsRenamedInTheEditorInPlaceOfTheAddedEntry()
        Dim Window As FormOpening = MainWindow()
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim Name As String = "Ann " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Manager.SaveAuthorToFile(Manager.ManagerFolderPathToAuthorFolder & Name & ".atf", NewAuthor(Name), Application.ProductVersion)
        Dim Unexpected As New List(Of String)

        ' File > Open > Author: not from the list, this file (the dialog opens in the Authors folder), added to the list.
        Using Answerer As Timer = AnswerDialogs(New Queue(Of String)({"No", Name & ".atf", "Yes"}), Unexpected)
            CType(Member(Window, "ToolStripMenuOpenAuthor"), ToolStripMenuItem).PerformClick()
            Dim Editor As FormAuthor = Application.OpenForms.OfType(Of FormAuthor)().Single()
            CType(Member(Editor, "TextBoxAuthorName"), TextBox).Text = Name & " Renamed"
            CType(Member(Editor, "ButtonOK"), Button).PerformClick()
        End Using

        Assert.Empty(Unexpected)
        Assert.Equal(1, Manager.ManagerListOfAuthors.Where(Function(a) a.Name = Name & " Renamed").Count)
        Assert.Equal(-1, Manager.ManagerGetIndexOfAuthorInAuthorList(Name))
        ' The list file is written on OK, not only at exit.
        Dim Saved As List(Of Author) = Manager.LoadAuthorListFromFile(Manager.ManagerFolderPathToAuthorFolder & "AuthorsList.lst")
        Assert.Equal(1, Saved.Where(Function(a) a.Name = Name & " Renamed").Count)
    End Sub

End Class
