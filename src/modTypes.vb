Imports System.Xml.Serialization
Imports System.IO
Imports System.Management
Imports System.Net

''' <summary>
''' Marked serializable because Clone copies the object through BinaryFormatter; every field here
''' and every field inherited from Common must also be serializable, or Clone reports the exception
''' and returns Nothing.
''' </summary>
<Serializable()> _
Public Class [Loop]
    Inherits Common

    Private _Name As String
    Private _XTimes As Integer
    Private _Count As Integer
    Private _ItemNameToLoopTo As String
    Private _Comments As String
    Private _IsASample As Boolean
    Private _DateCreated As DateTime
    Private _DateModified As DateTime
    ''' <summary>
    ''' Starts as an empty Version (0.0) rather than Nothing, so readers of SavedApplicationVersion
    ''' get a comparable value before anything assigns it.
    ''' </summary>
    Private _SavedApplicationVersion As New Version
    Private _BetaVersionIsOver As Boolean
    Private _IsCreatedFromBetaVersion As Boolean
    Private _FileNameSavedToFile As String

    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Public Property DateModified() As DateTime
        Get
            Return _DateModified
        End Get
        Set(ByVal Value As DateTime)
            _DateModified = Value
        End Set
    End Property

    Public Property XTimes() As Integer
        Get
            Return _XTimes
        End Get
        Set(ByVal Value As Integer)
            _XTimes = Value
        End Set
    End Property

    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal Value As Integer)
            _Count = Value
        End Set
    End Property

    Public Property ItemNameToLoopTo() As String
        Get
            Return _ItemNameToLoopTo
        End Get
        Set(ByVal Value As String)
            _ItemNameToLoopTo = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            _Comments = Value
        End Set
    End Property

    Public Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal Value As Boolean)
            _IsASample = Value
        End Set
    End Property

    Public Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal Value As DateTime)
            _DateCreated = Value
        End Set
    End Property

    Public Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal Value As Version)
            _SavedApplicationVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Makes a deep copy by writing the whole object graph to a memory stream and reading it back,
    ''' so the copy shares no reference-type fields with the original. On any failure the exception
    ''' goes to the shared handler and Nothing is returned, so callers must check for Nothing.
    ''' </summary>
    Public Function Clone() As [Loop]
        Try
            ' This fresh instance is replaced by the deserialized object below; only the
            ' deserialized one is returned.
            Dim LoopObject As New [Loop]
            Dim stream As New MemoryStream
            Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            'This is an object that is going to be serialised
            serializer.Serialize(stream, Me)
            'Set position to the beginning of the stream. Needs to be done always
            stream.Position = 0
            ' Deserialize returns Object, and the assignment depends on implicit narrowing to
            ' [Loop].
            LoopObject = serializer.Deserialize(stream)
            stream.Close()
            Return LoopObject
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal Value As Boolean)
            _BetaVersionIsOver = Value
        End Set
    End Property

    Public Property IsCreatedFromBetaVersion() As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal Value As Boolean)
            _IsCreatedFromBetaVersion = Value
        End Set
    End Property

    Public Property FileNameSavedToFile() As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(ByVal Value As String)
            _FileNameSavedToFile = Value
        End Set
    End Property
End Class

