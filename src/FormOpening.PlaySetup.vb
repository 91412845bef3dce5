#Region "Imports"

Imports System.Speech.Synthesis

#End Region

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

#Region "Play DreamScript"

#Region "Play DreamScript Procedures"

    ''' <summary>
    ''' Play DreamScriptObjectToPlay from the textbox on the form
    ''' </summary>
    Private Sub PlayDreamScript()
        Try
            ' The Then branch is empty on purpose: if any one condition is True, playback goes on;
            ' only when all are False is the message shown and the method left.
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               ManagerObject.IsDreamScriptObjectAValidSample(_DreamScriptObjectToPlay) = True OrElse _
               ManagerObject.ManagerPlayAllObjects = True Then
            Else
                DisplaySimpleUnregisteredMessage(False)
                Exit Sub
            End If

            'Set the Current Synthesizer object to the SpeechSynthesizerObject variable in ModuleManager
            If SetupSettingsForSpeechSynthesizerObject(SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                ' Controls are not disabled yet at this point, so StopDreamScript only restores
                ' button text and state that is already in place.
                StopDreamScript()
                Exit Sub
            End If

            'Setup the Text of DreamScriptObjectToPlay
            _DreamScriptObjectToPlay.Text = TextBoxBasicDreamScriptText.Text
            _DreamScriptObjectToPlay.UseSSML = CheckBoxUseSSML.Checked

            'Call the EnableDisableAllControls to disable the Play and DreamScriptObjectToPlay group boxes
            CommonActionsObject.EnableDisableAllControls(GroupBoxBasicDreamScript, False, True, False, Nothing)
            CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, False, True, False, Nothing)

            'Setup the repeat times
            SetupRepeatObjectPlayValues()

            ' Every stop flag is cleared before playing, so a stop request left from an earlier
            ' run cannot cancel this one at once. Only the DreamScript playing flag is set to
            ' True.
            _ScheduleStopScheduleNow = False
            _ScheduleCurrentlyPlaying = False
            _BooleanStopDreamScriptNow = False
            _ScheduleListStopScheduleListNow = False
            _ScheduleListBooleanStopDreamScriptNow = False
            _DreamScriptCurrentlyPlaying = True
            _CountTechniqueCurrentlyPlaying = False
            _CountTechniqueStopCountTechniqueNow = False

            'Play the DreamScriptObjectToPlay
            PlayDreamScript(_DreamScriptObjectToPlay)

            ' Only single script playback offers Pause; the schedule, schedule list and count
            ' technique paths keep it disabled.
            ButtonPlay.Text = "&Stop"
            ToolStripMenuActionPlay.Text = "&Stop"
            ToolStripMenuPause.Text = "&Pause"
            ToolStripMenuPause.Enabled = True
            ToolStripMenuAction.Enabled = True

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Play ScheduleList"

    ''' <summary>
    ''' Play the list of Schedules that are in the _ScheduleListObjectToPlay
    ''' </summary>
    Private Sub PlayScheduleList()
        Try

            'Check the Schedule List Item sound file names before playing the Schedule
            If ManagerObject.CheckScheduleListSoundFileNamesBeforePlayingScheduleList(_ScheduleListObjectToPlay) = True Then

                ' The start moment is the date part of the date picker plus the time of day of the
                ' time picker; a date picker on some day and a time picker at 23:30 give that day
                ' at 23:30.
                If RadioButtonSelectStartTime.Checked = True AndAlso Now > DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay Then
                    'Display this message because Now is greater than DateTimePickerStartDate.Value + DateTimePickerStartTime.value

                    If MessageBox.Show(text:="The ScheduleList has a start time that is before the current time. Do you wish to play this ScheduleList now?", caption:="Start Time", buttons:=MessageBoxButtons.YesNoCancel, icon:=MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        SetupRepeatObjectPlayValues()
                        PlayScheduleList(0)
                    Else
                        ' No and Cancel both leave without playing.
                        Exit Sub
                    End If
                Else
                    SetupRepeatObjectPlayValues()
                    PlayScheduleList(0)
                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Play Count Technique"

#Region "Setup"

    ''' <summary>
    ''' Play the Count Technique
    ''' </summary>
    Private Sub PlayCountTechnique()
        Try
            'Check if the Count Technique should start
            If RadioButtonSelectStartTime.Checked = True AndAlso Now > DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay Then
                'Display this message because Now is greater than DateTimePickerStartDate.Value + DateTimePickerStartTime.value
                If MessageBox.Show(text:="The Count Technique has a start time that is before the current time. Do you wish to play this Count Technique now?", caption:="Start Time", buttons:=MessageBoxButtons.YesNoCancel, icon:=MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The form values are validated before they are copied, so the count technique
                    ' object is only overwritten with checked numbers.
                    If ValidateStartAndEndCount() = True Then
                        'Then Setup the _CountTechniqueObjectToPlay with the FORM VALUES so that if the user changes the form
                        'it will not change anything within the _CountTechniqueObjectToPlay
                        SetupCountTechniqueFormValues()
                        SetupRepeatObjectPlayValues()
                        PlayCountTechnique(_CountTechniqueObjectToPlay)
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Else
                If ValidateStartAndEndCount() = True Then
                    'Then Setup the _CountTechniqueObjectToPlay with the FORM VALUES so that if the user changes the form
                    'it will not change anything within the _CountTechniqueObjectToPlay
                    SetupCountTechniqueFormValues()
                    SetupRepeatObjectPlayValues()
                    PlayCountTechnique(_CountTechniqueObjectToPlay)
                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setup the form values
    ''' </summary>
    Private Sub SetupCountTechniqueFormValues()
        Try
            ' CLng throws on text that is not numeric, and that is handled inside this method, so
            ' fields set before the failure keep their new values. Numeric text with a fraction is
            ' rounded, so "12.5" gives 12 and "13.5" gives 14.
            _CountTechniqueObjectToPlay.StartCount = CLng(TextBoxCountTechniqueStartCount.Text)
            _CountTechniqueObjectToPlay.EndCount = CLng(TextBoxCountTechniqueEndCount.Text)
            _CountTechniqueObjectToPlay.CountAscending = CheckBoxCountTechniqueAscending.Checked
            _CountTechniqueObjectToPlay.DreamScriptCountInterval = CLng(TextBoxCountTechniquePlayInterval.Text)
            _CountTechniqueObjectToPlay.RandomizeDreamScript = CheckBoxCountTechniqueRandomizeDreamScript.Checked
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks that play is allowed, locks the form, sets up a new count technique worker and its
    ''' synthesizer, and then starts at once or waits for the start time timer.
    ''' </summary>
    Private Sub PlayCountTechnique(CountTechniqueToPlay As CountTechnique)
        Try
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               CountTechniqueToPlay.IsASample = True OrElse _
               ManagerObject.ManagerPlayAllObjects = True Then
            Else
                DisplaySimpleUnregisteredMessage(False)
                Exit Sub
            End If

            Dim ListOfExceptItems As New List(Of String)
            CommonActionsObject.EnableDisableAllControls(GroupBoxCountTechnique, False, False, True, ListOfExceptItems)
            CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, False, True, False, Nothing)
            ' A new worker is made for each play, so its synthesizer is set up fresh on the next
            ' line.
            _CountTechniqueBackGroundWorkerObject = New CountTechniqueBackGroundWorker

            'Set up the Count Technique Synthesizer object
            If SetupSettingsForSpeechSynthesizerObject(_CountTechniqueBackGroundWorkerObject.CountTechniqueSpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                StopCountTechnique()
                Exit Sub
            End If

            ToolStripNextPlayTime.Text = "Playing " & CountTechniqueToPlay.Name
            _CountTechniqueStopCountTechniqueNow = False
            _ScheduleStopScheduleNow = False
            _ScheduleCurrentlyPlaying = False
            _BooleanStopDreamScriptNow = False
            _DreamScriptCurrentlyPlaying = False
            _ScheduleListStopScheduleListNow = False
            _ScheduleListCurrentlyPlaying = False
            ButtonPlay.Text = "&Stop"
            ToolStripMenuActionPlay.Text = "&Stop"
            ToolStripMenuPause.Text = "&Pause"
            ToolStripMenuPause.Enabled = False
            ToolStripMenuAction.Enabled = True

            'Then go and play the Count Technique
            If RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True Then
                ' When play starts at once, the start time timer must be off so it cannot start
                ' the count technique a second time.
                TimerStartDateTime.Enabled = False
                TimerStopScheduleListItemsAtEndTime.Enabled = True
                _CountTechniqueBackGroundWorkerObject.PlayCountTechnique(_CountTechniqueObjectToPlay)
            Else
                ' The count technique is not started here; TimerStartDateTime starts it once this
                ' moment is reached.
                _CountTechniqueStartDateTime = DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay
                'Start the TimerStartDateTime that will start the Count Technique when TimerStartDateTime is equal to, or greater than _CountTechniqueStartDateTime
                TimerStartDateTime.Enabled = True
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#End Region

#Region "Play Schedule List Procedures"


    ''' <summary>
    ''' IndexOfCurrentItemToBePlayedInScheduleListList is the position in the list to start from;
    ''' PlayScheduleList() always passes 0.
    ''' </summary>
    Private Sub PlayScheduleList(IndexOfCurrentItemToBePlayedInScheduleListList As Integer)
        Try
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               ManagerObject.IsScheduleListObjectAValidSample(_ScheduleListObjectToPlay) = True OrElse _
               ManagerObject.ManagerPlayAllObjects = True Then
            Else
                DisplaySimpleUnregisteredMessage(False)
                Exit Sub
            End If

            Dim ListOfExceptItems As New List(Of String)
            CommonActionsObject.EnableDisableAllControls(GroupBoxScheduleList, False, False, True, ListOfExceptItems)
            CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, False, True, False, Nothing)

            _ScheduleStopScheduleNow = False
            _ScheduleCurrentlyPlaying = False
            _BooleanStopDreamScriptNow = False
            _ScheduleListStopScheduleListNow = False
            _ScheduleListBooleanStopDreamScriptNow = False
            _ScheduleListCurrentlyPlaying = True
            _CountTechniqueCurrentlyPlaying = False
            _CountTechniqueStopCountTechniqueNow = False
            ButtonPlay.Text = "&Stop"
            ToolStripMenuActionPlay.Text = "&Stop"
            ToolStripMenuPause.Text = "&Pause"
            ToolStripMenuPause.Enabled = False
            ToolStripMenuAction.Enabled = True

            'Setup the Schedule List so that the Playing Schedule List can be setup as an Object.
            'The _ScheduleListObjectToPlay could change in the middle of Playing and _CurrentlyPlayingScheduleList will remain the same
            SetupScheduleListForPlaying(_ScheduleListObjectToPlay, IndexOfCurrentItemToBePlayedInScheduleListList)

            'Then go and play the ScheduleList
            If RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True Then
                TimerStartDateTime.Enabled = False
                TimerStopScheduleListItemsAtEndTime.Enabled = True
                ' This reads the field set by SetupScheduleListForPlaying, not the parameter, so
                ' the snapshot and the start position stay together.
                PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
            Else
                'Else, find out when the Schedule List should be played
                _ScheduleListStartDateTime = DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay
                'Start the TimerStartDateTime that will start the Schedule List when TimerStartDateTime is equal to, or greater than _ScheduleListStartDateTime
                TimerStartDateTime.Enabled = True
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Play Schedule Procedure"

    ''' <summary>
    ''' Play _ScheduleObjectToPlay from the Schedule tab
    ''' </summary>
    Private Sub PlaySchedule()
        Try
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               ManagerObject.IsScheduleObjectAValidSample(_ScheduleObjectToPlay) = True OrElse _
               ManagerObject.ManagerPlayAllObjects = True Then
            Else
                DisplaySimpleUnregisteredMessage(False)
                Exit Sub
            End If

            Dim ListOfExceptItems As New List(Of String)

            'Check the Schedule item sound file names before playing the Schedule
            If ManagerObject.CheckScheduleSoundFileNamesBeforePlayingSchedule(_ScheduleObjectToPlay) = True Then

                'Setup the Schedule so that the Playing Schedule can be setup as an Object.
                'The _ScheduleObjectToPlay could change in the middle of Playing and _CurrentlyPlayingSchedule will remain the same
                SetupScheduleForPlaying(_ScheduleObjectToPlay)

                'Setup _ScheduleStopScheduleNow = False so that the schedule will be allowed to play
                'Setup _ScheduleCurrentlyPlaying = True so that any running ScheduleList will not start with a new Schedule
                'Also to prevent the user from doing any action while the schedule is playing
                CommonActionsObject.EnableDisableAllControls(GroupBoxSchedule, False, False, True, ListOfExceptItems)

                _BooleanStopDreamScriptNow = False
                _ScheduleStopScheduleNow = False
                _ScheduleCurrentlyPlaying = True
                _ScheduleListStopScheduleListNow = False
                _ScheduleListBooleanStopDreamScriptNow = False
                _ScheduleListCurrentlyPlaying = False
                _CountTechniqueCurrentlyPlaying = False
                _CountTechniqueStopCountTechniqueNow = False

                ButtonPlay.Text = "&Stop"
                ToolStripMenuActionPlay.Text = "&Stop"
                ToolStripMenuPause.Text = "&Pause"
                ToolStripMenuPause.Enabled = False
                ToolStripMenuAction.Enabled = True

                ' Turning the timer off and on again restarts its interval, so the first check
                ' comes one full interval after Play rather than partway through an interval left
                ' over from an earlier run.
                TimerSchedule.Enabled = False
                TimerSchedule.Enabled = True   'Start the _ScheduleObjectToPlay so that the ScheduleItemActionHandle can check if anything needs to start or stop
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


#End Region


    ''' <summary>
    ''' Reads the wait and repeat settings from the form and resets the play counter before any play
    ''' starts.
    ''' </summary>
    Private Sub SetupRepeatObjectPlayValues()
        Try
            ' CInt throws on text that is not numeric; the handler then runs before
            ' _PlayObjectCounter is reset, so the counter keeps its old value.
            _WaitSecondsBetweenPlayingObjects = CInt(TextBoxWait.Text)
            'Assign 0 to PlayObjectCounter so that the counter starts correctly
            _PlayObjectCounter = 0
            If RadioPlayXTimes.Checked = True Then
                _PlayObjectRepeatTimes = CInt(TextBoxRepeatTimes.Text)
            Else
                ' 0 is stored whenever Play X Times is not chosen, so a count from an earlier run
                ' is not carried over.
                _PlayObjectRepeatTimes = 0
            End If

            ' This only turns TimerEndDateTime on; StopDreamScript is where it is turned off.
            If RadioButtonContiniousWithEndTime.Checked = True Then
                'Enable TimerEndDateTime so that the play will know to stop
                TimerEndDateTime.Enabled = True
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setup the Play Schedule List so that when the CurrentItemInScheduleListListToBePlayed started to play it would be able to setup an Object for the
    ''' CurrentItemInScheduleListListToBePlayed so that even if the user were to change the Schedule List while playing, then the Schedule List variables would not change
    ''' </summary>
    ''' <param name="ScheduleList"></param>
    Private Sub SetupScheduleListForPlaying(ScheduleList As ScheduleList, IndexOfCurrentItemToBePlayedInScheduleListList As Integer)
        Try
            'Set _IndexOfCurrentItemToBePlayedInScheduleListList so that the playing code knows where the current location is 
            _IndexOfCurrentItemToBePlayedInScheduleListList = IndexOfCurrentItemToBePlayedInScheduleListList

            Dim ScheduleListPlayingItemTemp As ScheduleListPlayingItem

            'Build the CurrentlyPlayingScheduleList List so that when the CountTechnique, Schedule or Script is playing or needs to access something
            'It will fetch the data from the CurrentlyPlayingScheduleList
            _CurrentlyPlayingScheduleList = New List(Of ScheduleListPlayingItem)

            ' If ItemList is empty this loop never runs, so no EndOfScheduleList marker is added
            ' and _CurrentlyPlayingScheduleList stays empty.
            For CurrentScheduleListItem = 0 To ScheduleList.ItemList.Count - 1
                Dim ScheduleListItem As ScheduleListItem = ScheduleList.ItemList(CurrentScheduleListItem)
                ScheduleListPlayingItemTemp = New ScheduleListPlayingItem

                ScheduleListPlayingItemTemp.ScheduleListPlayingType = ScheduleListItem.Type
                ScheduleListPlayingItemTemp.Name = ScheduleListItem.Name
                ScheduleListPlayingItemTemp.Enabled = True

                ScheduleListPlayingItemTemp.HasStopped = False
                ScheduleListPlayingItemTemp.HasStartedToPlay = False
                ScheduleListPlayingItemTemp.PlayType = ScheduleListItem.PlayType

                ' Play types not listed here leave PlayXTimes, PlayContiniously and
                ' PlayForXSecondsValue at their defaults.
                Select Case ScheduleListItem.PlayType
                    Case "Play Once" : ScheduleListPlayingItemTemp.PlayXTimes = 1
                    Case "Play Continously" : ScheduleListPlayingItemTemp.PlayContiniously = True
                    Case "Play X Times" : ScheduleListPlayingItemTemp.PlayXTimes = ScheduleListItem.PlayXTimes
                    Case "Play For X Seconds" : ScheduleListPlayingItemTemp.PlayForXSecondsValue = ScheduleListItem.PlayForXSecondsValue
                    ' CInt rounds to the nearest whole number, with halves going to the even one,
                    ' so 90.5 becomes 90 and 91.5 becomes 92.
                    Case "Play For X Time" : ScheduleListPlayingItemTemp.PlayForXSecondsValue = CInt(CommonActionsObject.ConvertTimeSpanToDouble(ScheduleListItem.PlayForXSeconds24HourFormatValue))
                End Select
                ScheduleListPlayingItemTemp.PlayCount = 0

                ScheduleListPlayingItemTemp.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = ScheduleListItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem

                Select Case ScheduleListItem.Type
                    Case "DreamScript"
                        ScheduleListPlayingItemTemp.DreamScript = ScheduleListItem.DreamScript

                        ScheduleListPlayingItemTemp.SpeechSynthesizerObject = New Speech.Synthesis.SpeechSynthesizer
                        ' Each DreamScript item gets its own synthesizer and SpeakCompleted
                        ' handler, so a finished item can be told apart from another that is still
                        ' speaking.
                        AddHandler ScheduleListPlayingItemTemp.SpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete
                    Case "Sound"
                        ScheduleListPlayingItemTemp.Sound = ScheduleListItem.Sound
                        ' A missing sound file disables the item but still keeps its slot, so
                        ' later items keep their positions.
                        If CommonActionsObject.DoesFileExist(ManagerObject.ManagerFolderPathToSoundsResourceFolder & ScheduleListItem.Sound.FileName) = False Then
                            ScheduleListPlayingItemTemp.Enabled = False
                        End If
                        ScheduleListPlayingItemTemp.AxWindowsMediaPlayerObject = New AxWMPLib.AxWindowsMediaPlayer
                        ' Parenting the player to the form puts the ActiveX control into the
                        ' form's controls, where it can be created and kept alive while the list
                        ' plays.
                        ScheduleListPlayingItemTemp.AxWindowsMediaPlayerObject.Parent = Me
                        AddHandler ScheduleListPlayingItemTemp.AxWindowsMediaPlayerObject.PlayStateChange, AddressOf AxWindowsMediaPlayerObject_PlayStateChange
                    Case "Wait"
                        ScheduleListPlayingItemTemp.Wait = ScheduleListItem.Wait
                    Case "Loop"
                        ScheduleListPlayingItemTemp.LoopName = ScheduleListItem.LoopScheduleListItemName
                    Case "Stop ScheduleList Item"
                        ScheduleListPlayingItemTemp.StopName = ScheduleListItem.StopScheduleListItemName

                End Select

                ' Exactly one playing item is added per list item, even when it is disabled, so
                ' position i here matches ItemList(i).
                _CurrentlyPlayingScheduleList.Add(ScheduleListPlayingItemTemp)

                ScheduleListItem = Nothing
                ' After the last real item an EndOfScheduleList marker is added, so the list holds
                ' ItemList.Count + 1 entries; with 3 items the marker sits at index 3.
                If CurrentScheduleListItem = ScheduleList.ItemList.Count - 1 Then
                    ScheduleListPlayingItemTemp = New ScheduleListPlayingItem
                    ScheduleListPlayingItemTemp.ScheduleListPlayingType = "EndOfScheduleList"
                    _CurrentlyPlayingScheduleList.Add(ScheduleListPlayingItemTemp)
                End If
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Builds _CurrentlyPlayingSchedule as a copy of the schedule, asking once whether items whose
    ''' start time has passed may still play.
    ''' </summary>
    Private Sub SetupScheduleForPlaying(Schedule As Schedule)
        Try
            Dim ItemsProgress As Boolean
            Dim ScheduleItemPlayingTemp As SchedulePlayingItem

            ' No and Cancel are both taken as No. If no start date has passed, ItemsProgress stays
            ' False, but then no item should need it.
            If ManagerObject.AreAnyScheduleItemStartDatesPastCurrentTime(Schedule) Then
                If MessageBox.Show(text:="Some of the Schedule Items have a start time that is before the current time. Do you wish to play these item(s)?", caption:="Start Time", buttons:=MessageBoxButtons.YesNoCancel, icon:=MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'Allow ReminderItems to start playing even if the They are past due time
                    ItemsProgress = True
                Else
                    ItemsProgress = False
                End If
            End If

            _CurrentlyPlayingSchedule = New List(Of SchedulePlayingItem)
            For CurrentScheduleItem = 0 To Schedule.ScheduleItemList.Count - 1
                ScheduleItemPlayingTemp = New SchedulePlayingItem
                ScheduleItemPlayingTemp.Name = Schedule.ScheduleItemList(CurrentScheduleItem).Name


                ' A start time equal to Now counts as not yet due; only earlier start times depend
                ' on the user's answer.
                If Schedule.ScheduleItemList(CurrentScheduleItem).StartTime < Now Then
                    If ItemsProgress = True Then
                        'Allow ReminderItems to start playing even if the They are past due time
                        ScheduleItemPlayingTemp.StartTime = Schedule.ScheduleItemList(CurrentScheduleItem).StartTime
                        ScheduleItemPlayingTemp.Enabled = True
                    Else
                        ScheduleItemPlayingTemp.StartTime = Schedule.ScheduleItemList(CurrentScheduleItem).StartTime
                        ScheduleItemPlayingTemp.Enabled = False
                    End If
                Else
                    ScheduleItemPlayingTemp.StartTime = Schedule.ScheduleItemList(CurrentScheduleItem).StartTime
                    ScheduleItemPlayingTemp.Enabled = True
                End If

                ' This runs after the start time check, so a missing sound file disables the item
                ' even if the user chose to play past items.
                If Schedule.ScheduleItemList(CurrentScheduleItem).ItemType = "Sound" AndAlso CommonActionsObject.DoesFileExist(ManagerObject.ManagerFolderPathToSoundsResourceFolder & Schedule.ScheduleItemList(CurrentScheduleItem).ItemSound.FileName) = False Then
                    ScheduleItemPlayingTemp.Enabled = False
                End If

                ScheduleItemPlayingTemp.HasStopped = False
                ScheduleItemPlayingTemp.HasStartedToPlay = False
                ScheduleItemPlayingTemp.Type = Schedule.ScheduleItemList(CurrentScheduleItem).ItemType
                ScheduleItemPlayingTemp.PlayType = Schedule.ScheduleItemList(CurrentScheduleItem).ItemPlayType
                ScheduleItemPlayingTemp.EndTimeIsSet = Schedule.ScheduleItemList(CurrentScheduleItem).EndTimeIsSet
                ' EndTime is copied only when EndTimeIsSet is True; otherwise it keeps its default
                ' value.
                If ScheduleItemPlayingTemp.EndTimeIsSet Then
                    ScheduleItemPlayingTemp.EndTime = Schedule.ScheduleItemList(CurrentScheduleItem).EndTime
                End If

                Select Case ScheduleItemPlayingTemp.Type
                    Case "DreamScript"
                        ScheduleItemPlayingTemp.DreamScript = Schedule.ScheduleItemList(CurrentScheduleItem).ItemDreamScript
                    Case "Sound"
                        ScheduleItemPlayingTemp.Sound = Schedule.ScheduleItemList(CurrentScheduleItem).ItemSound
                End Select

                Select Case ScheduleItemPlayingTemp.PlayType
                    Case "Play Once" : ScheduleItemPlayingTemp.PlayXTimes = 1
                    Case "Play Continously" : ScheduleItemPlayingTemp.PlayContiniously = True
                    Case "Play X Times" : ScheduleItemPlayingTemp.PlayXTimes = Schedule.ScheduleItemList(CurrentScheduleItem).ItemPlayXTimes
                    Case "Play For X Seconds"
                    Case "Play For X Time"
                End Select

                ' PlayCount starts at 0 for each play, so earlier runs do not count toward
                ' PlayXTimes.
                ScheduleItemPlayingTemp.PlayCount = 0

                'Setup the Text To Speech Object so that there is no delay when playing a DreamScript during the first initial playing
                If ScheduleItemPlayingTemp.Type = "DreamScript" Then

                    ScheduleItemPlayingTemp.SpeechSynthesizerObject = New Speech.Synthesis.SpeechSynthesizer
                    If SetupSettingsForSpeechSynthesizerObject(ScheduleItemPlayingTemp.SpeechSynthesizerObject, Nothing, 0, 0, True) = False Then
                        StopSchedule()
                        Exit Sub
                    End If

                    AddHandler ScheduleItemPlayingTemp.SpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete
                ElseIf ScheduleItemPlayingTemp.Type = "Sound" Then
                    ScheduleItemPlayingTemp.AxWindowsMediaPlayerObject = New AxWMPLib.AxWindowsMediaPlayer
                    ScheduleItemPlayingTemp.AxWindowsMediaPlayerObject.Parent = Me
                    AddHandler ScheduleItemPlayingTemp.AxWindowsMediaPlayerObject.PlayStateChange, AddressOf AxWindowsMediaPlayerObject_PlayStateChange
                End If

                _CurrentlyPlayingSchedule.Add(ScheduleItemPlayingTemp)

            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

    Private Sub LoadAllCountTechniqueDreamScriptsToListView(ListViewObject As ListView)
        Try
            'This loads the dreamscripts within the Count Technique
            ListViewObject.Items.Clear()
            For Each DreamScriptItem As DreamScript In _CountTechniqueObjectToPlay.ListOfDreamScript

                'Add the Name as an item to the ListViewObject 
                ListViewObject.Items.Add(DreamScriptItem.Name)
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Stop playing the DreamScript
    ''' </summary>
    Private Sub StopDreamScript()


        Try
            ' The stop flag is set before the cancel, so any completion raised by the cancel
            ' already sees the stop request.
            _BooleanStopDreamScriptNow = True

            ButtonPlay.Text = "&Play"
            ToolStripMenuActionPlay.Text = "&Play"
            ToolStripMenuPause.Text = "&Pause"

            'Unpause the Synth
            If SpeechSynthesizerObject.State = SynthesizerState.Paused Then SpeechSynthesizerObject.Resume()
            'Stop the Synth
            SpeechSynthesizerObject.SpeakAsyncCancelAll()

            'Turn the timers so that they are off
            TimerEndDateTime.Enabled = False
            TimerWaitBetweenPlayingObject.Enabled = False
            ToolStripMenuPause.Enabled = False

            _DreamScriptCurrentlyPlaying = False

            'Enable the DreamScript and Play group boxes
            CommonActionsObject.EnableDisableAllControls(GroupBoxBasicDreamScript, True, True, False, Nothing)
            CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, True, True, False, Nothing)
            SetDreamScriptControlsForSampleScripts()

            ToolStripNextPlayTime.Text = "Finshed playing " & _DreamScriptObjectToPlay.Name

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#Region "Set Controls For Sample Scripts"

    ''' <summary>
    '''Set the Dream Script control values
    ''' </summary>
    Private Sub SetDreamScriptControlsForSampleScripts()
        Try
            ' Editing is locked only for a sample script on an unregistered, non-beta copy.
            ' ManagerPlayAllObjects plays a script but does not unlock editing.
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               _DreamScriptObjectToPlay.IsaSample = False Then
                TextBoxBasicDreamScriptName.Enabled = True
                ComboBoxBasicDreamScriptAuthor.Enabled = True
                TextBoxBasicDreamScriptCategory.Enabled = True
                TextBoxBasicDreamScriptText.Enabled = True
                CheckBoxUseSSML.Enabled = True
            Else
                TextBoxBasicDreamScriptName.Enabled = False
                ComboBoxBasicDreamScriptAuthor.Enabled = False
                TextBoxBasicDreamScriptCategory.Enabled = False
                TextBoxBasicDreamScriptText.Enabled = False
                CheckBoxUseSSML.Enabled = False
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setup the fields to be enabled or disabled for sample scripts
    ''' </summary>
    Private Sub SetScheduleListControlsForSampleScripts()
        Try
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               _ScheduleListObjectToPlay.IsaSample = False Then
                TextBoxScheduleListName.Enabled = True
                ComboBoxScheduleListAuthor.Enabled = True
            Else
                TextBoxScheduleListName.Enabled = False
                ComboBoxScheduleListAuthor.Enabled = False
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SetCountTechniqueControlsForSampleScripts()
        Try
            If ManagerObject.ManagerIsBetaVersion = True OrElse _
               RegistrationObject.IsApplicationRegistered = True OrElse _
               _CountTechniqueObjectToPlay.IsaSample = False Then
                TextBoxCountTechniqueName.Enabled = True
                ComboBoxCountTechniqueAuthor.Enabled = True
            Else
                TextBoxCountTechniqueName.Enabled = False
                ComboBoxCountTechniqueAuthor.Enabled = False
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

End Class
