Imports System.Speech.Synthesis
Imports AxWMPLib
Imports System.Speech
Imports System.ComponentModel

Partial Public Class FormOpening
    Inherits Form

#Region "Play DreamScript"

    ''' <summary>
    ''' Starts one round of the dream script. Speech runs asynchronously, so this returns at once,
    ''' and the next round is decided when the SpeakCompleted handler runs. A pending stop request
    ''' is honoured before anything is spoken. A stop that arrives during the wait between rounds
    ''' therefore ends playback instead of starting another round.
    ''' </summary>
    Private Sub RepeatPlayDreamScript(DreamScript As DreamScript)
        Try
            ' The counter is only raised in DetermineIfToPlayObjectAgain, so this shows finished
            ' rounds, not the one about to start.
            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
            If _BooleanStopDreamScriptNow = True Then
                StopDreamScript()
                Exit Sub
            End If
            ' Set before speaking, because DetermineIfToPlayObjectAgain picks its branch from this
            ' flag when the speech completes.
            _DreamScriptCurrentlyPlaying = True
            ' If the synthesizer cannot be set up, playback is stopped rather than spoken with
            ' whatever settings it already had.
            If SetupSettingsForSpeechSynthesizerObject(SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                StopDreamScript()
                Exit Sub
            End If
            ' SpeakAsync and SpeakSsmlAsync queue prompts behind any that are still pending.
            ' Clearing the queue first means only this round's text gets spoken.
            SpeechSynthesizerObject.SpeakAsyncCancelAll()
            If DreamScript.UseSSML = True Then
                ' The script text holds only the inner SSML. The manager's header and footer are
                ' wrapped around it on every round.
                SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                & DreamScript.Text _
                & ManagerObject.ManagerReturnSSMLFooter())
            Else
                'Speak Asyncroniously 
                SpeechSynthesizerObject.SpeakAsync(DreamScript.Text)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Starts one round of the schedule list, always from its first item (index 0). The stop check
    ''' comes before the playing flag is set, as for a dream script.
    ''' </summary>
    Private Sub RepeatPlayScheduleList(ScheduleList As ScheduleList)
        Try
            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
            If _ScheduleListStopScheduleListNow = True Then
                StopScheduleList()
                Exit Sub
            End If
            _ScheduleListCurrentlyPlaying = True
            PlayScheduleList(0)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RepeatPlayCountTechnique(ByVal CountTechnique As CountTechnique)
        Try
            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
            If _CountTechniqueStopCountTechniqueNow = True Then
                StopCountTechnique()
                Exit Sub
            End If
            ' Set before playing so that DetermineIfToPlayObjectAgain takes the count technique
            ' branch.
            _CountTechniqueCurrentlyPlaying = True
            PlayCountTechnique(_CountTechniqueObjectToPlay)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Raised when a synthesizer finishes a prompt. Stop requests are checked first, in the order
    ''' schedule list, schedule, dream script. The first flag found set stops that mode and ends the
    ''' handler, so nothing is restarted after a stop.
    ''' </summary>
    Private Sub SpeachComplete(ByVal sender As Object, e As Synthesis.SpeakCompletedEventArgs)
        Try

            'Schedule has completed
            If _ScheduleListStopScheduleListNow = True Then
                StopScheduleList()
                Exit Sub
            End If

            'Schedule has completed
            If _ScheduleStopScheduleNow = True Then
                StopSchedule()
                Exit Sub
            End If

            'dreamscript has completed
            If _BooleanStopDreamScriptNow = True Then
                StopDreamScript()
                Exit Sub
            End If

            ' A lone dream script repeats as a whole through DetermineIfToPlayObjectAgain.
            ' Schedule and schedule list items each own a synthesizer and are restarted one by one
            ' below.
            If _IsDreamScriptToBePlayed = True Then
                DetermineIfToPlayObjectAgain()
            ElseIf _IsScheduleToBePlayed = True Then
                'varibales
                Dim SpeechSynthesizerObjectIndex As Integer
                ' Each schedule item has its own synthesizer, so the sender is matched by
                ' reference to find which item finished.
                SpeechSynthesizerObjectIndex = GetIndexOfSpeechSynthesizerObjectInPlayingScheduleList(sender)
                _CurrentlyPlayingScheduleItem = New SchedulePlayingItem
                _CurrentlyPlayingScheduleItem = _CurrentlyPlayingSchedule(SpeechSynthesizerObjectIndex)
                Dim PlayType As String
                If _CurrentlyPlayingScheduleItem.Enabled = True Then
                    PlayType = _CurrentlyPlayingScheduleItem.PlayType

                    ' Play types are compared as exact strings, including the spelling "Play
                    ' Continously". A value matching none of them is neither restarted nor marked
                    ' stopped here.
                    If PlayType = "Play Once" Then
                        'der det er en playonce vil stopp loopen automatisk
                        _CurrentlyPlayingScheduleItem.HasStopped = True
                    ElseIf PlayType = "Play Continously" Then
                        ' Continuous items restart on every completion and are never marked
                        ' stopped here.
                        If _CurrentlyPlayingScheduleItem.DreamScript.UseSSML = True Then
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleItem.DreamScript.Text)
                        End If

                    ElseIf PlayType = "Play X Times" Then
                        'playxtimes
                        _CurrentlyPlayingScheduleItem.PlayCount += 1
                        ' PlayCount counts finished plays. With PlayXTimes = 3, completions raise
                        ' it to 1 and 2, which restart the script, and then to 3, which stops it:
                        ' three plays in all. A PlayXTimes of 0 or 1 stops after the first play.
                        If _CurrentlyPlayingScheduleItem.PlayCount >= _CurrentlyPlayingScheduleItem.PlayXTimes Then
                            'Sørger for at loopen blir avsluttet
                            _CurrentlyPlayingScheduleItem.HasStopped = True
                        Else
                            If _CurrentlyPlayingScheduleItem.DreamScript.UseSSML = True Then
                                _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                                & _CurrentlyPlayingScheduleItem.DreamScript.Text _
                                & ManagerObject.ManagerReturnSSMLFooter())
                            Else
                                _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleItem.DreamScript.Text)
                            End If
                        End If
                    ElseIf PlayType = "Play For X Seconds" Then
                        'playforxseconds
                        If _CurrentlyPlayingScheduleItem.DreamScript.UseSSML = True Then
                            ' "Play For X Seconds" and "Play For X Time" are restarted on every
                            ' completion. This handler never marks them stopped, so their end is
                            ' not decided here.
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleItem.DreamScript.Text)
                        End If

                    ElseIf PlayType = "Play For X Time" Then
                        'playfor x time
                        If _CurrentlyPlayingScheduleItem.DreamScript.UseSSML = True Then
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleItem.DreamScript.Text)
                        End If
                    End If
                End If
                ' This runs after every completion, including those of disabled items, which are
                ' left untouched. The schedule ends only when every item has HasStopped set.
                If HaveAllScheduleItemsStoppedInPlayingSchedule(_CurrentlyPlayingSchedule) = True Then
                    StopSchedule()
                End If
            ElseIf _IsScheduleListToBePlayed = True Then
                'varibales
                Dim SpeechSynthesizerObjectIndexInPlayingScheduleListList As Integer
                ' As with a schedule, the finished item is found by its synthesizer instance.
                SpeechSynthesizerObjectIndexInPlayingScheduleListList = GetIndexOfSpeechSynthesizerObjectInPlayingScheduleListList(sender)
                ' Stored so that advancing continues from the item after the one that just
                ' finished.
                _IndexOfCurrentItemToBePlayedInScheduleListList = SpeechSynthesizerObjectIndexInPlayingScheduleListList
                _CurrentlyPlayingScheduleListItem = New ScheduleListPlayingItem
                _CurrentlyPlayingScheduleListItem = _CurrentlyPlayingScheduleList(SpeechSynthesizerObjectIndexInPlayingScheduleListList)
                Dim PlayType As String
                If _CurrentlyPlayingScheduleListItem.Enabled = True Then
                    PlayType = _CurrentlyPlayingScheduleListItem.PlayType

                    If PlayType = "Play Once" Then
                        'der det er en playonce vil stopp loopen automatisk
                        If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                            _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                            PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                            Exit Sub
                        End If
                    ElseIf PlayType = "Play Continously" Then
                        If _CurrentlyPlayingScheduleListItem.DreamScript.UseSSML = True Then
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleListItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleListItem.DreamScript.Text)
                        End If

                    ElseIf PlayType = "Play X Times" Then
                        'playxtimes

                        _CurrentlyPlayingScheduleListItem.PlayCount += 1
                        ' Counting works as for a schedule item: with PlayXTimes = 3, the third
                        ' finished play ends the repetition. The item is not marked stopped, and
                        ' the list moves on only if the item waits for completion.
                        If _CurrentlyPlayingScheduleListItem.PlayCount >= _CurrentlyPlayingScheduleListItem.PlayXTimes Then
                            'Sørger for at loopen blir avsluttet
                            If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                                PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                                Exit Sub
                            End If
                        Else
                            If _CurrentlyPlayingScheduleListItem.DreamScript.UseSSML = True Then
                                _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                                & _CurrentlyPlayingScheduleListItem.DreamScript.Text _
                                & ManagerObject.ManagerReturnSSMLFooter())
                            Else
                                _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleListItem.DreamScript.Text)
                            End If

                        End If
                    ElseIf PlayType = "Play For X Seconds" Then
                        'playforxseconds
                        If _CurrentlyPlayingScheduleListItem.DreamScript.UseSSML = True Then
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleListItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleListItem.DreamScript.Text)
                        End If
                    ElseIf PlayType = "Play For X Time" Then
                        'playfor x time
                        If _CurrentlyPlayingScheduleListItem.DreamScript.UseSSML = True Then
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() _
                            & _CurrentlyPlayingScheduleListItem.DreamScript.Text _
                            & ManagerObject.ManagerReturnSSMLFooter())
                        Else
                            _CurrentlyPlayingScheduleListItem.SpeechSynthesizerObject.SpeakAsync(_CurrentlyPlayingScheduleListItem.DreamScript.Text)
                        End If

                    End If
                End If

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Called after each finished dream script round. The counter rises first, so it counts
    ''' finished rounds. Flags are checked in the order dream script, schedule list, count
    ''' technique. Radio buttons are checked in the order once, X times, continuous, continuous with
    ''' end time. If none is checked, nothing is replayed or stopped.
    ''' </summary>
    Private Sub DetermineIfToPlayObjectAgain()
        Try
            _PlayObjectCounter = _PlayObjectCounter + 1
            If _DreamScriptCurrentlyPlaying = True Then
                If RadioPlayOnce.Checked = True Then
                    ToolStripNextPlayTime.Text = "Played Once"
                    StopDreamScript()
                ElseIf RadioPlayXTimes.Checked = True Then
                    ' Counting from 0, a repeat count of 3 plays three times. After round 1, 1 <
                    ' 3, so it plays again. After round 2, 2 < 3, so it plays again. After round
                    ' 3, 3 is not < 3, so it stops. The setting is the total number of plays.
                    If _PlayObjectCounter < _PlayObjectRepeatTimes Then
                        'der den skal spilles enda en gang
                        'Sjekker om det er noen ventetid mellom objektene som skal spilles
                        If _WaitSecondsBetweenPlayingObjects > 0 Then
                            'der det er en ventetid
                            'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                            _LastCheckTimeDate = Now
                            'Setter datoen for den neste ganger objektet skal spilles
                            _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                            'Skrur av timeren så den kan starte opp på ny
                            TimerWaitBetweenPlayingObject.Enabled = False
                            ' The next play time is now plus the wait: a round ending at t with a
                            ' wait of 30 gives t + 30 seconds. A Windows Forms timer restarts its
                            ' interval only when it is enabled again, so it is switched off and on
                            ' to measure the wait from this moment.
                            TimerWaitBetweenPlayingObject.Enabled = True
                        Else
                            'der det ikke er en ventetid
                            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                            'Spiller av objektet
                            RepeatPlayDreamScript(_DreamScriptObjectToPlay)
                        End If
                    Else
                        ' The last round is reached: show the final count and stop.
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                        StopDreamScript()
                    End If
                ElseIf RadioContinious.Checked = True Then

                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        ' There is no repeat limit. Without a wait the next round starts at once;
                        ' otherwise the timer takes over.
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayDreamScript(_DreamScriptObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                ElseIf RadioButtonContiniousWithEndTime.Checked = True Then

                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        ' This method checks no end time, so here this mode behaves exactly like
                        ' continuous.
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayDreamScript(_DreamScriptObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                End If

            ElseIf _ScheduleListCurrentlyPlaying = True Then
                ' The same decision as for a dream script, applied to the schedule list.
                If RadioPlayOnce.Checked = True Then
                    ToolStripNextPlayTime.Text = "Played Once"
                    StopScheduleList()
                ElseIf RadioPlayXTimes.Checked = True Then
                    If _PlayObjectCounter < _PlayObjectRepeatTimes Then
                        'der den skal spilles enda en gang
                        'Sjekker om det er noen ventetid mellom objektene som skal spilles
                        If _WaitSecondsBetweenPlayingObjects > 0 Then
                            'der det er en ventetid
                            'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                            _LastCheckTimeDate = Now
                            'Setter datoen for den neste ganger objektet skal spilles
                            _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                            'Skrur av timeren så den kan starte opp på ny
                            TimerWaitBetweenPlayingObject.Enabled = False
                            TimerWaitBetweenPlayingObject.Enabled = True
                        Else
                            'der det ikke er en ventetid
                            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                            'Spiller av objektet
                            RepeatPlayScheduleList(_ScheduleListObjectToPlay)
                        End If
                    Else
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                        StopScheduleList()
                    End If
                ElseIf RadioContinious.Checked = True Then
                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayScheduleList(_ScheduleListObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                ElseIf RadioButtonContiniousWithEndTime.Checked = True Then
                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayScheduleList(_ScheduleListObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                End If
            ElseIf _CountTechniqueCurrentlyPlaying = True Then
                ' The same decision again, applied to the count technique.
                If RadioPlayOnce.Checked = True Then
                    ToolStripNextPlayTime.Text = "Played Once"
                    StopCountTechnique()
                ElseIf RadioPlayXTimes.Checked = True Then
                    If _PlayObjectCounter < _PlayObjectRepeatTimes Then
                        'der den skal spilles enda en gang
                        'Sjekker om det er noen ventetid mellom objektene som skal spilles
                        If _WaitSecondsBetweenPlayingObjects > 0 Then
                            'der det er en ventetid
                            'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                            _LastCheckTimeDate = Now
                            'Setter datoen for den neste ganger objektet skal spilles
                            _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                            'Skrur av timeren så den kan starte opp på ny
                            TimerWaitBetweenPlayingObject.Enabled = False
                            TimerWaitBetweenPlayingObject.Enabled = True
                        Else
                            'der det ikke er en ventetid
                            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                            'Spiller av objektet
                            RepeatPlayCountTechnique(_CountTechniqueObjectToPlay)
                        End If
                    Else
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                        StopCountTechnique()
                    End If
                ElseIf RadioContinious.Checked = True Then
                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayCountTechnique(_CountTechniqueObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                ElseIf RadioButtonContiniousWithEndTime.Checked = True Then
                    'Sjekker om det er noen ventetid mellom objektene som skal spilles
                    If _WaitSecondsBetweenPlayingObjects > 0 Then
                        'der det er en ventetid
                        'Setter den siste gangen objektet ble sjekket for å spille objektet igjen
                        _LastCheckTimeDate = Now
                        'Setter datoen for den neste ganger objektet skal spilles
                        _DateNextTimeToPlayObject = DateAdd(DateInterval.Second, _WaitSecondsBetweenPlayingObjects, Now)
                        'Skrur av timeren så den kan starte opp på ny
                        TimerWaitBetweenPlayingObject.Enabled = False
                        TimerWaitBetweenPlayingObject.Enabled = True
                    Else
                        'der det ikke er en ventetid
                        'Spiller av objektet
                        RepeatPlayCountTechnique(_CountTechniqueObjectToPlay)
                        ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Getters"

    ''' <summary>
    ''' Returns the index of the first "DreamScript" item whose synthesizer is this exact instance,
    ''' or -1 when none matches or on an exception.
    ''' </summary>
    Private Function GetIndexOfSpeechSynthesizerObjectInPlayingScheduleList(ByVal SpeechSynthesizerObject As Synthesis.SpeechSynthesizer) As Integer
        Try
            Dim i As Integer
            For i = 0 To _CurrentlyPlayingSchedule.Count - 1
                If _CurrentlyPlayingSchedule(i).Type = "DreamScript" Then
                    If _CurrentlyPlayingSchedule(i).SpeechSynthesizerObject Is SpeechSynthesizerObject Then

                        Return i
                    End If
                End If
            Next i
            Return -1
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The same lookup over the schedule list, matching on ScheduleListPlayingType.
    ''' </summary>
    Private Function GetIndexOfSpeechSynthesizerObjectInPlayingScheduleListList(ByVal SpeechSynthesizerObject As Synthesis.SpeechSynthesizer) As Integer
        Try
            Dim i As Integer
            For i = 0 To _CurrentlyPlayingScheduleList.Count - 1
                If _CurrentlyPlayingScheduleList(i).ScheduleListPlayingType = "DreamScript" Then
                    If _CurrentlyPlayingScheduleList(i).SpeechSynthesizerObject Is SpeechSynthesizerObject Then

                        Return i
                    End If
                End If
            Next i
            Return -1
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' The same lookup for sound items, matched by their media player instance.
    ''' </summary>
    Private Function GetIndexOfAxWindowsMediaPlayerObjectInPlayingScheduleListList(ByVal AxWindowsMediaPlayerObject As AxWMPLib.AxWindowsMediaPlayer) As Integer
        Try
            Dim i As Integer
            For i = 0 To _CurrentlyPlayingScheduleList.Count - 1
                If _CurrentlyPlayingScheduleList(i).ScheduleListPlayingType = "Sound" Then
                    If _CurrentlyPlayingScheduleList(i).AxWindowsMediaPlayerObject Is AxWindowsMediaPlayerObject Then

                        Return i
                    End If
                End If
            Next i
            Return -1
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Sound item lookup in the schedule: -1 when no item matches or on an exception.
    ''' </summary>
    Private Function GetIndexOfAxWindowsMediaPlayerObjectInPlayingScheduleList(ByVal AxWindowsMediaPlayerObject As AxWMPLib.AxWindowsMediaPlayer) As Integer
        Try
            Dim i As Integer
            For i = 0 To _CurrentlyPlayingSchedule.Count - 1
                If _CurrentlyPlayingSchedule(i).Type = "Sound" Then
                    If _CurrentlyPlayingSchedule(i).AxWindowsMediaPlayerObject Is AxWindowsMediaPlayerObject Then

                        Return i
                    End If
                End If
            Next i
            Return -1
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try
    End Function

