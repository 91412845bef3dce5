''' <summary>
''' The samples shipped in src/Samples (copied into the application-data folder the way the start
''' command does) and the Resource Sounds that Options > Manage Resource Sounds adds and removes.
''' </summary>
<WindowThread>
Public Class SamplesAndSoundsTests

    Private Shared ReadOnly AppDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/AlriVio/CanLucidDream/"

    ''' <summary>
    ''' The repository's src/Samples folder, found upwards from the test assembly.
    ''' </summary>
    Private Shared Function SamplesFolder() As String
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(Folder, "src", "Samples"))
            Folder = Path.GetDirectoryName(Folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return Path.Combine(Folder, "src", "Samples")
    End Function

    ''' <summary>
    ''' Copies src/Samples into the application-data folder, leaving files already there alone.
    ''' </summary>
    Private Shared Sub InstallSamples()
        Dim Source As String = SamplesFolder()
        For Each SourceFile As String In Directory.GetFiles(Source, "*", SearchOption.AllDirectories)
            Dim Target As String = AppDataFolder & SourceFile.Substring(Source.Length + 1)
            Directory.CreateDirectory(Path.GetDirectoryName(Target))
            If Not File.Exists(Target) Then File.Copy(SourceFile, Target)
        Next
    End Sub

    ''' <summary>
    ''' A copy of the shipped two-second tone outside the application-data folder, as a user's own file.
    ''' </summary>
    Private Shared Function UserSoundFile() As String
        Dim UserFile As String = Path.Combine(Path.GetTempPath(), "Tone" & Guid.NewGuid.ToString("N") & ".wav")
        File.Copy(Path.Combine(SamplesFolder(), "Resources", "Sounds", "SampleTone.wav"), UserFile)
        Return UserFile
    End Function

    ''' <summary>
    ''' Copies the file into the resource folder and lists it, as Add File does.
    ''' </summary>
    Private Shared Function AddResourceSound(ByVal UserFile As String) As ResourceSound
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim FileName As String = ModuleManager.CommonActionsObject.GetFileNameFullFileNamePath(UserFile)
        File.Copy(UserFile, Manager.ManagerFolderPathToSoundsResourceFolder & FileName)
        Manager.ManagerAddResourceSoundToResourceSoundList(FileName, Manager.ManagerListOfResourceSoundFiles)
        Return Manager.GetResourceSoundFromResourceSoundList(FileName, Manager.ManagerListOfResourceSoundFiles)
    End Function

    <Fact>
    Public Sub TheSampleListsLoadAtStartAndHoldTheTwoNamedSamples()
        ' A fresh application-data folder: no lists of the user's own yet.
        If Directory.Exists(AppDataFolder) Then Directory.Delete(AppDataFolder, True)
        InstallSamples()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject

        ' FormOpening opens the ScheduleList sample, else the DreamScript sample.
        Assert.True(Manager.DoesScheduleListExist("Dream Garden ScheduleList - Sample"))
        Assert.True(Manager.DoesDreamScriptExist("DreamScript - Sample"))

        ' Its items refer to the other samples, and its Sound's file is in the resource folder,
        ' so no item is left out when it plays.
        Dim SampleList As ScheduleList = Manager.ManagerGetScheduleListFromListOfScheduleLists("Dream Garden ScheduleList - Sample", False)
        Assert.True(SampleList.IsASample)
        Assert.Contains(SampleList.ItemList, Function(Item) Item.Type = "DreamScript" AndAlso Item.DreamScript.Name = "DreamScript - Sample")
        Dim SoundItem As ScheduleListItem = SampleList.ItemList.Single(Function(Item) Item.Type = "Sound")
        Assert.True(ModuleManager.CommonActionsObject.DoesFileExist(Manager.ManagerFolderPathToSoundsResourceFolder & SoundItem.Sound.FileName))

        ' Every one of the nine lists was filled from its sample list.
        Assert.Contains(Manager.ManagerListOfAuthors, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfDreamScripts, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfSounds, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfWaits, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfSchedules, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfScheduleItems, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfScheduleLists, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ManagerListOfScheduleListItems, Function(Item) Item.IsASample)
        Assert.Contains(Manager.ListOfCountTechniqueObjects, Function(Item) Item.IsASample)
    End Sub

    <Fact>
    Public Sub ReloadingTheSamplesWhileTheyAreListedLeavesOneCopyOfEach()
        InstallSamples()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim AuthorNames As String() = Manager.ManagerGetListOfAuthorNames().ToArray
        Dim Unexpected As New List(Of String)

        ' Authors > Reload Samples, Yes.
        Using Answerer As Timer = AnswerDialogs(New Queue(Of String)({"Yes"}), Unexpected)
            Dim Authors As New FormListOfAuthors
            Authors.Show()
            CType(Member(Authors, "ButtonReloadSamples"), Button).PerformClick()
            Authors.Close()
        End Using

        Assert.Empty(Unexpected)
        Assert.Equal(AuthorNames, Manager.ManagerGetListOfAuthorNames().ToArray)
    End Sub

    <Fact>
    Public Sub AnAddedResourceSoundIsCopiedAndListedWithItsLength()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim UserFile As String = UserSoundFile()

        Assert.True(Manager.ManagerCheckIfFileIsAValidAudioFile(UserFile))
        Dim Added As ResourceSound = AddResourceSound(UserFile)

        Assert.Equal(Manager.ManagerFolderPathToSoundsResourceFolder & Path.GetFileName(UserFile), Added.FullFileName)
        Assert.True(ModuleManager.CommonActionsObject.DoesFileExist(Added.FullFileName))
        Assert.Equal(2.0, Added.Duration, 1)
    End Sub

    <Fact>
    Public Sub AFileThatIsNotASoundIsNotAValidAudioFile()
        ModuleManager.StartUp()
        Dim NotASound As String = Path.Combine(Path.GetTempPath(), "NotASound" & Guid.NewGuid.ToString("N") & ".wav")
        File.WriteAllText(NotASound, "This is text, not a sound.")

        Assert.False(ModuleManager.ManagerObject.ManagerCheckIfFileIsAValidAudioFile(NotASound))
    End Sub

    <Fact>
    Public Sub RemoveAndClearDeleteOnlyTheCopiesInTheResourceFolder()
        ModuleManager.StartUp()
        Dim Manager As Manager = ModuleManager.ManagerObject
        Dim FirstUserFile As String = UserSoundFile()
        Dim SecondUserFile As String = UserSoundFile()
        Dim First As ResourceSound = AddResourceSound(FirstUserFile)
        Dim Second As ResourceSound = AddResourceSound(SecondUserFile)

        Manager.RemoveResourceSoundViaFullName(First.FullFileName, Manager.ManagerListOfResourceSoundFiles)
        Assert.DoesNotContain(First, Manager.ManagerListOfResourceSoundFiles)
        Assert.False(ModuleManager.CommonActionsObject.DoesFileExist(First.FullFileName))
        Assert.True(File.Exists(FirstUserFile))

        Manager.ClearResourceSoundList(Manager.ManagerListOfResourceSoundFiles)
        Assert.Empty(Manager.ManagerListOfResourceSoundFiles)
        Assert.False(ModuleManager.CommonActionsObject.DoesFileExist(Second.FullFileName))
        Assert.True(File.Exists(SecondUserFile))
    End Sub

End Class
