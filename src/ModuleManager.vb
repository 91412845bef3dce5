Imports System.Speech.Synthesis

''' <summary>
''' The objects that the whole application shares, and the start-up of the Manager.
''' </summary>
Public Module ModuleManager

    Public CommonActionsObject As New CommonActions
    Public SerializationClassLibraryObject As New SerializationClassLibrary.SerializationClass
    Public RegistrationObject As New Registration
    Public SpeechSynthesizerObject As New SpeechSynthesizer
    Public ApplicationVersionObject As New ApplicationVersion
    Public ManagerObject As Manager
    Public ApplicationSettingsObject As Settings

    ''' <summary>
    ''' Create the Manager (and its folders), check the registration and load the settings and all lists of objects.
    ''' </summary>
    Public Sub StartUp()
        Try
            ManagerObject = New Manager
            RegistrationObject.CheckApplicationRegistrationKey()
            ManagerObject.SetupSettings()
            ManagerObject.LoadMySettings()
            ManagerObject.LoadAllSampleMD5HashValues()
            ManagerObject.LoadAllListsOfObjects()
            ManagerObject.LoadAllListsOfSampleObjects()
            ManagerObject.ManagerLoadAllObjectsFromFileToList()
            ManagerObject.ManagerLoadAllSoundFilenamesFromResourceFolder()
            If ManagerObject.ManagerRefreshAllObjectsOnApplicationStartup Then ManagerObject.RefreshAllObjects()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Set the voice, rate and volume of a synthesizer, from My.Settings or from the values given.
    ''' </summary>
    Public Function SetupSettingsForSpeechSynthesizerObject(ByVal Synthesizer As SpeechSynthesizer, ByVal Voice As String, ByVal Rate As Integer, ByVal Volume As Integer, ByVal UseApplicationSettings As Boolean) As Boolean
        Try
            If UseApplicationSettings Then
                Voice = My.Settings.Voice
                Rate = My.Settings.Speed
                Volume = My.Settings.Volume
            End If
            If Not IsVoiceValid(Voice) Then
                MessageBox.Show("The Voice " & Voice & " is not installed or is disabled. Please select a different voice in Options > Settings", "Voice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Synthesizer.SelectVoice(Voice)
            Synthesizer.Rate = Rate
            Synthesizer.Volume = Volume
            Return True
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True where the voice is installed and enabled.
    ''' </summary>
    Public Function IsVoiceValid(ByVal Name As String) As Boolean
        Try
            Dim VoiceNames As List(Of String) = CommonActionsObject.ReturnAllSpeechSynthesisVoices()
            Return Not String.IsNullOrEmpty(Name) AndAlso VoiceNames IsNot Nothing AndAlso VoiceNames.Contains(Name)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tell the user that playing this object needs a registered copy.
    ''' </summary>
    Public Sub DisplaySimpleUnregisteredMessage(ByVal IncludeWebsiteAddress As Boolean)
        Try
            Dim Message As String = "This object can only be played in a registered copy of " & Application.ProductName & ". Please register under About > Register."
            If IncludeWebsiteAddress Then Message &= " " & RegistrationObject.WebsiteAddress
            MessageBox.Show(Message, "Registration", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Module
