Imports System.Reflection
Imports System.Threading

''' <summary>
''' Options > Settings' OK storing the chosen voice, speed and volume, and Options > Test Speech's
''' Play button, each through the form's own button. No path here reaches a message box.
''' </summary>
<WindowThread>
Public Class SpeechTests

    Private Const AnyMember As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ' CanLucidDream.My.MySettings is Friend, so My.Settings is reached by reflection.
    Private Shared Function Settings() As Object
        Return GetType(FormOpening).Assembly.GetType("CanLucidDream.My.MySettings").GetProperty("Default", AnyMember).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' The Manager started, a voice the forms accept in the settings and, as at the program's
    ''' start, a synthesizer made on a thread with a window context (completions are sent there).
    ''' </summary>
    Private Shared Sub Prepare()
        If SynchronizationContext.Current Is Nothing OrElse Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        If ModuleManager.SpeechSynthesizerObject Is Nothing Then ModuleManager.SpeechSynthesizerObject = New System.Speech.Synthesis.SpeechSynthesizer
        ModuleManager.StartUp()
        Settings.Item("Voice") = "English (Great Britain)"
        Settings.Item("Speed") = 10
        Settings.Item("Volume") = 100
    End Sub

    Private Shared Function Control(Form As Form, Name As String) As Object
        Return Form.GetType().GetProperty(Name, AnyMember).GetValue(Form)
    End Function

    Private Shared Function RunUntil(Condition As Func(Of Boolean), Seconds As Integer) As Boolean
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do Until Condition() OrElse Now > Deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return Condition()
    End Function

    <Fact>
    Public Sub SettingsOkStoresTheVoiceChosenFromItsListWithSpeedAndVolumeAndMarksTheSettingsSet()
        Prepare()
        ModuleManager.ManagerObject.ManagerSettingsAreSet = False
        Dim Form As New FormSettings
        Form.Show()
        Application.DoEvents()
        Dim Voices As ComboBox = CType(Control(Form, "comboVoice"), ComboBox)
        ' Load fills the list with the installed voices; one other than the stored one is chosen.
        Dim Chosen As String = Voices.Items.Cast(Of String)().First(Function(v) v <> "English (Great Britain)")
        Voices.SelectedItem = Chosen
        CType(Control(Form, "Speed"), NumericUpDown).Value = 3
        CType(Control(Form, "Volume"), NumericUpDown).Value = 70

        CType(Control(Form, "buttonOK"), Button).PerformClick()

        Assert.Equal(Chosen, CStr(Settings.Item("Voice")))
        Assert.Equal(3, CInt(Settings.Item("Speed")))
        Assert.Equal(70, CInt(Settings.Item("Volume")))
        Assert.True(ModuleManager.ManagerObject.ManagerSettingsAreSet)
        Assert.True(Form.IsDisposed)
        Prepare()
    End Sub

    <Fact>
    Public Sub TestSpeechPlayReadsStopPlayWhileSpeakingAndPlayAgainAfter()
        Prepare()
        Dim Form As New FormTestSpeech
        Form.Show()
        Application.DoEvents()
        Dim ButtonPlay As Button = CType(Control(Form, "ButtonPlay"), Button)
        CType(Control(Form, "TextBoxTestText"), TextBox).Text = "Hello there."

        ButtonPlay.PerformClick()
        Assert.Equal("Stop Play", ButtonPlay.Text)

        Assert.True(RunUntil(Function() ButtonPlay.Text = "Play", 15))
        Form.Close()
    End Sub

End Class
