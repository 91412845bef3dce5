Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports WMPLib
Imports Microsoft.Win32

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Schedule Declarations"

#Region "Declarations"

    'Holds the List of items currently playing in the Schedule Item, used if the Schedule Item is part of a Schedule 

    'Holds the Schedule that is playing

#End Region

#End Region

#Region "Schedule List"

#End Region

#End Region

#Region "Methods"

#Region "Schedule List Methods"

    ''' <summary>
    ''' Stops one item of the playing ScheduleList and decides what follows. The item is disabled
    ''' and its media is halted according to its playing type. Then either the given next index is
    ''' played or, when the stopped item is the last in the list, the repeat decision is made. The
    ''' end-time timer passes the item's wait flag as BooleanPlayNextItem and the following index as
    ''' IndexOfNextItemToPlay.
    ''' </summary>
    Private Sub StopPlayingScheduleListItem(ByVal IndexOfScheduleListItemToStopPlaying As Integer, ByVal BooleanPlayNextItem As Boolean, ByVal IndexOfNextItemToPlay As Integer)
        Try


            ' Disabling comes before halting the media. Any play-state event raised by the stop
            ' then finds the item disabled and does not advance the list a second time.
            _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).Enabled = False

            'Stop Media, either through:
            '   SpeechSynthesizerObject.SpeakAsyncCancelAll
            '   or
            '   AxWindowsMediaPlayerObject.Ctlcontrols.stop()

            If _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).ScheduleListPlayingType = "DreamScript" Then

                ' A DreamScript item speaks through a speech synthesizer, so stopping it means
                ' cancelling all of its queued asynchronous speech.
                _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).SpeechSynthesizerObject.SpeakAsyncCancelAll()

            ElseIf _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).ScheduleListPlayingType = "Sound" Then

                _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).AxWindowsMediaPlayerObject.Ctlcontrols.stop()

            ElseIf _CurrentlyPlayingScheduleList(IndexOfScheduleListItemToStopPlaying).ScheduleListPlayingType = "Wait" Then
                ' A Wait item runs on background workers. Every worker registered for this item's
                ' index gets a cancellation request; CancelAsync only requests it and leaves the
                ' worker to end itself. Item types other than DreamScript, Sound and Wait are only
                ' disabled.
                For Each BackGroundWorkerItem As ScheduleListItemBackGroundWorker In ScheduleListItemBackGroundWorkerList
                    If BackGroundWorkerItem.IndexInScheduleListPlayingItemList = IndexOfScheduleListItemToStopPlaying Then
                        BackGroundWorkerItem.BackGroundWorker.CancelAsync()
                    End If

                Next

            End If

            'Try to play the next item
            If BooleanPlayNextItem = True Then

                ' The shared current index is updated before playing, so later play-state events
                ' and timer ticks work from the new position.
                _IndexOfCurrentItemToBePlayedInScheduleListList = IndexOfNextItemToPlay
                PlayScheduleListItem(_IndexOfCurrentItemToBePlayedInScheduleListList)


            Else
                ' Without a next item to play, only stopping the last item triggers the repeat
                ' decision. Example: with four items, stopping index 3 calls it, but stopping
                ' index 1 does not.
                If _CurrentlyPlayingScheduleList.Count - 1 = IndexOfScheduleListItemToStopPlaying Then DetermineIfToPlayObjectAgain()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Ends one item of the playing Schedule. An index past the end of the list is ignored
    ''' silently. Otherwise the item is marked disabled and stopped, which the all-stopped check
    ''' uses to end the Schedule, and its media is halted by item type.
    ''' </summary>
    Private Sub StopPlayingScheduleItem(ByVal IndexOfScheduleItemToStopPlaying As Integer)
        Try


            ' Example: with three items the last valid index is 2, so index 3 returns immediately.
            If IndexOfScheduleItemToStopPlaying > _CurrentlyPlayingSchedule.Count - 1 Then

                Exit Sub

            End If

            _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).Enabled = False
            ' Setting HasStopped as well as Enabled keeps the Schedule timer from calling this
            ' again for the same item on later ticks.
            _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).HasStopped = True
            'Stop Media, either through:
            '   SpeechSynthesizerObject.SpeakAsyncCancelAll
            '   or
            '   AxWindowsMediaPlayerObject.Ctlcontrols.stop()

            If _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).Type = "DreamScript" Then

                _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).SpeechSynthesizerObject.SpeakAsyncCancelAll()

            ElseIf _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).Type = "Sound" Then

                ' Types other than DreamScript and Sound have no media halted here; they are only
                ' marked disabled and stopped.
                _CurrentlyPlayingSchedule(IndexOfScheduleItemToStopPlaying).AxWindowsMediaPlayerObject.Ctlcontrols.stop()

            End If


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Scans the playing ScheduleList on each tick and ends items whose end time has passed. Only
    ''' items that have started and not yet stopped are considered. Only the two timed play types
    ''' have their end time checked; the other types are not ended by this timer.
    ''' </summary>
    Private Sub TimerStopScheduleListItemsAtEndTime_Tick(sender As Object, e As EventArgs) Handles TimerStopScheduleListItemsAtEndTime.Tick

        Try
            'This time checks to see if an item has reached its end time and stops it. Also, if one of the loops has reached its end, stops the loop and calls another DetermineIfToPlayObjectAgain

            'Check to see if need to stop

            For ScheduleListPlayingItemIndex As Integer = 0 To _CurrentlyPlayingScheduleList.Count - 1

                ' The started-and-not-stopped test leaves out items still waiting their turn and
                ' items already ended.
                If _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).HasStartedToPlay AndAlso _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).HasStopped = False Then

                    Select Case _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).PlayType
                        Case "Play Once"

                        Case "Play Continously"

                        Case "Play X Times"

                        Case "Play For X Seconds"
                            If Now > _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).EndTime Then
                                ' HasStopped is set before the stop call so the next tick skips
                                ' this item. StopPlayingScheduleListItem does not set it itself.
                                _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).HasStopped = True
                                ' The item's wait flag decides whether the next item starts now.
                                ' With waiting on, the item at the following index is played. With
                                ' waiting off, the stop can at most lead to the repeat decision,
                                ' and only when this is the last item.
                                StopPlayingScheduleListItem(ScheduleListPlayingItemIndex, _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).WaitUntilPlayingItemHasFinishedBeforePlayingNextItem, ScheduleListPlayingItemIndex + 1)
                            End If

                        Case "Play For X Time"
                            If Now > _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).EndTime Then
                                _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).HasStopped = True
                                StopPlayingScheduleListItem(ScheduleListPlayingItemIndex, _CurrentlyPlayingScheduleList(ScheduleListPlayingItemIndex).WaitUntilPlayingItemHasFinishedBeforePlayingNextItem, ScheduleListPlayingItemIndex + 1)
                            End If

                    End Select

                End If

            Next


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Menu Bar Methods"

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Try
            FormKey.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        Try
            formAbout.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuItemCheckForNewVersion_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemCheckForNewVersion.Click
        Try
            ' The running product's name and version are passed in. Details are shown only when a
            ' newer version is reported; otherwise the user is told there is none.
            If ApplicationVersionObject.IsNewVersion(Application.ProductName, Application.ProductVersion, False) Then
                ApplicationVersionObject.DisplayNewVersionInformation(Application.ProductName, True)
            Else
                MessageBox.Show("There is no new version currently avaliable", "Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub AuthorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AuthorsToolStripMenuItem.Click


        Try
            ManagerObject.DisplayShareObjectWebPage("Author")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

#Region "Schedule Sub Menu Methods"

    ''' <summary>
    ''' Opens a Schedule from the in-memory list or from a file, following the same steps as the
    ''' other open handlers. It chooses the source, checks the deserialized type by name, optionally
    ''' adds the Schedule to the list with renaming on a duplicate name, refuses locked objects,
    ''' then loads it into the Schedule form. Cancel on the first prompt falls through both branches
    ''' and does nothing.
    ''' </summary>
    Private Sub ToolStripMenuOpenSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuOpenSchedule.Click

        Try
            Dim Choice As DialogResult = MessageBox.Show("Do you wish to open a Schedule from the current list of Schedules?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Choice = Windows.Forms.DialogResult.Yes Then
                FormListOfSchedules.LoadListForOpening()

            ElseIf Choice = Windows.Forms.DialogResult.No Then
                ' The shared file dialog is reset each time so that its folder, filter and file
                ' name are the ones for Schedules.
                OpenFileDialog.FileName = ""
                OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
                OpenFileDialog.Filter = ManagerObject.ManagerScheduleFilter

                If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim Schedule As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                    If Schedule IsNot Nothing Then
                        ' Only the short runtime type name is compared; after that the object is
                        ' cast explicitly to Schedule.
                        If Schedule.GetType.Name = "Schedule" Then
                            'Import Schedule to Schedule List
                            Dim OpenedSchedule As Schedule = CType(Schedule, Schedule)

                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Schedule to the current list of Schedules?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                ' The uniqueness check is given the manager's list of Schedules,
                                ' and the replacement name is built from that list's names. The
                                ' renamed Schedule therefore only avoids clashes within that list.
                                If ManagerObject.ManagerIsScheduleNameUnique(OpenedSchedule.Name, ManagerObject.ManagerListOfSchedules, "") = False Then

                                    Dim NameList As List(Of String) = ManagerObject.ManagerGetListOfScheduleNames
                                    Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(OpenedSchedule.Name, NameList, False)
                                    ' Only Yes applies the generated name and continues. Any other
                                    ' answer exits before the Schedule is added.
                                    If MessageBox.Show("The Schedule you are opening has the same name as a Schedule in your current list. If you wish to add this Schedule to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then


                                        OpenedSchedule.Name = UniqueName


                                    Else
                                        Exit Sub
                                    End If


                                End If


                                ManagerObject.ManagerAddScheduleToScheduleList(OpenedSchedule, False, True)
                                ' The lock check comes after adding, so a locked Schedule stays in
                                ' the list and only its form is withheld.
                                If ManagerObject.IsObjectLocked(OpenedSchedule, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' The added branch loads a clone with True. The other branch loads
                                ' the deserialized Schedule itself with False.
                                FormSchedule.LoadDetailsToForm(OpenedSchedule.Clone(), True, "")
                            Else
                                If ManagerObject.IsObjectLocked(OpenedSchedule, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                FormSchedule.LoadDetailsToForm(OpenedSchedule, False, "")

                            End If

                        Else
                            MessageBox.Show("The selected file is not a valid Schedule file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Schedule file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If


                End If

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

#Region "Schedule Item Sub Menu Methods"

    Private Sub ToolStripMenuBasicScheduleItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuBasicScheduleItem.Click
        Try
            FormScheduleItem.NewScheduleItem(False, "")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same open sequence for Schedule Items, with the manager's Schedule Item list passed
    ''' explicitly to the uniqueness check and to the name lookup. In both branches the item form
    ''' loader is given "FormOpening", False and 0.
    ''' </summary>
    Private Sub ToolStripMenuOpenScheduleItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuOpenScheduleItem.Click

        Try
            Dim Choice As DialogResult = MessageBox.Show("Do you wish to open a Schedule Item from the current list of Schedule Items?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Choice = Windows.Forms.DialogResult.Yes Then
                FormListOfScheduleItems.LoadListForOpening()

            ElseIf Choice = Windows.Forms.DialogResult.No Then
                OpenFileDialog.FileName = ""
                OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleItemFolder
                OpenFileDialog.Filter = ManagerObject.ManagerScheduleItemFilter

                If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim ScheduleItem As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                    If ScheduleItem IsNot Nothing Then
                        If ScheduleItem.GetType.Name = "ScheduleItem" Then
                            'Import ScheduleItem to Schedule Item List
                            Dim OpenedScheduleItem As ScheduleItem = CType(ScheduleItem, ScheduleItem)
                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Schedule Item to the current list of Schedule Items?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                ' The name lookup uses the same Schedule Item list as the
                                ' uniqueness check, so the generated name differs from every name
                                ' in that list.
                                If ManagerObject.ManagerIsScheduleItemNameUnique(OpenedScheduleItem.Name, ManagerObject.ManagerListOfScheduleItems, False, "") = False Then

                                    Dim NameList As List(Of String) = ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(ManagerObject.ManagerListOfScheduleItems)
                                    Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(OpenedScheduleItem.Name, NameList, False)
                                    ' Declining the rename exits before the add call, so the
                                    ' Schedule Item list is left unchanged.
                                    If MessageBox.Show("The Schedule Item you are opening has the same name as a Schedule Item in your current list. If you wish to add this Schedule Item to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then


                                        OpenedScheduleItem.Name = UniqueName


                                    Else
                                        Exit Sub
                                    End If

                                End If


                                ManagerObject.ManagerAddScheduleItemToScheduleItemList(OpenedScheduleItem, False, True)
                                ' The lock check follows the add, so a locked Schedule Item
                                ' remains in the list even though its form is not opened.
                                If ManagerObject.IsObjectLocked(OpenedScheduleItem, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                ' A clone goes to the form with True only after adding. The branch
                                ' that skips adding passes the deserialized Schedule Item with
                                ' False.
                                FormScheduleItem.LoadScheduleItemDetailsToForm(OpenedScheduleItem.Clone(), True, "FormOpening", False, 0)
                            Else

                                If ManagerObject.IsObjectLocked(OpenedScheduleItem, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                FormScheduleItem.LoadScheduleItemDetailsToForm(OpenedScheduleItem, False, "FormOpening", False, 0)
                            End If


                        Else
                            MessageBox.Show("The selected file is not a valid Schedule Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Schedule Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If


                End If

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

    Private Sub GroupBoxScheduleList_Enter(sender As Object, e As EventArgs) Handles GroupBoxScheduleList.Enter

    End Sub

    Private Sub ToolStripMenuPlaySchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPlaySchedule.Click
        Try
            FormListOfSchedules.LoadListForPlaying()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try


    End Sub

    ''' <summary>
    ''' Runs a playing Schedule on each tick. It refreshes the countdown text and stops the Schedule
    ''' once every enabled item has stopped. It then starts items whose start time has passed and
    ''' stops items whose set end time has passed. HasStartedToPlay and HasStopped keep each start
    ''' and stop from repeating on later ticks.
    ''' </summary>
    Private Sub TimerSchedule_Tick(sender As Object, e As EventArgs) Handles TimerSchedule.Tick
        'Timer checks to see if Schedule Items need to be included in the _CurrentlyPlayingScheduleList; they start playing, stop playing 

        Try
            'Show next play time for the Schedule
            ToolStripNextPlayTime.Text = CalculateClosestScheduleStart(_ScheduleObjectToPlay)

            'Stop schedule if all items have stopped
            If HaveAllScheduleItemsStoppedInPlayingSchedule(_CurrentlyPlayingSchedule) Then
                StopSchedule()
            End If

            'Increment schedule items that need to be playing
            For ScheduleItemToBePlayed As Integer = 0 To _CurrentlyPlayingSchedule.Count - 1
                Dim PlayingItem As SchedulePlayingItem

                ' Each item is tested for both starting and stopping in the same pass, so an item
                ' is started once its start time passes and stopped later, once a set end time
                ' passes.
                PlayingItem = _CurrentlyPlayingSchedule(ScheduleItemToBePlayed)

                If Now > PlayingItem.StartTime AndAlso PlayingItem.HasStartedToPlay = False Then
                    'Play
                    PlayScheduleItem(ScheduleItemToBePlayed)
                End If

                ' Items whose end time is not set are never stopped by this timer, whatever their
                ' EndTime holds.
                If Now > PlayingItem.EndTime AndAlso PlayingItem.HasStartedToPlay = True AndAlso PlayingItem.HasStopped = False AndAlso PlayingItem.EndTimeIsSet = True Then
                    'Stop
                    StopPlayingScheduleItem(ScheduleItemToBePlayed)
                End If

                PlayingItem = Nothing

            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try


    End Sub

    ''' <summary>
    ''' Formats the gap between two moments as hours:minutes:seconds, using only those components of
    ''' the span, so whole days are dropped. Example: 90061 seconds is 1 day, 1 hour, 1 minute and 1
    ''' second, and formats as "01:01:01". A negative gap gives negative components, such as
    ''' "-01:00:00" for minus one hour. Returns Nothing if an exception is handled.
    ''' </summary>
    Private Function CalculateAndFormatDateDifference(ByVal StartTime As Date, ByVal EndTime As Date) As String
        Try
            Dim TimeDifferenceInSeconds As Double = DateDiff(DateInterval.Second, StartTime, EndTime)

            Dim SpanObject As TimeSpan = TimeSpan.FromSeconds(TimeDifferenceInSeconds)

            Return String.Format("{0:00}:{1:00}:{2:00}", SpanObject.Hours, SpanObject.Minutes, SpanObject.Seconds)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the Schedule item with the fewest seconds until its start and returns its name,
    ''' followed by ") : " and the span. Start times already passed give negative values and
    ''' therefore win. On a tie the earlier item is kept because the comparison is strict. Example:
    ''' items starting in 300 and -60 seconds select the second. An empty item list throws at index
    ''' 0, and the handled exception makes the result Nothing.
    ''' </summary>
    Private Function CalculateAndFormatNextScheduleItemToPlay(Schedule As Schedule) As String
        Try
            Dim NameOfScheduleItemToPlay As String = Schedule.ScheduleItemList(0).Name
            Dim SecondsUntilPlay As Double = DateDiff(DateInterval.Second, Now, Schedule.ScheduleItemList(0).StartTime)
            Dim SecondsUntilPlaySpanObject As TimeSpan = TimeSpan.FromSeconds(SecondsUntilPlay)
            For ScheduleItemIndex As Integer = 0 To Schedule.ScheduleItemList.Count - 1
                Dim SecondsUntilThisItemPlays As Double = DateDiff(DateInterval.Second, Now, Schedule.ScheduleItemList(ScheduleItemIndex).StartTime)
                If SecondsUntilThisItemPlays < SecondsUntilPlay Then
                    NameOfScheduleItemToPlay = Schedule.ScheduleItemList(ScheduleItemIndex).Name
                    SecondsUntilPlaySpanObject = TimeSpan.FromSeconds(SecondsUntilThisItemPlays)
                    SecondsUntilPlay = SecondsUntilThisItemPlays

                End If
            Next

            Dim StringBuilderObject As New StringBuilder
            StringBuilderObject.Append(NameOfScheduleItemToPlay)
            StringBuilderObject.Append(") : ")
            ' Appending the TimeSpan uses its default text form, such as "00:05:00", not the "dd
            ' hh:mm:ss" form used by the countdown text.
            StringBuilderObject.Append(SecondsUntilPlaySpanObject)

            Return StringBuilderObject.ToString
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a string formated with the time the next ScheduleItem starts playing. If the return is "No next Schedule Item", then no further ScheduleItem will start playing. Based on the time it is called.
    ''' </summary>
    ''' <param name="Schedule"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function CalculateClosestScheduleStart(Schedule As Schedule) As String
        ' Builds a list of spans parallel to ScheduleItemList, one per item, running from now
        ' until each start. Only positive spans count as upcoming. If none exists, for example
        ' when every start has passed or the list is empty, the text "No next Schedule Item" is
        ' returned. Example: spans of -30, 120 and 45 seconds give a minimum positive span of 45
        ' seconds at index 2, shown as "Time until next Schedule Item (name) : 00 00:00:45".
        Try
            Dim SecondsUntilPlaySpanObjectList As New List(Of TimeSpan)
            Dim ScheduleItemToPlayHasBeenFound As Boolean = False
            For ScheduleItemIndex As Integer = 0 To Schedule.ScheduleItemList.Count - 1
                Dim SecondsUntilThisItemPlays As Double = DateDiff(DateInterval.Second, Now, Schedule.ScheduleItemList(ScheduleItemIndex).StartTime)
                Dim SecondsUntilPlaySpanObject As TimeSpan = TimeSpan.FromSeconds(SecondsUntilThisItemPlays)
                If SecondsUntilPlaySpanObject > TimeSpan.Zero Then ScheduleItemToPlayHasBeenFound = True
                SecondsUntilPlaySpanObjectList.Add(SecondsUntilPlaySpanObject)

            Next

            Dim StringBuilderObject As New StringBuilder
            If ScheduleItemToPlayHasBeenFound = True Then
                ' The minimum is taken over positive spans only. IndexOf returns the first item
                ' with that span, so when spans are equal the earlier item is named. Because the
                ' minimum is positive, it cannot match an item whose start has passed.
                Dim MinimumSpanObjectInList As TimeSpan = (From Span As TimeSpan In SecondsUntilPlaySpanObjectList Where Span > TimeSpan.Zero).Min()
                Dim IndexOfMinimumSpan As Integer = SecondsUntilPlaySpanObjectList.IndexOf(MinimumSpanObjectInList)

                StringBuilderObject.Append("Time until next Schedule Item (")
                StringBuilderObject.Append(Schedule.ScheduleItemList(IndexOfMinimumSpan).Name)
                StringBuilderObject.Append(") : ")
                StringBuilderObject.Append(SecondsUntilPlaySpanObjectList(IndexOfMinimumSpan).ToString("dd\ hh\:mm\:ss"))

            Else
                StringBuilderObject.Append("No next Schedule Item")
            End If

            Return StringBuilderObject.ToString

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True when every item has either stopped or been disabled, and also for an empty
    ''' list. After a handled exception, the Nothing returned converts to False for this Boolean
    ''' function.
    ''' </summary>
    Private Function HaveAllScheduleItemsStoppedInPlayingSchedule(ByVal PlayingSchedule As List(Of SchedulePlayingItem)) As Boolean
        Try
            For ScheduleItemIndex As Integer = 0 To PlayingSchedule.Count - 1
                If PlayingSchedule(ScheduleItemIndex).HasStopped = False AndAlso PlayingSchedule(ScheduleItemIndex).Enabled = True Then Return False
            Next

            Return True

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Try


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub BlankToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankToolStripMenuItem.Click

        Try
            FormSchedule.NewItem("FormOpening")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

    Private Sub WBTBTechniqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBTBTechniqueToolStripMenuItem.Click
        Try
            FormWBTBSchedule.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Both pickers take the current moment, so whichever part each one supplies to the start
    ''' reflects the present date and time.
    ''' </summary>
    Private Sub ButtonStartNow_Click(sender As Object, e As EventArgs) Handles ButtonStartNow.Click
        Try
            DateTimePickerStartDate.Value = Now
            DateTimePickerStartTime.Value = Now
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub CATTechniqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CATTechniqueToolStripMenuItem.Click
        Try
            FormCATSchedule.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
