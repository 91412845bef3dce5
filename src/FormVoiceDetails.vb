' Shows the properties of one installed speech synthesis voice. A caller passes a voice name to
' LoadVoiceToComboBox, which fills the combo box with every name from CommonActionsObject,
' preselects the given one and shows the form. Choosing an entry calls getVoiceInfo, which finds
' that name among the voices installed for System.Speech and writes its properties into the
' labels. Each handler passes exceptions to CommonActionsObject.ExceptionHandler.
Imports System.Collections.ObjectModel
Imports System.Speech.Synthesis
Public Class FormVoiceDetails

#Region "Form Events"

  Private Sub FormVoiceDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Try
      Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
      CommonActionsObject.SetFormToCenter(Me)
      CommonActionsObject.SetTabOrder(Me)
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  ''' <summary>
  ''' Items are cleared before refilling, so calling this again on the same form does not duplicate
  ''' names.
  ''' </summary>
  Public Sub LoadVoiceToComboBox(ByVal Voice As String)
    Try
      Dim voiceList As List(Of String)
      voiceList = CommonActionsObject.ReturnAllSpeechSynthesisVoices
      comboVoice.Items.Clear()
      For i As Integer = 0 To voiceList.Count - 1
        comboVoice.Items.Add(voiceList.Item(i))
      Next
      comboVoice.Text = Voice
      Me.Show()
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  ''' <summary>
  ''' If no installed voice has this name, the labels keep whatever they showed before.
  ''' </summary>
  Public Sub getVoiceInfo(ByVal voiceName As String)
    Try
      ' Using disposes the synthesizer when the lookup ends, even if an exception leaves the
      ' block.
      Using synth As New SpeechSynthesizer()
      Dim voices As ReadOnlyCollection(Of InstalledVoice) = synth.GetInstalledVoices()
      Dim audfamt As ReadOnlyCollection(Of System.Speech.AudioFormat.SpeechAudioFormatInfo)

      For i As Integer = 0 To voices.Count - 1
        If voices(i).VoiceInfo.Name = voiceName Then
          labelName.Text = "Name: " & voices(i).VoiceInfo.Name
          labelID.Text = "ID: " & voices(i).VoiceInfo.Id
          ' Any gender other than Male, including neutral or unset, is displayed as Female.
          If voices(i).VoiceInfo.Gender = VoiceGender.Male Then
            labelGender.Text = "Gender: Male"
          Else
            labelGender.Text = "Gender: Female"
          End If
          labelAge.Text = "Age: " & CStr(voices(i).VoiceInfo.Age)
          If voices(i).VoiceInfo.Culture IsNot Nothing Then
            labelCulture.Text = "Culture: " & voices(i).VoiceInfo.Culture.NativeName
          Else
            labelCulture.Text = "Culture: Not Specified"
          End If
          labelDescription.Text = "Description: " & voices(i).VoiceInfo.Description
          audfamt = voices(i).VoiceInfo.SupportedAudioFormats
          ' Resetting the label before appending makes each match list only that voice's formats,
          ' each followed by a space, e.g. "Supported audio formats: Pcm ".
          labelSupportedAudioFormats.Text = "Supported audio formats: "
          For Each audioform As System.Speech.AudioFormat.SpeechAudioFormatInfo In audfamt
            labelSupportedAudioFormats.Text = labelSupportedAudioFormats.Text & audioform.EncodingFormat.ToString & " "
          Next
        End If
      Next
      End Using
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Private Sub comboVoice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboVoice.SelectedIndexChanged
    Try
      getVoiceInfo(comboVoice.Text)
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      Me.Close()
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

  ''' <summary>
  ''' OK only closes the form and hands nothing back to a caller.
  ''' </summary>
  Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    Try
      Me.Close()
    Catch ex As Exception
      CommonActionsObject.ExceptionHandler(ex, True, True)
    End Try
  End Sub

#End Region

End Class
