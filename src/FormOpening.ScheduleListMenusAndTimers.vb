Imports AxWMPLib

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a saved Wait either from the in-memory list or from a file on disk. The first prompt
    ''' chooses the source: Yes hands off to the list form, No runs the file path, and Cancel
    ''' matches neither case, so nothing happens. On the file path a second prompt asks whether to
    ''' add the Wait to the current list. That answer decides whether the form gets a clone of a
    ''' Wait just added to the list, or the deserialized instance itself.
    ''' </summary>
    Private Sub ToolStripMenuOpenWait_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenWait.Click
        Dim ReturnedObject As Object
        Dim OpeningWaitObject As Wait
        Dim ListOfWaitNames As List(Of String)
        Dim AddAnyway As String
        Try

            Select Case MessageBox.Show("Do you wish to open a Wait from the current list of Waits?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case Windows.Forms.DialogResult.Yes
                    FormListOfWaits.LoadListForOpening()

                Case Windows.Forms.DialogResult.No

                    ' The file dialog is shared by the open handlers in this class. The file name
                    ' is cleared and the folder and filter are set again every time, rather than
                    ' keeping whatever the last handler left there.
                    OpenFileDialog.FileName = ""
                    OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToWaitFolder
                    OpenFileDialog.Filter = ManagerObject.ManagerWaitFilter

                    If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' A Nothing result and an object of the wrong type both end in the same
                        ' "not a valid Wait file" message further down.
                        ReturnedObject = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                        If Not ReturnedObject Is Nothing Then
                            ' Only the short runtime type name is compared, so the check passes
                            ' for any type named Wait in any namespace. The assignment that
                            ' follows relies on late-bound conversion from Object.
                            If ReturnedObject.GetType.Name = "Wait" Then
                                OpeningWaitObject = ReturnedObject

                                ' Yes adds the Wait to the list and opens a clone of it. No opens
                                ' it without touching the list. Cancel abandons the whole
                                ' operation.
                                Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Wait to the current list of Waits?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                    Exit Sub
                                End If
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                    ' A name clash is resolved by renaming rather than rejecting.
                                    ' The suggested name is built from the existing Wait names and
                                    ' shown to the user before anything is changed.
                                    If Not ManagerObject.ManagerIsWaitNameUnique(OpeningWaitObject.Name, False, "") Then

                                        ListOfWaitNames = ManagerObject.ManagerGetListOfWaitNames()
                                        AddAnyway = CommonActionsObject.CalculateAndGenerateUniqueName(OpeningWaitObject.Name, ListOfWaitNames, False)

                                        ' Only Yes applies the new name and continues. No and
                                        ' Cancel both exit before the Wait is added, so the list
                                        ' is unchanged.
                                        If MessageBox.Show("The Wait you are opening has the same name as a Wait in your current list. If you wish to add this Wait to your current list, it will be renamed to '" & AddAnyway & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            OpeningWaitObject.Name = AddAnyway
                                        Else
                                            Exit Sub
                                        End If

                                    End If
                                    ManagerObject.ManagerAddWaitToWaitList(OpeningWaitObject, False, True) 'Dont edit and date the object, just mark as not saved
                                    ' The lock test runs after the Wait has already been added. A
                                    ' locked Wait therefore stays in the list, and only its
                                    ' editing form is kept from opening.
                                    If ManagerObject.IsObjectLocked(OpeningWaitObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    ' The form gets the result of Clone() rather than the instance
                                    ' just stored in the list, with the second argument True. The
                                    ' branch that skips adding passes the instance itself with
                                    ' False.
                                    FormWait.LoadWaitObjectDetailsToForm(OpeningWaitObject.Clone(), True, "")
                                Else
                                    If ManagerObject.IsObjectLocked(OpeningWaitObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    FormWait.LoadWaitObjectDetailsToForm(OpeningWaitObject, False, "")
                                End If

                            Else
                                MessageBox.Show("The selected file is not a valid Wait file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid Wait file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
            End Select

        Catch ex As Exception
            ' Any exception raised by the dialogs, the deserialization or the manager calls ends
            ' up here, so no error escapes from the menu event.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuScheduleListItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuScheduleListItem.Click
        Try
            FormScheduleListItem.NewScheduleListItem(False, "")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as opening a Wait, applied to ScheduleList Items: choose list or file, check the
    ''' deserialized type by name, optionally add with renaming on a duplicate name, refuse locked
    ''' objects, then load into the item form. In both branches the item form's loader takes two
    ''' extra arguments, False and 0.
    ''' </summary>
    Private Sub ToolStripMenuOpenScheduleListItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenScheduleListItem.Click
        Dim ReturnedObject As Object
        Dim OpeningScheduleListItemObject As ScheduleListItem
        Dim ListOfScheduleListItemNames As List(Of String)
        Dim AddAnyway As String
        Try

            ' Cancel is not handled by any case, so dismissing this prompt does nothing.
            Select Case MessageBox.Show("Do you wish to open a ScheduleList Item from the current list of ScheduleList Items?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case Windows.Forms.DialogResult.Yes
                    FormListOfScheduleListItems.LoadListForOpening()

                Case Windows.Forms.DialogResult.No

                    OpenFileDialog.FileName = ""
                    OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleListItemFolder
                    OpenFileDialog.Filter = ManagerObject.ManagerScheduleListItemFilter

                    If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ReturnedObject = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                        If Not ReturnedObject Is Nothing Then
                            If ReturnedObject.GetType.Name = "ScheduleListItem" Then
                                OpeningScheduleListItemObject = ReturnedObject

                                Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this ScheduleList Item to the current list of ScheduleList Items?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                    Exit Sub
                                End If
                                ' Yes registers the item in the manager's list before the lock
                                ' check and opens a clone. No leaves the list alone and opens the
                                ' deserialized item directly.
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then

                                    If Not ManagerObject.ManagerIsScheduleListItemNameUnique(OpeningScheduleListItemObject.Name, False, "") Then
                                        ListOfScheduleListItemNames = ManagerObject.ManagerGetListOfScheduleListItemNames()
                                        AddAnyway = CommonActionsObject.CalculateAndGenerateUniqueName(OpeningScheduleListItemObject.Name, ListOfScheduleListItemNames, False)

                                        ' Declining the rename exits before the add call, so a
                                        ' duplicate-named item never enters the list.
                                        If MessageBox.Show("The ScheduleList Item you are opening has the same name as a ScheduleList Item in your current list. If you wish to add this ScheduleList Item to your current list, it will be renamed to '" & AddAnyway & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            OpeningScheduleListItemObject.Name = AddAnyway
                                        Else
                                            Exit Sub
                                        End If

                                    End If
                                    ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(OpeningScheduleListItemObject, False, True) 'Dont edit and date the object, just mark as not saved
                                    ' The add has already happened, so a locked item remains in
                                    ' the list even though its form is not shown.
                                    If ManagerObject.IsObjectLocked(OpeningScheduleListItemObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(OpeningScheduleListItemObject.Clone(), True, False, 0, "")
                                Else
                                    If ManagerObject.IsObjectLocked(OpeningScheduleListItemObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(OpeningScheduleListItemObject, False, False, 0, "")
                                End If

                            Else
                                MessageBox.Show("The selected file is not a valid ScheduleList Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid ScheduleList Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
            End Select

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub DreamScriptToolStripMenuPlayDreamScript_Click(sender As Object, e As EventArgs) Handles DreamScriptToolStripMenuPlayDreamScript.Click
        Try
            FormListOfDreamScripts.LoadListForPlaying()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same list-or-file open sequence for whole ScheduleLists. It uses the ScheduleList folder,
    ''' filter, uniqueness check and name list from the manager.
    ''' </summary>
    Private Sub ToolStripMenuOpenScheduleList_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenScheduleList.Click
        Dim ReturnedObject As Object
        Dim OpeningScheduleListObject As ScheduleList
        Dim ListOfScheduleListNames As List(Of String)
        Dim AddAnyway As String
        Try

            Select Case MessageBox.Show("Do you wish to open a ScheduleList from the current list of ScheduleLists?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Case Windows.Forms.DialogResult.Yes
                    FormListOfScheduleLists.LoadListForOpening()

                Case Windows.Forms.DialogResult.No

                    OpenFileDialog.FileName = ""
                    OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleListFolder
                    OpenFileDialog.Filter = ManagerObject.ManagerScheduleListFilter

                    If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ReturnedObject = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                        If Not ReturnedObject Is Nothing Then
                            If ReturnedObject.GetType.Name = "ScheduleList" Then
                                OpeningScheduleListObject = ReturnedObject

                                Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this ScheduleList to the current list of ScheduleLists?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                    Exit Sub
                                End If
                                If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                    ' The uniqueness check and the name list both come from the
                                    ' manager's ScheduleLists, so the generated name only avoids
                                    ' clashes with other ScheduleLists.
                                    If Not ManagerObject.ManagerIsScheduleListNameUnique(OpeningScheduleListObject.Name, False, "") Then
                                        ListOfScheduleListNames = ManagerObject.ManagerGetListOfScheduleListNames()
                                        AddAnyway = CommonActionsObject.CalculateAndGenerateUniqueName(OpeningScheduleListObject.Name, ListOfScheduleListNames, False)

                                        If MessageBox.Show("The ScheduleList you are opening has the same name as a ScheduleList in your current list. If you wish to add this ScheduleList to your current list, it will be renamed to '" & AddAnyway & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                            OpeningScheduleListObject.Name = AddAnyway
                                        Else
                                            Exit Sub
                                        End If

                                    End If
                                    ManagerObject.ManagerAddScheduleListToScheduleListList(OpeningScheduleListObject, False, True) 'Dont edit and date the object, just mark as not saved
                                    If ManagerObject.IsObjectLocked(OpeningScheduleListObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    ' When the ScheduleList was just added to the list, a clone
                                    ' goes to the form with True. Otherwise the deserialized
                                    ' object is loaded as-is with False.
                                    FormScheduleList.LoadScheduleListObjectDetailsToForm(OpeningScheduleListObject.Clone(), True, "")
                                Else
                                    If ManagerObject.IsObjectLocked(OpeningScheduleListObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    FormScheduleList.LoadScheduleListObjectDetailsToForm(OpeningScheduleListObject, False, "")
                                End If

                            Else
                                MessageBox.Show("The selected file is not a valid ScheduleList file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid ScheduleList file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
            End Select

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try
    End Sub

    Private Sub ToolStripMenuItemScheduleList_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemScheduleList.Click
        Try
            FormScheduleList.NewScheduleList("")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleListToolStripMenuPlayScheduleList_Click(sender As Object, e As EventArgs) Handles ScheduleListToolStripMenuPlayScheduleList.Click
        Try
            FormListOfScheduleLists.LoadListForPlaying()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the countdown before playback begins and starts playback once the start moment passes.
    ''' A pending ScheduleList takes precedence and plays the item at the current index. A pending
    ''' count technique is handed to its background worker. If neither flag is set, the tick does
    ''' nothing. Once playback starts, this timer disables itself and enables the end-time timer, so
    ''' the start happens only once per run.
    ''' </summary>
    Private Sub TimerScheduleListStartDateTime_Tick(sender As Object, e As EventArgs) Handles TimerStartDateTime.Tick
        Dim SecondsToWait As Double
        Dim TimeSpanToWait As TimeSpan
        Try

            If _IsScheduleListToBePlayed = True Then
                ' DateDiff counts whole seconds from now to the start, so the value turns negative
                ' once the start has passed. Example: a start of 10:00:00 and a current time of
                ' 09:58:30 give 90 seconds. That is shown as "00 00:01:30": the day count, a
                ' space, then hours:minutes:seconds.
                SecondsToWait = Microsoft.VisualBasic.DateDiff(DateInterval.Second, Now, _ScheduleListStartDateTime)
                TimeSpanToWait = TimeSpan.FromSeconds(SecondsToWait)
                ' The stop request is checked before the start test. If both apply on the same
                ' tick, the ScheduleList is stopped and not started.
                If _ScheduleListStopScheduleListNow = True Then
                    StopScheduleList()
                    Exit Sub
                Else
                    ToolStripNextPlayTime.Text = "Time until ScheduleList Start: " & TimeSpanToWait.ToString("dd\ hh\:mm\:ss")
                End If

                ' The comparison is strict, so playback begins on the first tick after the start
                ' moment, not at it.
                If Now > _ScheduleListStartDateTime Then
                    PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                    ' Disabling this timer keeps later ticks from starting the same item again.
                    ' The end-time timer then takes over checking items against their end times.
                    TimerStartDateTime.Enabled = False
                    TimerStopScheduleListItemsAtEndTime.Enabled = True
                End If
            ElseIf _IsCountTechniqueToBePlayed = True Then
                ' Same countdown logic as the ScheduleList branch, but against the count
                ' technique's own start time and stop flag.
                SecondsToWait = Microsoft.VisualBasic.DateDiff(DateInterval.Second, Now, _CountTechniqueStartDateTime)
                TimeSpanToWait = TimeSpan.FromSeconds(SecondsToWait)
                If _CountTechniqueStopCountTechniqueNow = True Then
                    StopCountTechnique()
                    Exit Sub
                Else
                    ToolStripNextPlayTime.Text = "Time until Count Technique Start: " & TimeSpanToWait.ToString("dd\ hh\:mm\:ss")
                End If

                If Now > _CountTechniqueStartDateTime Then
                    ' Playback is delegated to the count technique background worker, using the
                    ' object stored for playing. This timer only triggers it.
                    _CountTechniqueBackGroundWorkerObject.PlayCountTechnique(_CountTechniqueObjectToPlay)
                    TimerStartDateTime.Enabled = False
                    TimerStopScheduleListItemsAtEndTime.Enabled = True
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        Try
            FormSettings.ChangeSettings()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuTestSpeech_Click(sender As Object, e As EventArgs) Handles ToolStripMenuTestSpeech.Click
        Try
            FormTestSpeech.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub AudioMediaManagerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            FormListOfResourceSounds.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each selected row index is offered separately, so a multi-selection produces one prompt per
    ''' row. Answering Yes stops any running ScheduleList, resets the repeat values and then starts
    ''' the ScheduleList from that row's index.
    ''' </summary>
    Private Sub ListViewListOfScheduleListItems_DoubleClick(sender As Object, e As EventArgs) Handles ListViewListOfScheduleListItems.DoubleClick
        Try
            Dim SelectedIndices As ListView.SelectedIndexCollection = ListViewListOfScheduleListItems.SelectedIndices

            Dim ListViewItemSelected As Object

            ' SelectedIndices yields the integer positions of the selected rows. Each one is
            ' passed on as the start index after converting through its string form.
            For Each ListViewItemSelected In SelectedIndices

                If MessageBox.Show("Do you wish to play this ScheduleList Item?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The running ScheduleList is stopped first so the new run does not overlap
                    ' the old one. The repeat values are set before playing begins.
                    StopScheduleList()
                    SetupRepeatObjectPlayValues()
                    PlayScheduleList(CInt(ListViewItemSelected.ToString))
                End If
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to a media player changing state, and acts only when that player has stopped. What is
    ''' playing decides which list is searched: a Schedule is checked first, then a ScheduleList,
    ''' and otherwise a count technique, for which nothing is done. Disabled items are ignored in
    ''' both lists. Code that disables an item before stopping it thereby avoids a second reaction
    ''' here.
    ''' </summary>
    Private Sub AxWindowsMediaPlayerObject_PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent)
        Dim PlayingScheduleListItemIndex As Integer
        Try

            If _ScheduleCurrentlyPlaying Then
                ' The sender is the player control that raised the event. Its position in the
                ' playing Schedule identifies which item finished.
                PlayingScheduleListItemIndex = GetIndexOfAxWindowsMediaPlayerObjectInPlayingScheduleList(sender)
                _CurrentlyPlayingScheduleItem = New SchedulePlayingItem
                _CurrentlyPlayingScheduleItem = _CurrentlyPlayingSchedule.Item(PlayingScheduleListItemIndex)


                If _CurrentlyPlayingScheduleItem.AxWindowsMediaPlayerObject.playState = WMPLib.WMPPlayState.wmppsStopped Then
                    If _CurrentlyPlayingScheduleItem.Enabled = True Then
                        ' In Schedule mode only Play Once and Play X Times are marked as stopped
                        ' here. Timed play types are ended by the Schedule timer once their set
                        ' end time passes, and continuous play is never ended by this handler.
                        ' PlayType must match these labels exactly, including the spelling "Play
                        ' Continously".
                        Select Case _CurrentlyPlayingScheduleItem.PlayType
                            Case "Play Once"
                                _CurrentlyPlayingScheduleItem.HasStopped = True
                            Case "Play Continously"
                            Case "Play X Times"
                                _CurrentlyPlayingScheduleItem.HasStopped = True
                            Case "Play For X Seconds"
                            Case "Play For X Time"
                        End Select
                    Else
                        'The media item has not been enabled and so cannot be played
                    End If
                End If

            ElseIf _ScheduleListCurrentlyPlaying Then

                PlayingScheduleListItemIndex = GetIndexOfAxWindowsMediaPlayerObjectInPlayingScheduleListList(sender)
                ' The index of the finished item is stored so that advancing moves on from the
                ' item that actually stopped.
                _IndexOfCurrentItemToBePlayedInScheduleListList = PlayingScheduleListItemIndex
                _CurrentlyPlayingScheduleListItem = New ScheduleListPlayingItem
                _CurrentlyPlayingScheduleListItem = _CurrentlyPlayingScheduleList.Item(PlayingScheduleListItemIndex)

                If _CurrentlyPlayingScheduleListItem.AxWindowsMediaPlayerObject.playState = WMPLib.WMPPlayState.wmppsStopped Then
                    If _CurrentlyPlayingScheduleListItem.Enabled = True Then
                        ' Every play type except continuous advances the same way. If the finished
                        ' item was set to make the list wait, the index is incremented and the
                        ' next item is played. Example: item 2 stops with waiting on, so item 3 is
                        ' started. With waiting off, nothing is started here.
                        Select Case _CurrentlyPlayingScheduleListItem.PlayType
                            Case "Play Once"
                                If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                    _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                                    PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                                End If
                            Case "Play Continously"
                            Case "Play X Times"

                                If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                    _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                                    PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                                End If
                            Case "Play For X Seconds"
                                If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                    _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                                    PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                                End If
                            Case "Play For X Time"
                                If _CurrentlyPlayingScheduleListItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                    _IndexOfCurrentItemToBePlayedInScheduleListList = _IndexOfCurrentItemToBePlayedInScheduleListList + 1
                                    PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)
                                End If
                        End Select
                    Else
                        'The media item has not been enabled and so cannot be played
                    End If
                End If
            Else 'Count Technique is playing
                'Dont do anything when a count technique instruction stops playing - the next one will play when the previous has finished
            End If


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The start date, the start time and the "start now" button are usable only while a specific
    ''' start time is selected.
    ''' </summary>
    Private Sub RadioButtonSelectStartTime_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSelectStartTime.CheckedChanged
        Try
            DateTimePickerStartDate.Enabled = RadioButtonSelectStartTime.Checked
            DateTimePickerStartTime.Enabled = RadioButtonSelectStartTime.Checked
            ButtonStartNow.Enabled = RadioButtonSelectStartTime.Checked
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' On each tick, checks whether the end time chosen on the form has been reached. This applies
    ''' only when continuous play with an end time is selected. A running DreamScript is stopped in
    ''' preference to a ScheduleList, and a count technique is not stopped here.
    ''' </summary>
    Private Sub TimerEndDateTime_Tick(sender As Object, e As EventArgs) Handles TimerEndDateTime.Tick
        Dim EndDateTime As Date
        Try
            If RadioButtonContiniousWithEndTime.Checked = True Then
                ' The end moment takes the date part of one picker and the time of day of the
                ' other, so the time picker's own date is ignored. For example, a chosen day plus
                ' 23:30:00 gives 23:30 on that day.
                EndDateTime = DateTimePickerPlayEndDate.Value.Date + DateTimePickerPlayEndTime.Value.TimeOfDay
                ' The comparison includes equality, so a tick landing exactly on the end time
                ' already stops playback.
                If Now >= EndDateTime Then

                    If _DreamScriptCurrentlyPlaying Then
                        StopDreamScript()

                    ElseIf _ScheduleListCurrentlyPlaying Then
                        StopScheduleList()
                    Else
                        'A count technique is being played
                    End If
                End If
            Else
                'No End time for the play objects
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