#End Region

#Region "EndDreamScript"

    ''' <summary>
    ''' The ampersand makes S the button's access key (Alt+S). The timer is switched off and on so
    ''' its interval restarts from now.
    ''' </summary>
    Public Sub AfterDreamScriptHasCompleted()
        Try
            ButtonPlay.Text = "&Stop"
            ToolStripNextPlayTime.Text = "Played " & _PlayObjectCounter & " times."
            'Skrur av timeren så den kan starte opp på ny
            TimerWaitBetweenPlayingObject.Enabled = False
            TimerWaitBetweenPlayingObject.Enabled = True
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Validating"


    Private Sub TextBoxRepeatTimes_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxRepeatTimes.Validating
        ' TryParse writes straight into _PlayObjectRepeatTimes, so the field changes even when the
        ' input is rejected: "abc" leaves 0 and "-2" leaves -2. Cancelling keeps focus in the box
        ' until a value passes.
        If Int32.TryParse(TextBoxRepeatTimes.Text, _PlayObjectRepeatTimes) = False Then
            e.Cancel = True
            ' Hiding first lets the tooltip show again for its full 2000 ms on each failed
            ' attempt.
            ToolTipOpening.Hide(TextBoxRepeatTimes)
            ToolTipOpening.Show("Please enter a valid integer for the number of repeat times", TextBoxRepeatTimes, 2000)
            Exit Sub
        End If
        'Only executed if string.TryParse is possible
        Int32.TryParse(TextBoxRepeatTimes.Text, _PlayObjectRepeatTimes)
        ' Values of 1 or more pass; 0 and negatives are rejected.
        If _PlayObjectRepeatTimes < 1 Then
            e.Cancel = True
            ToolTipOpening.Hide(TextBoxRepeatTimes)
            ToolTipOpening.Show("Please enter a positive integer larger than 1 for the number of play times", TextBoxRepeatTimes, 2000)
        End If
    End Sub

    Private Sub TextBoxWait_TextChanged(sender As Object, e As EventArgs) Handles TextBoxWait.TextChanged

    End Sub

#End Region

End Class
