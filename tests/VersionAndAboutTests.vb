Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Reflection

''' <summary>
''' About > About: formAbout shows the program's assembly information and its registration state.
''' About > Check for New Version: ApplicationVersion.IsNewVersion reads the version file from the
''' update site over HTTPS, which the UpdateSite stand-in serves as the program's HTTP proxy (CONNECT,
''' then TLS under its own certificate, trusted here alone). Only the paths with DisplayMessage False,
''' which show no message box.
''' </summary>
<WindowThread>
Public Class VersionAndAboutTests

    ' The program passes Application.ProductName and Application.ProductVersion, read from its assembly.
    Private ReadOnly ProductName As String = GetType(ApplicationVersion).Assembly.GetCustomAttribute(Of AssemblyProductAttribute)().Product
    Private ReadOnly ProductVersion As Version = GetType(ApplicationVersion).Assembly.GetName().Version

    <Fact>
    Public Sub AboutShowsTheAssemblyInformationAndTheRegistrationState()
        ModuleManager.StartUp()
        Dim ProgramAssembly As Assembly = GetType(ApplicationVersion).Assembly
        Dim About As New formAbout
        Try
            About.Show()
            Assert.Equal(ProductName, About.Controls.Find("textTitle", True)(0).Text)
            Assert.Equal(ProgramAssembly.GetCustomAttribute(Of AssemblyCompanyAttribute)().Company, About.Controls.Find("textCompany", True)(0).Text)
            Assert.Equal(ProgramAssembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright, About.Controls.Find("textCopyright", True)(0).Text)
            Assert.Equal(ProductVersion.ToString, About.Controls.Find("textVersion", True)(0).Text)
            Assert.Equal(ProgramAssembly.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description, About.Controls.Find("textDescription", True)(0).Text)
            Assert.Equal("False", About.Controls.Find("textRegistered", True)(0).Text)
        Finally
            About.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForNewVersionComparesTheSiteVersionWithTheProgramVersion()
        Dim Site As String = StartUpdateSite()
        Try
            File.WriteAllText(Path.Combine(Site, ProductName & "Version.txt"), ProductVersion.ToString)
            Assert.False(ModuleManager.ApplicationVersionObject.IsNewVersion(ProductName, ProductVersion.ToString, False))
            Assert.Contains("CONNECT www.update-site.example:443 ", _Site.StandardOutput.ReadLine())

            File.WriteAllText(Path.Combine(Site, ProductName & "Version.txt"), New Version(ProductVersion.Major + 1, 0, 0, 0).ToString)
            Assert.True(ModuleManager.ApplicationVersionObject.IsNewVersion(ProductName, ProductVersion.ToString, False))
        Finally
            StopUpdateSite()
        End Try
    End Sub

    <Fact>
    Public Sub CheckForNewVersionUsesTheMirrorAndIgnoresWhatIsNotAVersion()
        Dim Site As String = StartUpdateSite()
        Try
            ' First address not found: the mirror's version file is used.
            Dim Mirror As String = Path.Combine(Site, "www.update-mirror.example", "versions")
            Directory.CreateDirectory(Mirror)
            File.WriteAllText(Path.Combine(Mirror, ProductName & "Version.txt"), New Version(ProductVersion.Major + 1, 0, 0, 0).ToString)
            Assert.True(ModuleManager.ApplicationVersionObject.IsNewVersion(ProductName, ProductVersion.ToString, False))

            ' A version file that is not a version at the first address: no new version, the mirror is not asked.
            File.WriteAllText(Path.Combine(Site, ProductName & "Version.txt"), "not a version")
            Assert.False(ModuleManager.ApplicationVersionObject.IsNewVersion(ProductName, ProductVersion.ToString, False))
        Finally
            StopUpdateSite()
        End Try

        ' No site at all (nothing listens on the proxy's port): no new version.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & FreePort())
        Try
            Assert.False(ModuleManager.ApplicationVersionObject.IsNewVersion(ProductName, ProductVersion.ToString, False))
        Finally
            WebRequest.DefaultWebProxy = _SavedProxy
        End Try
    End Sub

#Region "UpdateSite stand-in"

    Private _Site As Process
    Private _SavedProxy As IWebProxy = WebRequest.DefaultWebProxy
    Private _SavedValidation As RemoteCertificateValidationCallback

    ''' <summary>
    ''' Starts UpdateSite.exe on a free loopback port with an empty temp folder, makes it the proxy
    ''' that WebClient uses, trusts its certificate (by thumbprint; any other only as the platform
    ''' decides), and returns the folder.
    ''' </summary>
    Private Function StartUpdateSite() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Dim Port As Integer = FreePort()
        Dim StartInfo As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateSite.exe") & """ " & Port & " """ & Folder & """")
        StartInfo.UseShellExecute = False
        StartInfo.RedirectStandardOutput = True
        _Site = Process.Start(StartInfo)
        Assert.StartsWith("UpdateSite stand-in", _Site.StandardOutput.ReadLine())
        Dim Thumbprint As String = _Site.StandardOutput.ReadLine().Split(" "c).Last()
        _SavedValidation = ServicePointManager.ServerCertificateValidationCallback
        ServicePointManager.ServerCertificateValidationCallback =
            Function(Sender, Certificate, Chain, Errors) Errors = SslPolicyErrors.None OrElse
                (Certificate IsNot Nothing AndAlso Certificate.GetCertHashString() = Thumbprint)
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        Return Folder
    End Function

    Private Sub StopUpdateSite()
        WebRequest.DefaultWebProxy = _SavedProxy
        ServicePointManager.ServerCertificateValidationCallback = _SavedValidation
        If _Site IsNot Nothing AndAlso Not _Site.HasExited Then _Site.Kill()
        _Site = Nothing
    End Sub

    Private Function FreePort() As Integer
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, IPEndPoint).Port
        Listener.Stop()
        Return Port
    End Function

#End Region

End Class
