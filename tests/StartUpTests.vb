''' <summary>
''' The start-up that FormOpening_Load runs: the Manager's folders, the registration key and the lists.
''' </summary>
<WindowThread>
Public Class StartUpTests

    <Fact>
    Public Sub StartUpCreatesTheFoldersAndTheRegistrationKey()
        ModuleManager.StartUp()
        Dim AppData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\AlriVio\CanLucidDream"
        Assert.True(Directory.Exists(AppData & "\Authors"))
        Assert.True(File.Exists(ModuleManager.RegistrationObject.RegistrationKeyFileName))
        Assert.False(ModuleManager.RegistrationObject.IsApplicationRegistered)
        Assert.NotNull(ModuleManager.ApplicationSettingsObject)
    End Sub

End Class
