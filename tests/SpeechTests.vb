''' <summary>
''' Options > Settings' OK storing the chosen voice, speed and volume, and Options > Test Speech's
''' Play button, each through the form's own button. No path here reaches a message box.
''' </summary>
<WindowThread>
Public Class SpeechTests

    ''' <summary>
    ''' The Manager started and a voice the forms accept in the settings.
    ''' </summary>
    Private Shared Sub Prepare()
        UseWindowContext()
        ModuleManager.StartUp()
        StoreTestVoice()
    End Sub

    <Fact>
    Public Sub SettingsOkStoresTheVoiceChosenFromItsListWithSpeedAndVolumeAndMarksTheSettingsSet()
        Prepare()
        ModuleManager.ManagerObject.ManagerSettingsAreSet = False
        Dim Form As New FormSettings
        Form.Show()
        Application.DoEvents()
        Dim Voices As ComboBox = CType(Member(Form, "comboVoice"), ComboBox)
        ' Load fills the list with the installed voices; one other than the stored one is chosen.
        Dim Chosen As String = Voices.Items.Cast(Of String)().First(Function(v) v <> "English (Great Britain)")
        Voices.SelectedItem = Chosen
        CType(Member(Form, "Speed"), NumericUpDown).Value = 3
        CType(Member(Form, "Volume"), NumericUpDown).Value = 70

        CType(Member(Form, "buttonOK"), Button).PerformClick()

        Assert.Equal(Chosen, CStr(ProgramSettings.Item("Voice")))
        Assert.Equal(3, CInt(ProgramSettings.Item("Speed")))
        Assert.Equal(70, CInt(ProgramSettings.Item("Volume")))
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
        Dim ButtonPlay As Button = CType(Member(Form, "ButtonPlay"), Button)
        CType(Member(Form, "TextBoxTestText"), TextBox).Text = "Hello there."

        ButtonPlay.PerformClick()
        Assert.Equal("Stop Play", ButtonPlay.Text)

        Assert.True(RunUntil(Function() ButtonPlay.Text = "Play", 15))
        Form.Close()
    End Sub

End Class
