' Runs the form's playback controls. One Play button sends each click to whichever mode is
' selected: dream script, schedule, schedule list or count technique. The button's own caption
' tells it whether to start or stop. Schedule list entries are walked by index through recursive
' calls, and each entry's type picks the action: speak text through a speech synthesizer, play a
' sound file through a media player control, wait through a background worker, jump back to a loop
' target, or stop another entry. The stop routines raise shared stop flags, cancel speech, switch
' off timers and restore the play controls, and are called both from the button and when speech
' setup fails during playback.
Partial Public Class FormOpening
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Locks the schedule name and author boxes only when three things hold together: this is not a
   ''' beta build, the application is not registered, and the loaded schedule is a sample. Any other
   ''' mix leaves them editable, so a registered user opening a sample can still rename it.
   ''' </summary>
   Private Sub SetScheduleControlsForSampleScripts()
      Try
         If ModuleManager.ManagerObject.ManagerIsBetaVersion = False AndAlso ModuleManager.RegistrationObject.IsApplicationRegistered = False AndAlso _ScheduleObjectToPlay.IsASample = True Then
            TextBoxScheduleName.Enabled = False
            ComboBoxScheduleAuthor.Enabled = False
         Else
            TextBoxScheduleName.Enabled = True
            ComboBoxScheduleAuthor.Enabled = True
         End If
      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Resets the form after schedule list playback, whether the user stopped it or
   ''' PlayScheduleListItem gave up after a speech setup failure.
   ''' </summary>
   Private Sub StopScheduleList()
      Try
         ' The stop flag is raised before anything else is torn down, so it is already set when
         ' the cleanup below runs.
         _ScheduleListStopScheduleListNow = True
         ' ButtonPlay_Click reads this caption as the play/stop state, so it must go back to
         ' exactly "&Play" for the next click to start playback again.
         ButtonPlay.Text = "&Play"
         ToolStripMenuActionPlay.Text = "&Play"
         ToolStripMenuPause.Text = "&Pause"
         With ModuleManager.SpeechSynthesizerObject
            ' Only the shared synthesizer is cancelled here; this call does not cancel the
            ' synthesizers owned by individual entries.
            .SpeakAsyncCancelAll()
         End With
         CleanUpCurrentlyPlayingScheduleList()
         ' All four timers are switched off so no scheduled start, end, between-play wait or
         ' end-time check fires after the stop.
         TimerStartDateTime.Enabled = False
         TimerEndDateTime.Enabled = False
         TimerWaitBetweenPlayingObject.Enabled = False
         TimerStopScheduleListItemsAtEndTime.Enabled = False
         ToolStripMenuPause.Enabled = False
         _ScheduleListCurrentlyPlaying = False
         ToolStripNextPlayTime.Text = "Finshed playing " & _ScheduleListObjectToPlay.Name
         ' Rewinding the shared index to 0 makes the next Play start the list from its first
         ' entry.
         _IndexOfCurrentItemToBePlayedInScheduleListList = 0
         ' Re-enables every control in the schedule list and play group boxes. The sample-script
         ' rule is applied afterwards, so its settings override this blanket enable.
         ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxScheduleList, True, True, False, Nothing)
         ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, True, True, False, Nothing)
         SetScheduleListControlsForSampleScripts()
      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Stops schedule playback. Unlike StopScheduleList, it visits every entry of the current
   ''' schedule and halts that entry's own synthesizer or media player as well as the shared
   ''' synthesizer.
   ''' </summary>
   Private Sub StopSchedule()
      Try
         _ScheduleStopScheduleNow = True
         ButtonPlay.Text = "&Play"
         ToolStripMenuActionPlay.Text = "&Play"
         ToolStripMenuPause.Text = "&Pause"
         ModuleManager.SpeechSynthesizerObject.SpeakAsyncCancelAll()

         ' Only "DreamScript" and "Sound" entries have anything to halt, so other types pass
         ' through untouched. An empty schedule gives 0 To -1, and the loop runs zero times.
         For IndexOfSchedulePlayingItem As Integer = 0 To _CurrentlyPlayingSchedule.Count - 1
            If _CurrentlyPlayingSchedule(IndexOfSchedulePlayingItem).Type = "DreamScript" Then
               _CurrentlyPlayingSchedule(IndexOfSchedulePlayingItem).SpeechSynthesizerObject.SpeakAsyncCancelAll()
            End If
            If _CurrentlyPlayingSchedule(IndexOfSchedulePlayingItem).Type = "Sound" Then
               _CurrentlyPlayingSchedule(IndexOfSchedulePlayingItem).AxWindowsMediaPlayerObject.Ctlcontrols.stop()
            End If
         Next
         TimerSchedule.Enabled = False
         ToolStripMenuPause.Enabled = False
         _ScheduleCurrentlyPlaying = False
         ToolStripNextPlayTime.Text = "Finshed playing " & _ScheduleObjectToPlay.Name
         ' Resetting the index to 0 makes the next Play begin from the first schedule entry.
         _IndexOfCurrentItemToBePlayedInScheduleList = 0
         ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxSchedule, True, True, False, Nothing)
         TimerSchedule.Enabled = False
         ' This runs after the blanket enable so a sample schedule gets its name and author fields
         ' locked again.
         SetScheduleControlsForSampleScripts()
      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Sets CausesValidation only on the form's direct child controls; controls nested inside group
   ''' boxes keep their own setting.
   ''' </summary>
   Private Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
      Try
         For Each ActiveControl As Control In Me.Controls
            ActiveControl.CausesValidation = BooleanValueToSet
         Next
      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Checks the play group's numeric boxes and stores the parsed values in _PlayObjectRepeatTimes
   ''' and _WaitSecondsBetweenPlayingObjects. It returns False at the first bad field, after showing
   ''' a two-second tooltip on that field.
   ''' </summary>
   Private Function ValidateGroupBoxPlay() As Boolean
      ' The repeat count is checked only in "play X times" mode; in other modes that box is
      ' ignored.
      If RadioPlayXTimes.Checked = True Then
         If Not Integer.TryParse(TextBoxRepeatTimes.Text, _PlayObjectRepeatTimes) Then
            ' Hiding first clears any tooltip still showing on the box before the new message is
            ' shown for 2000 ms.
            ToolTipOpening.Hide(TextBoxRepeatTimes)
            ToolTipOpening.Show("Please enter a valid integer for the number of repeat times", TextBoxRepeatTimes, 2000)
            Return False
         End If

         Integer.TryParse(TextBoxRepeatTimes.Text, _PlayObjectRepeatTimes)
         ' Zero and negative counts are rejected: "3" passes, while "0" and "-2" fail.
         If _PlayObjectRepeatTimes < 1 Then
            ToolTipOpening.Hide(TextBoxRepeatTimes)
            ToolTipOpening.Show("Please enter a positive integer larger than 1 for the number of play times", TextBoxRepeatTimes, 2000)
            Return False
         End If
      End If
      ' The wait box is always checked. A value of 0 is accepted and means no pause; "-1" and
      ' "abc" fail.
      If Not Integer.TryParse(TextBoxWait.Text, _WaitSecondsBetweenPlayingObjects) Then
         ToolTipOpening.Hide(TextBoxWait)
         ToolTipOpening.Show("Please enter a valid integer for the number of " & LabelPlaySecondsWait.Text, TextBoxWait, 2000)
         Return False
      Else
         Integer.TryParse(TextBoxWait.Text, _WaitSecondsBetweenPlayingObjects)
         If _WaitSecondsBetweenPlayingObjects < 0 Then
            ToolTipOpening.Hide(TextBoxWait)
            ToolTipOpening.Show("Please enter a positive integer larger than 1 for the number of play times", TextBoxWait, 2000)
            Return False
         End If
      End If
      Return True
   End Function
   ''' <summary>
   ''' The caption doubles as state: "&amp;Play" starts the selected mode and "&amp;Stop" stops it.
   ''' Validation runs first in both cases, so an invalid repeat or wait box also blocks Stop. Only
   ''' the first true mode flag is acted on, checked in this order: dream script, schedule, schedule
   ''' list, count technique.
   ''' </summary>
   Private Sub ButtonPlay_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPlay.Click
      Try
         If ValidateGroupBoxPlay() = True Then
            If _IsDreamScriptToBePlayed = True Then
               If ButtonPlay.Text = "&Play" Then
                  PlayDreamScript()
               ElseIf ButtonPlay.Text = "&Stop" Then
                  StopDreamScript()
               End If
            ElseIf _IsScheduleToBePlayed = True Then
               If ButtonPlay.Text = "&Play" Then
                  PlaySchedule()
               ElseIf ButtonPlay.Text = "&Stop" Then
                  StopSchedule()
               End If
            ElseIf _IsScheduleListToBePlayed = True Then
               If ButtonPlay.Text = "&Play" Then
                  PlayScheduleList()
               ElseIf ButtonPlay.Text = "&Stop" Then
                  StopScheduleList()
               End If
            ElseIf _IsCountTechniqueToBePlayed = True Then
               If ButtonPlay.Text = "&Play" Then
                  PlayCountTechnique()
               ElseIf ButtonPlay.Text = "&Stop" Then
                  StopCountTechnique()
               End If
            End If
         End If

      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Plays the schedule list entry at the given index. For entries that do not wait, it calls
   ''' itself for the next index, so the call depth grows with each run of consecutive non-waiting,
   ''' disabled or loop entries.
   ''' </summary>
   Private Sub PlayScheduleListItem(ByVal IndexOfCurrentItemToBePlayedInScheduleListList As Integer)
      Try
         ' Stores the index in the shared field; the recursive calls below increment that field,
         ' not the parameter.
         _IndexOfCurrentItemToBePlayedInScheduleListList = IndexOfCurrentItemToBePlayedInScheduleListList
         ' Reaching Count - 1 or beyond ends this pass. In a five-entry list, index 4 or higher
         ' triggers cleanup, and DetermineIfToPlayObjectAgain then decides whether to repeat.
         If IndexOfCurrentItemToBePlayedInScheduleListList >= _CurrentlyPlayingScheduleList.Count - 1 Then
            CleanUpCurrentlyPlayingScheduleList()
            DetermineIfToPlayObjectAgain()
         Else
            _CurrentlyPlayingScheduleListItem = New ScheduleListPlayingItem
            _CurrentlyPlayingScheduleListItem = _CurrentlyPlayingScheduleList(IndexOfCurrentItemToBePlayedInScheduleListList)
            ' The entry is marked as started before the enabled check, so disabled entries are
            ' marked too.
            _CurrentlyPlayingScheduleListItem.HasStartedToPlay = True
            ' A disabled entry is skipped by moving straight on to the next index.
            If _CurrentlyPlayingScheduleListItem.Enabled = False Then
               _IndexOfCurrentItemToBePlayedInScheduleListList += 1
               PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
               Exit Sub
            End If
            ToolStripNextPlayTime.Text = "Playing ID " & IndexOfCurrentItemToBePlayedInScheduleListList & " : " & _CurrentlyPlayingScheduleListItem.Name & "."
            Select Case _CurrentlyPlayingScheduleListItem.ScheduleListPlayingType
               Case "DreamScript"
                  ' If the entry's synthesizer cannot be set up, the whole list stops rather than
                  ' just skipping this entry.
                  If ModuleManager.SetupSettingsForSpeechSynthesizerObject(_CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                     StopScheduleList()
                     Exit Sub
                  End If
                  ' For speech, only the two timed modes act here: they set EndTime to now plus
                  ' PlayForXSecondsValue, so 30 seconds started at 10:00:00 gives 10:00:30. The
                  ' other modes leave EndTime as it was.
                  Select Case _CurrentlyPlayingScheduleListItem.PlayType
                     Case "Play Once"
                     Case "Play Continously"
                     Case "Play X Times"
                     Case "Play For X Seconds"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                     Case "Play For X Time"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                  End Select

                  ' SSML text is wrapped in the manager's header and footer before speaking; plain
                  ' text is spoken as it stands.
                  If _CurrentlyPlayingScheduleListItem.DreamScript.UseSSML = True Then
                     _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakSsmlAsync(ModuleManager.ManagerObject.ManagerReturnSSMLHeader() & _CurrentlyPlayingScheduleListItem.DreamScript.Text & ModuleManager.ManagerObject.ManagerReturnSSMLFooter())
                  Else
                     _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleListItem.DreamScript.Text)
                  End If
                  ' Speech is asynchronous, so an entry that does not wait lets the next entry
                  ' start while it is still speaking.
                  If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = False Then
                     _IndexOfCurrentItemToBePlayedInScheduleListList += 1
                     PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                  End If
               Case "Sound"
                  _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.Parent = Me
                  ' The player is stopped before its volume, URL and mode change, so an earlier
                  ' run of this entry does not carry on.
                  _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.Ctlcontrols.stop()
                  _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.volume = _CurrentlyPlayingScheduleListItem.Sound.Volume
                  _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.URL = ModuleManager.ManagerObject.ManagerFolderPathToSoundsResourceFolder & _CurrentlyPlayingScheduleListItem.Sound.FileName
                  ' "Play Once" and "Play X Times" both set playCount from PlayXTimes. The other
                  ' three modes turn on looping, and the two timed modes also set EndTime from the
                  ' current time.
                  Select Case _CurrentlyPlayingScheduleListItem.PlayType
                     Case "Play Once"
                        _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.playCount = _CurrentlyPlayingScheduleListItem.PlayXTimes
                     Case "Play Continously"
                        _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
                     Case "Play X Times"
                        _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.playCount = _CurrentlyPlayingScheduleListItem.PlayXTimes
                     Case "Play For X Seconds"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                        _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
                     Case "Play For X Time"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                        _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
                  End Select
                  _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.Ctlcontrols.play()
                  If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = False Then
                     _IndexOfCurrentItemToBePlayedInScheduleListList += 1
                     PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                  End If
               ' A wait entry hands off to a background worker with an end time of now plus
               ' Wait.SecondsValue, for example 15 seconds. It does not advance the index here.
               Case "Wait"
                  Select Case _CurrentlyPlayingScheduleListItem.PlayType
                     Case "Play Once"
                     Case "Play Continously"
                     Case "Play X Times"
                     Case "Play For X Seconds"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                     Case "Play For X Time"
                        _CurrentlyPlayingScheduleListItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.PlayForXSecondsValue, Now)
                  End Select
                  Dim EndTime As DateTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleListItem.Wait.SecondsValue, Now)
                  CreateScheduleListPlayingItemBackGroundWorker("Wait", _CurrentlyPlayingScheduleListItem, IndexOfCurrentItemToBePlayedInScheduleListList, EndTime)
               Case "Loop"
                  ' The loop target is found by name in the list being played.
                  Dim IndexOfLoop As Integer = ModuleManager.ManagerObject.ManagerGetIndexOfScheduleListItemInScheduleListObjectScheduleListItemList(_CurrentlyPlayingScheduleListItem.LoopName, _ScheduleListObjectToPlay)
                  Select Case _CurrentlyPlayingScheduleListItem.PlayType
                     Case "Play Once"
                        ' PlayCount is kept on the loop entry itself. With "Play Once", the first
                        ' arrival moves PlayCount from 0 to 1 and jumps back; the next arrival
                        ' moves past the entry.
                        If _CurrentlyPlayingScheduleListItem.PlayCount < 1 Then
                           _CurrentlyPlayingScheduleListItem.PlayCount += 1
                           PlayScheduleListItem(IndexOfLoop)
                        Else
                           _IndexOfCurrentItemToBePlayedInScheduleListList += 1
                           PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                        End If
                     Case "Play Continously"
                        PlayScheduleListItem(IndexOfLoop)
                     Case "Play X Times"
                        ' With PlayXTimes set to 3, the target is replayed while PlayCount is 0, 1
                        ' and 2, and the list moves on once it reaches 3. "Play Continously" above
                        ' jumps back every time and keeps no count.
                        If _CurrentlyPlayingScheduleListItem.PlayCount < _CurrentlyPlayingScheduleListItem.PlayXTimes Then
                           _CurrentlyPlayingScheduleListItem.PlayCount += 1
                           PlayScheduleListItem(IndexOfLoop)
                        Else
                           _IndexOfCurrentItemToBePlayedInScheduleListList += 1
                           PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                        End If
                  End Select
               Case "Stop ScheduleList Item"
                  Dim IndexOfScheduleListItemToStop As Integer = ModuleManager.ManagerObject.ManagerGetIndexOfScheduleListItemInScheduleListObjectScheduleListItemList(_CurrentlyPlayingScheduleListItem.StopName, _ScheduleListObjectToPlay)
                  ' Stops the named entry and passes the next index along, so playback can
                  ' continue past this stop entry.
                  StopPlayingScheduleListItem(IndexOfScheduleListItemToStop, True, IndexOfCurrentItemToBePlayedInScheduleListList + 1)
            End Select
         End If

      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Starts a single schedule entry by index. Unlike the list version, it never moves on to
   ''' another entry.
   ''' </summary>
   Private Sub PlayScheduleItem(ByVal IndexOfItemToBePlayedInScheduleList As Integer)
      Try
         _CurrentlyPlayingScheduleItem = New SchedulePlayingItem
         _CurrentlyPlayingScheduleItem = _CurrentlyPlayingSchedule(IndexOfItemToBePlayedInScheduleList)
         _CurrentlyPlayingScheduleItem.HasStartedToPlay = True
         ' A disabled entry is still marked as started, then skipped without any message.
         If _CurrentlyPlayingScheduleItem.Enabled = False Then
            Exit Sub
         End If
         Select Case _CurrentlyPlayingScheduleItem.Type
            Case "DreamScript"
               If ModuleManager.SetupSettingsForSpeechSynthesizerObject(_CurrentlyPlayingScheduleItem.SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                  StopSchedule()
                  Exit Sub
               End If
               ' Here the end time is counted from the entry's StartTime, not the current time: a
               ' StartTime of 10:00:00 with 60 seconds gives 10:01:00.
               Select Case _CurrentlyPlayingScheduleItem.PlayType
                  Case "Play Once"
                  Case "Play Continously"
                  Case "Play X Times"
                  Case "Play For X Seconds"
                     _CurrentlyPlayingScheduleItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleItem.PlayForXSecondsValue, _CurrentlyPlayingScheduleItem.StartTime)
                  Case "Play For X Time"
                     _CurrentlyPlayingScheduleItem.EndTime = DateAdd(DateInterval.Second, _CurrentlyPlayingScheduleItem.PlayForXSecondsValue, _CurrentlyPlayingScheduleItem.StartTime)
               End Select

               If _CurrentlyPlayingScheduleItem.DreamScript.UseSSML = True Then
                  _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakSsmlAsync(ModuleManager.ManagerObject.ManagerReturnSSMLHeader() & _CurrentlyPlayingScheduleItem.DreamScript.Text & ModuleManager.ManagerObject.ManagerReturnSSMLFooter())
               Else
                  _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleItem.DreamScript.Text)
               End If
            Case "Sound"
               _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.Parent = Me
               _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.Ctlcontrols.stop()
               _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.volume = _CurrentlyPlayingScheduleItem.Sound.Volume
               _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.URL = ModuleManager.ManagerObject.ManagerFolderPathToSoundsResourceFolder & _CurrentlyPlayingScheduleItem.Sound.FileName
               Select Case _CurrentlyPlayingScheduleItem.PlayType
                  Case "Play Once"
                     _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.playCount = _CurrentlyPlayingScheduleItem.PlayXTimes
                  Case "Play Continously"
                     _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
                  Case "Play X Times"
                     _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.playCount = _CurrentlyPlayingScheduleItem.PlayXTimes
                  ' For sound, the timed modes only turn on looping; the end time is set only for
                  ' speech entries above.
                  Case "Play For X Seconds"
                     _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
                  Case "Play For X Time"
                     _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.settings.setMode("loop", True)
               End Select
               _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.Ctlcontrols.play()
         End Select

      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
   ''' <summary>
   ''' Speaks one dream script through the shared synthesizer and shows its name in the status
   ''' strip.
   ''' </summary>
   Private Sub PlayDreamScript(ByVal DreamScript As DreamScript)
      Try
         ' If setup fails, StopDreamScript returns the form to its stopped state before anything
         ' is spoken.
         If ModuleManager.SetupSettingsForSpeechSynthesizerObject(ModuleManager.SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
            StopDreamScript()
            Exit Sub
         End If
         ToolStripNextPlayTime.Text = "Playing " & DreamScript.Name
         ' Cancelling first means the new script starts at once instead of queuing behind earlier
         ' speech on the shared synthesizer.
         ModuleManager.SpeechSynthesizerObject.SpeakAsyncCancelAll()
         If DreamScript.UseSSML = True Then
            ModuleManager.SpeechSynthesizerObject.SpeakSsmlAsync(ModuleManager.ManagerObject.ManagerReturnSSMLHeader() & DreamScript.Text & ModuleManager.ManagerObject.ManagerReturnSSMLFooter())
         Else
            ModuleManager.SpeechSynthesizerObject.SpeakAsync(DreamScript.Text)
         End If
      Catch ex As Exception
         ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
      End Try
   End Sub
End Class