''' <summary>
''' Checks for newer releases by downloading small text files from a primary location, then a
''' secondary one when the first fails. The version file holds "version" or "version||message". The
''' information file holds "address||flag||betaFlag", split on the separator string below.
''' IsNewVersion must run on the same instance before DisplayNewVersionInformation, because the
''' second reads the _CurrentOnlineVersion that the first stores.
''' </summary>
Public Class ApplicationVersion
    ''' <summary>
    ''' Primary base location. Each file address is this base, then the application name, then the
    ''' file name, with no separator added. For an application named "Tool" that gives the base
    ''' followed by "ToolVersion.txt".
    ''' </summary>
    Private _VersionFileLocationOne As String = "https://www.update-site.example/AppVersions/"
    ''' <summary>
    ''' Fallback base location, tried only when the primary download returns "Error" or empty text.
    ''' </summary>
    Private _VersionFileLocationTwo As String = "https://www.update-mirror.example/versions/"
    Private _VersionFileName As String = "Version.txt"
    Private _VersionInformationFileName As String = "VersionInformation.txt"
    ''' <summary>
    ''' Filled as a side effect of Version.TryParse in the validation and comparison methods. It
    ''' stays Nothing until IsNewVersion has parsed a file, and DisplayNewVersionInformation calls
    ''' ToString on it.
    ''' </summary>
    Private _CurrentOnlineVersion As Version
    ''' <summary>
    ''' Value of the second field of the information file that forces the download page to open and
    ''' the application to exit.
    ''' </summary>
    Private _MustDownloadString As String = "m"
    ''' <summary>
    ''' Value of the second field of the information file that makes the update optional; any other
    ''' value is treated as no new version.
    ''' </summary>
    Private _MustNotDownloadString As String = "n"
    Private _VersionSeperatorString As String = "||"
    Private _BetaVersionIsOver As Boolean
    ''' <summary>
    ''' When True, IsNewVersion first runs the full four-file check and reports the result in a
    ''' message box.
    ''' </summary>
    Private _DebugMode As Boolean = False

    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal Value As Boolean)
            _BetaVersionIsOver = Value
        End Set
    End Property

    Public Property VersionFileName() As String
        Get
            Return _VersionFileName
        End Get
        Set(ByVal Value As String)
            _VersionFileName = Value
        End Set
    End Property

    Public Property VersionInformationFileName() As String
        Get
            Return _VersionInformationFileName
        End Get
        Set(ByVal Value As String)
            _VersionInformationFileName = Value
        End Set
    End Property

    Public Property MustDownloadString() As String
        Get
            Return _MustDownloadString
        End Get
        Set(ByVal Value As String)
            _MustDownloadString = Value
        End Set
    End Property

    Public Property MustNotDownloadString() As String
        Get
            Return _MustNotDownloadString
        End Get
        Set(ByVal Value As String)
            _MustNotDownloadString = Value
        End Set
    End Property

    Public Property VersionSeperatorString() As String
        Get
            Return _VersionSeperatorString
        End Get
        Set(ByVal Value As String)
            _VersionSeperatorString = Value
        End Set
    End Property

    ''' <summary>
    ''' Retrieves a file from a website
    ''' </summary>
    Public Function GetWebFile(ByVal WebAddress As String) As String
        ' A new WebClient is created per call. Any failure, such as a network error or bad
        ' address, is swallowed, and the literal text "Error" is returned.
        Try
            Dim webClient As New Net.WebClient
            Dim result As String = webClient.DownloadString(WebAddress)
            Return result
        Catch ex As Exception
            ' Callers test for this exact text and for empty text, so a remote file whose content
            ' is exactly "Error" reads the same as a failed download.
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Check if there is a new version avaliable
    ''' </summary>
    Public Function IsNewVersion(ByVal ApplicationName As String, ByVal ApplicationVersion As String, ByVal DisplayMessage As Boolean) As Boolean
        ' Returns True only when a version file was downloaded, parsed and is greater than
        ' ApplicationVersion. Download failures, parse failures and exceptions all return False,
        ' so "no update" and "could not check" look the same to the caller.
        Try
            If _DebugMode = True Then
                If AreAllVersionFilesCorrectAndWorking(Application.ProductName) = True Then
                    MessageBox.Show("All files are correct and working", "Correct", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("All files are not correct and working", "Not Correct", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' The primary location is tried first, and the secondary only when the primary gives
            ' "Error" or empty text.
            Dim WebText As String = GetWebFile(_VersionFileLocationOne & ApplicationName & _VersionFileName)
            If WebText = "Error" Or WebText = "" Then
                WebText = GetWebFile(_VersionFileLocationTwo & ApplicationName & _VersionFileName)
                If WebText = "Error" Or WebText = "" Then
                    Return False
                End If
            End If

            ' Validating first sets _CurrentOnlineVersion. A file whose version part does not
            ' parse ends here with False, before any message is shown.
            If IsOnlineVersionFileAValidVersionFile(WebText) = True Then
                Return IsVersionLatestVersion(ApplicationVersion, WebText, DisplayMessage)
            Else
                Return False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Displays the version information contained online if there is a new version avaliable
    ''' </summary>
    Public Sub DisplayNewVersionInformation(ByVal ApplicationName As String, ByVal DisplayNoNewVersion As Boolean)
        ' Downloads the information file, using the same primary-then-fallback order as
        ' IsNewVersion. It updates the beta setting, then acts on the flag field. All messages use
        ' _CurrentOnlineVersion, so this needs a prior successful IsNewVersion on this instance.
        Try
            Dim WebText As String = GetWebFile(_VersionFileLocationOne & ApplicationName & _VersionInformationFileName)

            If WebText = "Error" Or WebText = "" Then
                WebText = GetWebFile(_VersionFileLocationTwo & ApplicationName & _VersionInformationFileName)
                If WebText = "Error" Or WebText = "" Then
                    Exit Sub
                End If
            End If

            ' Field 0 is the download address, field 1 the download flag and field 2 the beta
            ' flag. With fewer than three fields the indexing below throws, and the catch block
            ' reports the exception.
            Dim WebTextArray As String() = Split(WebText, _VersionSeperatorString)

            ' CBool accepts text such as "True" or "False". The beta state is applied to all
            ' managed objects and to the saved settings before the flag is examined, so it changes
            ' even when no new version is announced.
            If CBool(WebTextArray(2)) = True Then
                ManagerObject.WriteBetaIsOverAttributeToAllObjects(True)
                ' Removal runs only after the attribute has been written, because it selects
                ' objects by that attribute.
                ManagerObject.RemoveAllObjectsFromListsWithBetaIsOverAttribute()
                My.Settings.IsBetaVersionOver = True
                My.Settings.Save()
            Else
                ManagerObject.WriteBetaIsOverAttributeToAllObjects(False)
                My.Settings.IsBetaVersionOver = False
                My.Settings.Save()
            End If


            ' Forced update: the message is shown first, then the page is opened, then End stops
            ' the whole process at once without running normal form closing.
            If WebTextArray(1) = _MustDownloadString Then
                MessageBox.Show(_CurrentOnlineVersion.ToString & " version of this application has been released and needs to be downloaded. This application will now exit and the download page will be displayed", "Released", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OpenDownloadPage(WebTextArray(0))
                End
            ElseIf WebTextArray(1) = MustNotDownloadString Then
                ' Only Yes opens the page; No and Cancel both just return.
                If MessageBox.Show(_CurrentOnlineVersion.ToString & " version of this application has been released. Do you wish to download it?", "Released", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    OpenDownloadPage(WebTextArray(0))
                End If
            Else
                ' A flag matching neither string counts as no new version, and the message appears
                ' only when the caller asks for it.
                If DisplayNoNewVersion = True Then
                    MessageBox.Show("There is no new version currently avaliable", "Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the download page if the address is a web address
    ''' </summary>
    Private Sub OpenDownloadPage(ByVal Address As String)
        ' Opens the address only when, after trimming, it is an absolute http or https URI. Any
        ' other text, including Nothing, relative paths or other schemes, is ignored without a
        ' message.
        Dim DownloadUri As Uri = Nothing
        If Address IsNot Nothing AndAlso Uri.TryCreate(Address.Trim(), UriKind.Absolute, DownloadUri) AndAlso (DownloadUri.Scheme = Uri.UriSchemeHttp OrElse DownloadUri.Scheme = Uri.UriSchemeHttps) Then
            ' The normalized AbsoluteUri is passed to explorer.exe as its argument, not the raw
            ' address text.
            Process.Start("explorer.exe", DownloadUri.AbsoluteUri)
        End If
    End Sub

    ''' <summary>
    ''' Checks if the online file is valid
    ''' </summary>
    Private Function IsOnlineVersionFileAValidVersionFile(ByVal OnlineVersionFile As String) As Boolean
        Dim WebVersion As String
        Dim WebMessage As String

        If OnlineVersionFile.IndexOf(_VersionSeperatorString) > -1 Then
            Dim WebTextArray As String() = Split(OnlineVersionFile, _VersionSeperatorString)
            WebVersion = WebTextArray(0)
            WebMessage = WebTextArray(1)
        Else
            WebVersion = OnlineVersionFile
        End If

        ' The parse result is stored in _CurrentOnlineVersion as well as being tested, so this
        ' call also sets the version later shown to the user.
        If Version.TryParse(WebVersion, _CurrentOnlineVersion) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks if the online version is a later version
    ''' </summary>
    Private Function IsVersionLatestVersion(ByVal ApplicationProductVersion As String, ByVal OnlineVersionFile As String, ByVal DisplayMessage As Boolean) As Boolean
        Dim CurrentVersion As New Version
        Dim WebVersion As String
        Dim WebMessage As String

        If OnlineVersionFile.IndexOf(_VersionSeperatorString) > -1 Then
            Dim WebTextArray As String() = Split(OnlineVersionFile, _VersionSeperatorString)
            WebVersion = WebTextArray(0)
            WebMessage = WebTextArray(1)
            If DisplayMessage = True Then
                ' The message after the separator is shown whether or not the online version turns
                ' out to be newer.
                MessageBox.Show(WebMessage, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            WebVersion = OnlineVersionFile
        End If

        ' The return value is ignored. The comparison below relies on the caller passing a
        ' parseable product version, and on the earlier validation having confirmed the online
        ' part.
        Version.TryParse(ApplicationProductVersion, CurrentVersion)
        Version.TryParse(WebVersion, _CurrentOnlineVersion)

        If _CurrentOnlineVersion > CurrentVersion Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checks if both version files and version information files are correct and working
    ''' </summary>
    Public Function AreAllVersionFilesCorrectAndWorking(ByVal ApplicationName As String) As Boolean
        ' Runs all four downloads every time, because each result is stored before the combined
        ' test. Returns True only when both version files and both information files pass.
        Try
            Dim location1IsGood As Boolean = CheckVersionFile(ApplicationName, _VersionFileLocationOne)
            Dim location2IsGood As Boolean = CheckVersionFile(ApplicationName, _VersionFileLocationTwo)
            Dim location1InformationIsGood As Boolean = CheckVersionInformationFile(ApplicationName, _VersionFileLocationOne)
            Dim location2InformationIsGood As Boolean = CheckVersionInformationFile(ApplicationName, _VersionFileLocationTwo)

            If location1IsGood = True AndAlso location2IsGood = True AndAlso location1InformationIsGood = True AndAlso location2InformationIsGood = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks if a version file (online) is correct and working
    ''' </summary>
    Public Function CheckVersionFile(ByVal ApplicationName As String, ByVal _VersionFileLocation As String) As Boolean
        ' Unlike IsNewVersion, this requires the whole file text to parse, so a file in the
        ' "version||message" form fails here. The parsed version must also be above 0.0.0.0. For
        ' example, "1.0" passes, while "0.0" fails because its missing build part compares lower
        ' than 0.
        Dim SiteVersion As New Version
        Dim CurrentVersion As New Version("0.0.0.0")

        Dim WebText As String = GetWebFile(_VersionFileLocation & ApplicationName & _VersionFileName)
        If WebText = "Error" Or WebText = "" Then
            Return False
        End If

        If Version.TryParse(WebText, SiteVersion) = True Then
            If SiteVersion > CurrentVersion Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checks if a version information file (online) is correct and working
    ''' </summary>
    Public Function CheckVersionInformationFile(ByVal ApplicationName As String, ByVal _VersionFileLocation As String) As Boolean
        ' Passes when the download succeeds and the second separated field equals one of the two
        ' download flags. Text without a separator throws on the index and returns False through
        ' the catch block. The address and beta fields are not inspected.
        Try
            Dim WebText As String = GetWebFile(_VersionFileLocation & ApplicationName & _VersionInformationFileName)
            If WebText = "Error" Or WebText = "" Then
                Return False
            End If
            Dim WebTextArray As String() = Split(WebText, _VersionSeperatorString)
            If WebTextArray(1) <> _MustDownloadString AndAlso WebTextArray(1) <> MustNotDownloadString Then
                Return False
            End If

            Return True
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function
End Class

''' <summary>
''' Serializable for the same reason as [Loop]: Clone copies it through BinaryFormatter, so every
''' field, including inherited ones, must be serializable.
''' </summary>
<Serializable()> _
Public Class Author
    Inherits Common

    Private _Name As String
    Private _Email As String
    Private _WebsiteAddress As String
    Private _Comments As String
    ''' <summary>
    ''' Starts as an empty Version rather than Nothing, like _SavedApplicationVersion, so Version
    ''' always returns a comparable object until it is reassigned.
    ''' </summary>
    Private _Version As New Version
    Private _IsASample As Boolean
    Private _DateCreated As DateTime
    Private _DateModified As DateTime
    Private _SavedApplicationVersion As New Version
    Private _BetaVersionIsOver As Boolean
    Private _IsCreatedFromBetaVersion As Boolean
    Private _IsLocked As Boolean
    Private _FileNameSavedToFile As String

    Public Sub New()
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Property Version() As Version
        Get
            Return _Version
        End Get
        Set(ByVal Value As Version)
            _Version = Value
        End Set
    End Property

    Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal Value As Boolean)
            _IsLocked = Value
        End Set
    End Property

    Public Property DateModified() As DateTime
        Get
            Return _DateModified
        End Get
        Set(ByVal Value As DateTime)
            _DateModified = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            _Email = Value
        End Set
    End Property

    Public Property WebsiteAddress() As String
        Get
            Return _WebsiteAddress
        End Get
        Set(ByVal Value As String)
            _WebsiteAddress = Value
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            _Comments = Value
        End Set
    End Property

    Public Property SavedApplicationVersion() As Version
        Get
            Return _SavedApplicationVersion
        End Get
        Set(ByVal Value As Version)
            _SavedApplicationVersion = Value
        End Set
    End Property

    Public Property IsASample() As Boolean
        Get
            Return _IsASample
        End Get
        Set(ByVal Value As Boolean)
            _IsASample = Value
        End Set
    End Property

    Public Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal Value As DateTime)
            _DateCreated = Value
        End Set
    End Property

    Public Property FileNameSavedToFile() As String
        Get
            Return _FileNameSavedToFile
        End Get
        Set(ByVal Value As String)
            _FileNameSavedToFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Deep copy through a binary round trip in memory, as in [Loop].Clone. On failure the
    ''' exception goes to the shared handler and Nothing is returned, so callers must check the
    ''' result.
    ''' </summary>
    Public Function Clone() As Author
        Try
            Dim AuthorObject As New Author
            Dim stream As New MemoryStream
            Dim serializer As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            'This is an object that is going to be serialised
            serializer.Serialize(stream, Me)
            'Set position to the beginning of the stream. Needs to be done always
            stream.Position = 0
            ' Deserialize returns Object, and the assignment depends on implicit narrowing to
            ' Author.
            AuthorObject = serializer.Deserialize(stream)
            stream.Close()
            Return AuthorObject
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Public Property BetaVersionIsOver() As Boolean
        Get
            Return _BetaVersionIsOver
        End Get
        Set(ByVal Value As Boolean)
            _BetaVersionIsOver = Value
        End Set
    End Property

    Public Property IsCreatedFromBetaVersion() As Boolean
        Get
            Return _IsCreatedFromBetaVersion
        End Get
        Set(ByVal Value As Boolean)
            _IsCreatedFromBetaVersion = Value
        End Set
    End Property
End Class
