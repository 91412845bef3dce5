''' <summary>
''' Lets the user choose a speech voice, volume and speed, then stores them in My.Settings and
''' applies them to the shared speech synthesizer. On load, the voice list is filled from the
''' installed voices. The saved values are restored only once the manager reports that settings are
''' set; otherwise volume 100 and speed -4 are used. OK checks that a voice is chosen and valid
''' before saving, and then marks the settings as set. That flag is what makes later loads restore
''' the saved values.
''' </summary>
Public Class FormSettings
    ''' <summary>
    ''' Starts True; in this class only ChangeSettings clears it.
    ''' </summary>
    Private _FirstTimeSetup As Boolean = True

    Private Sub FormSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Display form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChangeSettings()
        Try
            ' Clears the flag before showing, so the form opens with it False.
            _FirstTimeSetup = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Load form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The title joins the product name, version and registration message, e.g. "Name 1.0"
            ' plus any message text.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            Dim VoiceList As List(Of String)
            VoiceList = CommonActionsObject.ReturnAllSpeechSynthesisVoices
            ' Clearing first keeps entries from doubling if the form loads again.
            comboVoice.Items.Clear()
            For index = 0 To VoiceList.Count - 1
                comboVoice.Items.Add(VoiceList.Item(index))
            Next index
            ' The flag is set by a successful OK, so after the first save the stored voice, volume
            ' and speed are restored instead of the defaults.
            If ManagerObject.ManagerSettingsAreSet Then
                comboVoice.Text = My.Settings.Voice
                Volume.Value = My.Settings.Volume
                Speed.Value = My.Settings.Speed
            Else
                Volume.Value = 100
                Speed.Value = -4
            End If
            ' Centring and tab order run after the controls are filled, so they act on the
            ' finished layout.
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Close window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Try
            ' A caller using ShowDialog can tell a cancel from a save by this result.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Launch details screen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub buttonDetails_Click(sender As Object, e As EventArgs) Handles buttonDetails.Click
        Try
            ' Details needs a voice name, so an empty choice only shows a message.
            If comboVoice.Text = "" Then
                MessageBox.Show("Please select a voice", "Voice", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                FormVoiceDetails.LoadVoiceToComboBox(comboVoice.Text)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Save and process settings
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        Try
            If comboVoice.Text = "" Then
                MessageBox.Show("Please select a voice", "Voice", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' An invalid voice stops here with nothing saved, and the form stays open for
                ' another choice.
                If Not IsVoiceValid(comboVoice.Text) Then
                    MessageBox.Show("The Voice selected is not installed or is disabled. Please select a different voice", "Voice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Values are saved first and then read back from My.Settings, so the synthesizer
                ' and the stored settings hold the same voice, rate and volume.
                My.Settings.Voice = comboVoice.Text
                My.Settings.Volume = Volume.Value
                My.Settings.Speed = Speed.Value
                SpeechSynthesizerObject.SelectVoice(My.Settings.Voice)
                SpeechSynthesizerObject.Rate = My.Settings.Speed
                SpeechSynthesizerObject.Volume = My.Settings.Volume
                ManagerObject.ManagerSettingsAreSet = True
                ' The OK result tells a ShowDialog caller that new settings were saved and
                ' applied.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
