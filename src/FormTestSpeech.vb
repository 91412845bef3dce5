' A test window that speaks typed text with a chosen voice, speed and volume through one
' SpeechSynthesizer owned by the form. Load creates the synthesizer, subscribes to SpeakCompleted
' and fills the controls from saved settings. The Play button starts or cancels asynchronous
' speech, and its caption serves as the play state. The completion handler resets the caption only
' for the latest prompt, and closing the form unhooks, cancels and disposes the synthesizer.
Imports System.Speech.Synthesis

Public Class FormTestSpeech

    Dim TestSpeechSpeechSynthesizerObject As SpeechSynthesizer
    ''' <summary>
    ''' Holds the prompt returned by the most recent SpeakAsync or SpeakSsmlAsync call, so
    ''' completion events from earlier, cancelled prompts can be told apart.
    ''' </summary>
    Dim CurrentTestPrompt As Prompt

    Private Sub FormTestSpeech_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TestSpeechSpeechSynthesizerObject = New SpeechSynthesizer
        Try

            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            AddHandler TestSpeechSpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete

            Dim Voices As List(Of String)
            Voices = CommonActionsObject.ReturnAllSpeechSynthesisVoices()

            comboVoice.Items.Clear()
            For Count = 0 To Voices.Count - 1
                comboVoice.Items.Add(Voices(Count))
            Next
            comboVoice.Text = My.Settings.Voice

            Volume.Value = My.Settings.Volume
            Speed.Value = My.Settings.Speed

            'Centre the form
            CommonActionsObject.SetFormToCenter(Me)

            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SpeachComplete(sender As Object, e As System.Speech.Synthesis.SpeakCompletedEventArgs)
        Try
            ' A cancelled prompt still raises SpeakCompleted. Without this identity check, a late
            ' completion from an old prompt could set the caption back to "Play" while newer
            ' speech is still running.
            If e.Prompt IsNot CurrentTestPrompt Then Exit Sub
            ButtonPlay.Text = "Play"
            TestSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub buttonDetails_Click(sender As Object, e As EventArgs) Handles buttonDetails.Click
        Try
            FormVoiceDetails.LoadVoiceToComboBox(comboVoice.Text)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonPlay_Click(sender As Object, e As EventArgs) Handles ButtonPlay.Click
        Try

            'Check if allow typing this many characters
            If Not ManagerObject.ManagerIsBetaVersion AndAlso Not RegistrationObject.IsApplicationRegistered AndAlso TextBoxTestText.TextLength > ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech Then
                ' The limit applies only when the build is neither beta nor registered. Longer
                ' text is refused before any caption or speech state changes.
                MessageBox.Show("As this is a Trial version, please limit the text to be " & ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech & " characters", "Limit", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            ' The caption is the only record of whether speech is playing. Caption text other than
            ' these two values matches neither branch, and the click does nothing.
            If ButtonPlay.Text = "Play" Then
                ButtonPlay.Text = "Stop Play"
                ' Clears anything still queued, so the new prompt starts at once instead of
                ' waiting behind earlier speech.
                TestSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

                ' If voice, speed and volume cannot be applied, the caption is restored so the
                ' button still reads "Play" and can be pressed again.
                If Not ModuleManager.SetupSettingsForSpeechSynthesizerObject(TestSpeechSpeechSynthesizerObject, comboVoice.Text, CInt(Speed.Value), CInt(Volume.Value), False) Then
                    ButtonPlay.Text = "Play"
                    Exit Sub
                End If

                If CheckBoxUseSSML.Checked = True Then
                    ' In SSML mode the typed text is wrapped in the manager's header and footer,
                    ' so the text box should contain only the body markup.
                    CurrentTestPrompt = TestSpeechSpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() & TextBoxTestText.Text & ManagerObject.ManagerReturnSSMLFooter())
                Else
                    CurrentTestPrompt = TestSpeechSpeechSynthesizerObject.SpeakAsync(TextBoxTestText.Text)
                End If

            ElseIf ButtonPlay.Text = "Stop Play" Then
                ButtonPlay.Text = "Play"
                TestSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub FormTestSpeech_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If TestSpeechSpeechSynthesizerObject IsNot Nothing Then
                ' Unhooking first means completion events raised by the cancellation below no
                ' longer reach SpeachComplete on the closing form.
                RemoveHandler TestSpeechSpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete
                TestSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
                TestSpeechSpeechSynthesizerObject.Dispose()
                TestSpeechSpeechSynthesizerObject = Nothing
            End If
            CurrentTestPrompt = Nothing
            ButtonPlay.Text = "Play"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
