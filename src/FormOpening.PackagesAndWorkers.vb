' Part of the main form: menu commands that list objects for building a package, open and verify a
' package file, or show a sharing web page for an object type, plus the background workers that
' time a playing schedule list. CreateScheduleListPlayingItemBackGroundWorker wraps a
' BackgroundWorker with a type, a playing item, that item's index and an end date, registers it in
' ScheduleListItemBackGroundWorkerList and starts it. DoWork loops until the end date passes and
' refreshes the status text for "Wait" workers. RunWorkerCompleted then stops the item, moves to
' the next index, or restarts the same worker with a new end date. The
' _ScheduleListStopScheduleListNow flag and the CancelAsync calls in
' CleanUpCurrentlyPlayingScheduleList both end this chain, because the completion handler returns
' early when either is set. The remaining handlers keep the play-option controls in GroupBoxPlay
' consistent with the selected radio button and the count-technique flag.
Imports System.ComponentModel
Imports System.IO
Imports System.Management
Imports System.Xml.Serialization

Partial Public Class FormOpening
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows two message boxes for each public property of the author: first its name, then its
    ''' value. The value is read back by name through GetPropertyValue rather than from the
    ''' PropertyInfo already in hand.
    ''' </summary>
    Public Sub ReflectionOnObject(ByVal AuthorObject As Author)
        Try
            Dim AuthorProperties As Reflection.PropertyInfo() = AuthorObject.GetType().GetProperties()
            For Counter As Integer = 0 To AuthorProperties.Count - 1
                MsgBox(AuthorProperties(Counter).Name)
                ' ToString is called on whatever GetPropertyValue returns, including the Nothing
                ' it returns after a handled exception; any resulting exception is passed to the
                ' same handler.
                MsgBox(GetPropertyValue(AuthorObject, AuthorProperties(Counter).Name).ToString)
            Next

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a public property by name on the runtime type of obj and returns its current value.
    ''' When no property matches, GetProperty yields Nothing, the GetValue call fails, and the
    ''' exception is handled and Nothing is returned.
    ''' </summary>
    Public Function GetPropertyValue(ByVal obj As Object, ByVal PropName As String) As Object
        Try
            Dim t As Type = obj.GetType()
            Dim p As Reflection.PropertyInfo = t.GetProperty(PropName)
            ' This overload takes binding flags, a binder, index arguments and a culture; passing
            ' Nothing for the index means only non-indexed properties are read successfully.
            Return p.GetValue(obj, Reflection.BindingFlags.GetProperty, Nothing, Nothing, Nothing)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each "create package" menu item opens the matching list form in its package-building mode.
    ''' Every handler in this file sends exceptions to the shared ExceptionHandler instead of
    ''' letting them reach the message loop.
    ''' </summary>
    Private Sub AuthorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AuthorToolStripMenuItem.Click
        Try
            FormListOfAuthors.LoadListForCreatingpackage()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the author item, for DreamScripts; only the list form differs.
    ''' </summary>
    Private Sub DreamScriptToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DreamScriptToolStripMenuItem.Click
        Try
            FormListOfDreamScripts.LoadListForCreatingPackage()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleToolStripMenuItem.Click
        Try
            FormListOfSchedules.LoadListForCreatingPackage()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleItemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleItemToolStripMenuItem.Click
        Try
            FormListOfScheduleItems.LoadListForCreatingPackage()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleListToolStripMenuItem.Click
        Try
            FormListOfScheduleLists.LoadListForCreatingPackage()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleListItemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleListItemToolStripMenuItem.Click
        Try

            FormListOfScheduleListItems.LoadListForCreatingPackage()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub SoundToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoundToolStripMenuItem.Click
        Try

            FormListOfSounds.LoadListForCreatingPackage()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub WaitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WaitToolStripMenuItem.Click
        Try

            FormListOfWaits.LoadListForCreatingPackage()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a package file and extracts it only after VerifyPackage accepts it.
    ''' Cancelling the dialog does nothing.
    ''' </summary>
    Private Sub ToolStripMenuOpenPackage_Click(sender As Object, e As EventArgs) Handles ToolStripMenuOpenPackage.Click
        Try
            ' Clearing FileName keeps a previously chosen package from being preselected when the
            ' dialog opens again.
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToPackagesFolder
            OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerPackageFilter

            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Verification runs before extraction, so an invalid file only produces the
                ' information message and OpenAndExtractPackage is never called with it.
                If ModuleManager.ManagerObject.VerifyPackage(OpenFileDialog.FileName) = True Then
                    ModuleManager.ManagerObject.OpenAndExtractPackage(OpenFileDialog.FileName)
                Else
                    MessageBox.Show("The file selected is not a valid package", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the resource sound list for managing, as opposed to the package-building mode used by
    ''' the next handler.
    ''' </summary>
    Private Sub ToolStripMenuManageResourceSounds_Click(sender As Object, e As EventArgs) Handles ToolStripMenuManageResourceSounds.Click
        Try

            FormListOfResourceSounds.LoadListForManaging()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ResourceSoundToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResourceSoundToolStripMenuItem.Click
        Try

            FormListOfResourceSounds.LoadListForCreatingpackage()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the sorted column flips the direction; clicking another column sorts it ascending.
    ''' For example, two clicks on column 2 give ascending and then descending, and a click on
    ''' column 0 after that gives ascending again.
    ''' </summary>
    Private Sub ListViewListOfScheduleItems_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewListOfScheduleItems.ColumnClick
        Try
            If (e.Column = lvwColumnSorter.SortColumn) Then
                ' Reverse the current sort direction for this column.
                If (lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending) Then
                    lvwColumnSorter.Order = Windows.Forms.SortOrder.Descending
                Else
                    lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
                End If
            Else
                ' Set the column number that is to be sorted; default to ascending.
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending
            End If

            ' Perform the sort with these new sort options.
            ListViewListOfScheduleItems.Sort()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfScheduleItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewListOfScheduleItems.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Each of these share items passes a fixed object type name to DisplayShareObjectWebPage; the
    ''' string is the only thing that differs between them.
    ''' </summary>
    Private Sub DreamScriptsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DreamScriptsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("DreamScript")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchedulesToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("Schedule")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleItemsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleItemsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("ScheduleItem")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleListsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleListsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("ScheduleList")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ScheduleListItemsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleListItemsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("ScheduleListItem")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SoundsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoundsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("Sound")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub WaitsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WaitsToolStripMenuItem.Click
        Try
            ModuleManager.ManagerObject.DisplayShareObjectWebPage("Wait")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#Region "Play Schedule List"

    ''' <summary>
    ''' Builds and starts one timing worker. The wrapper must be in
    ''' ScheduleListItemBackGroundWorkerList before RunWorkerAsync, because DoWork and
    ''' RunWorkerCompleted find their wrapper by looking up the sender in that list.
    ''' </summary>
    Public Sub CreateScheduleListPlayingItemBackGroundWorker(ByVal ScheduleListPlayingItemBackGroundWorkerType As String, ByVal ScheduleListPlayingItem As ScheduleListPlayingItem, IndexInScheduleListPlayingItemList As Integer, ByVal EndDate As Date)
        Try
            Dim ScheduleListPlayingItemBackGroundWorker As New ScheduleListItemBackGroundWorker
            ScheduleListPlayingItemBackGroundWorker.Type = ScheduleListPlayingItemBackGroundWorkerType
            ScheduleListPlayingItemBackGroundWorker.ScheduleListPlayingItem = ScheduleListPlayingItem
            ScheduleListPlayingItemBackGroundWorker.IndexInScheduleListPlayingItemList = IndexInScheduleListPlayingItemList
            ScheduleListPlayingItemBackGroundWorker.EndDate = EndDate

            ' The handlers stay attached for the wrapper's whole life, so RunWorkerCompleted can
            ' restart the same worker without attaching them again.
            AddHandler ScheduleListPlayingItemBackGroundWorker.BackGroundWorker.DoWork, AddressOf DoWork
            AddHandler ScheduleListPlayingItemBackGroundWorker.BackGroundWorker.RunWorkerCompleted, AddressOf RunWorkerCompleted
            ScheduleListItemBackGroundWorkerList.Add(ScheduleListPlayingItemBackGroundWorker)

            ' CancelAsync in CleanUpCurrentlyPlayingScheduleList throws InvalidOperationException
            ' unless this is set, so it has to be set before the worker can be cancelled.
            ScheduleListPlayingItemBackGroundWorker.BackGroundWorker.WorkerSupportsCancellation = True
            ScheduleListPlayingItemBackGroundWorker.BackGroundWorker.RunWorkerAsync()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and loops until the wrapper's EndDate is reached, a stop or cancel
    ''' is requested, or an exception occurs. The Do loop does not sleep between passes. Any UI
    ''' access goes through Me.Invoke.
    ''' </summary>
    Private Sub DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Try
            Dim ScheduleListItemBackGroundWorkerToDoWorkOn As New ScheduleListItemBackGroundWorker
            ' The worker is found by reference equality of sender against each wrapper's
            ' BackgroundWorker, so a worker restarted from RunWorkerCompleted resolves to the same
            ' wrapper and keeps its Type, index and updated EndDate.
            Dim IndexOfScheduleListItemBackGroundWorker As Integer = GetIndexOfScheduleListItemBackGroundWorker(sender)
            ScheduleListItemBackGroundWorkerToDoWorkOn = ScheduleListItemBackGroundWorkerList(IndexOfScheduleListItemBackGroundWorker)
            'Set Secondsdifference
            Dim SecondsDifference As Double = DateDiff(DateInterval.Second, Now, ScheduleListItemBackGroundWorkerToDoWorkOn.EndDate)
            ' DateDiff in seconds counts whole-second boundaries from now to EndDate. For example,
            ' an EndDate 3725 seconds ahead gives a TimeSpan of 1 hour, 2 minutes and 5 seconds.
            Dim ts As TimeSpan = TimeSpan.FromSeconds(SecondsDifference)
            Dim ShownStatusText As String = Nothing
            Do

                ' This check runs before the cancellation check. When the stop flag is set,
                ' StopScheduleList runs on the UI thread and the method leaves without setting
                ' e.Cancel. RunWorkerCompleted then sees the flag and does nothing.
                If _ScheduleListStopScheduleListNow = True Then
                    Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf StopScheduleList))
                    Exit Sub
                End If

                'check if cancel is pressed and cancel worker
                If ScheduleListItemBackGroundWorkerToDoWorkOn.BackGroundWorker.CancellationPending Or _ScheduleListStopScheduleListNow = True Then
                    e.Cancel = True
                    Exit Do
                End If

                ' Only "Wait" workers report progress; other types just wait silently for their
                ' end date.
                If ScheduleListItemBackGroundWorkerToDoWorkOn.Type = "Wait" Then

                    SecondsDifference = DateDiff(DateInterval.Second, Now, ScheduleListItemBackGroundWorkerToDoWorkOn.EndDate)
                    ts = TimeSpan.FromSeconds(SecondsDifference)
                    ' The index check keeps a worker whose item is no longer in
                    ' _CurrentlyPlayingScheduleList from indexing past its end.
                    If ScheduleListItemBackGroundWorkerToDoWorkOn.IndexInScheduleListPlayingItemList < _CurrentlyPlayingScheduleList.Count Then
                        ' The "dd\ hh\:mm\:ss" format pads days to two digits and escapes the
                        ' space and colons, so 3725 seconds shows as "00 01:02:05".
                        Dim StatusText As String = "Playing ID " & ScheduleListItemBackGroundWorkerToDoWorkOn.IndexInScheduleListPlayingItemList & " : " & _CurrentlyPlayingScheduleList(ScheduleListItemBackGroundWorkerToDoWorkOn.IndexInScheduleListPlayingItemList).Name & ". Time until next ScheduleList Item: " & ts.ToString("dd\ hh\:mm\:ss")
                        ' The loop does not sleep, so the UI thread is asked only when the text changes.
                        If StatusText <> ShownStatusText Then
                            ShownStatusText = StatusText
                            Me.Invoke(New System.Windows.Forms.MethodInvoker(Sub() ToolStripNextPlayTime.Text = StatusText))
                        End If
                    End If

                End If


                ' DateDiff(EndDate, Now) is zero or positive once the current second has reached
                ' EndDate. The loop then ends normally without setting e.Cancel, which lets
                ' RunWorkerCompleted act on the worker's Type.
                If DateDiff(DateInterval.Second, ScheduleListItemBackGroundWorkerToDoWorkOn.EndDate, Now) >= 0 Then
                    Exit Do
                End If

            Loop

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Decides what happens after a worker finishes. Stop timers stop their item, and "Wait" timers
    ''' either advance to the next item or start the same worker again with EndDate set to now plus
    ''' the item's Wait.SecondsValue. Restarting here is allowed because the worker is no longer
    ''' busy once its completion event is raised.
    ''' </summary>
    Private Sub RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

        Try
            Dim ScheduleListItemBackGroundWorkerCompleted As New ScheduleListItemBackGroundWorker
            Dim IndexOfScheduleListItemBackGroundWorker As Integer = GetIndexOfScheduleListItemBackGroundWorker(sender)
            Dim NewEndDate As Date

            ScheduleListItemBackGroundWorkerCompleted = ScheduleListItemBackGroundWorkerList(IndexOfScheduleListItemBackGroundWorker)
            'check if cancel is pressed and if cancel exit sub.. no need to do anything else
            If ScheduleListItemBackGroundWorkerCompleted.BackGroundWorker.CancellationPending Or _ScheduleListStopScheduleListNow = True Then

                ' CancellationPending stays true after a cancelled run until RunWorkerAsync is
                ' called again. Returning here is therefore what keeps cancelled workers from
                ' being restarted or from advancing the list.
                Exit Sub
            End If

            ' Type strings are matched exactly. A worker with any other Type, or a "Wait" item
            ' with an unlisted PlayType, does nothing more, and its chain ends.
            Select Case ScheduleListItemBackGroundWorkerCompleted.Type
                Case "StopScheduleListPlayingItemAfterXTime"
                    'determine if next schedule list item should be played now
                    If ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                        ' When the item must finish before the next one plays, the stop call is
                        ' given True and the next index. Otherwise it gets False and -1, because
                        ' the next item has already been handled without waiting.
                        StopPlayingScheduleListItem(ScheduleListItemBackGroundWorkerCompleted.IndexInScheduleListPlayingItemList, True, ScheduleListItemBackGroundWorkerCompleted.IndexInScheduleListPlayingItemList + 1)
                    Else
                        StopPlayingScheduleListItem(ScheduleListItemBackGroundWorkerCompleted.IndexInScheduleListPlayingItemList, False, -1)
                    End If

                Case "Wait"
                    ' A disabled item is neither counted nor restarted, so its timing chain ends
                    ' here.
                    If ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.Enabled = True Then
                        Select Case ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayType
                            ' A single run only raises PlayCount. The next item is started here
                            ' only when the list waits for this item to finish.
                            Case "Play Once"
                                ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayCount = ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayCount + 1
                                If ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                    PlayScheduleListItem(ScheduleListItemBackGroundWorkerCompleted.IndexInScheduleListPlayingItemList + 1)
                                End If

                            ' The worker is restarted after every wait with no count or end check,
                            ' so only the stop flag or cancellation ends this chain.
                            Case "Play Continously"
                                NewEndDate = DateAdd(DateInterval.Second, ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.Wait.SecondsValue, Now)
                                ScheduleListItemBackGroundWorkerCompleted.EndDate = NewEndDate
                                ScheduleListItemBackGroundWorkerCompleted.BackGroundWorker.RunWorkerAsync()

                            Case "Play X Times"
                                ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayCount = ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayCount + 1
                                ' PlayCount is raised before the comparison. With PlayXTimes = 3
                                ' and PlayCount starting at 0, the first two completions restart
                                ' the worker, and the third reaches 3 and moves on to the next
                                ' item if required.
                                If ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayCount >= ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.PlayXTimes Then
                                    If ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.WaitUntilPlayingItemHasFinishedBeforePlayingNextItem = True Then
                                        PlayScheduleListItem(ScheduleListItemBackGroundWorkerCompleted.IndexInScheduleListPlayingItemList + 1)
                                    End If

                                Else
                                    NewEndDate = DateAdd(DateInterval.Second, ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.Wait.SecondsValue, Now)
                                    ScheduleListItemBackGroundWorkerCompleted.EndDate = NewEndDate
                                    ScheduleListItemBackGroundWorkerCompleted.BackGroundWorker.RunWorkerAsync()
                                End If

                            ' "Play For X Seconds" and "Play For X Time" restart the same way as
                            ' the continuous mode; any limit on their total duration is applied
                            ' outside this handler.
                            Case "Play For X Seconds"
                                NewEndDate = DateAdd(DateInterval.Second, ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.Wait.SecondsValue, Now)
                                ScheduleListItemBackGroundWorkerCompleted.EndDate = NewEndDate
                                ScheduleListItemBackGroundWorkerCompleted.BackGroundWorker.RunWorkerAsync()

                            Case "Play For X Time"
                                NewEndDate = DateAdd(DateInterval.Second, ScheduleListItemBackGroundWorkerCompleted.ScheduleListPlayingItem.Wait.SecondsValue, Now)
                                ScheduleListItemBackGroundWorkerCompleted.EndDate = NewEndDate
                                ScheduleListItemBackGroundWorkerCompleted.BackGroundWorker.RunWorkerAsync()

                        End Select
                    End If
            End Select

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Linear search by reference. It returns the list position of the wrapper owning the given
    ''' worker, or -1 when no wrapper holds it.
    ''' </summary>
    Private Function GetIndexOfScheduleListItemBackGroundWorker(ByVal ScheduleListItemBackGroundWorker As System.ComponentModel.BackgroundWorker) As Integer
        Try
            Dim Counter As Integer
            For Counter = 0 To ScheduleListItemBackGroundWorkerList.Count - 1
                ' Is compares object identity, so two distinct workers never match even when their
                ' state is identical.
                If ScheduleListItemBackGroundWorkerList(Counter).BackGroundWorker Is ScheduleListItemBackGroundWorker Then
                    Return Counter
                End If
            Next
            Return -1
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Every play-option radio button funnels into EnableGroupBoxPlayControls. A switch raises
    ''' CheckedChanged on both the old and the new button, and recomputing from the current state
    ''' twice gives the same result.
    ''' </summary>
    Private Sub RadioButtonContiniousWithEndTime_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonContiniousWithEndTime.CheckedChanged
        Try
            EnableGroupBoxPlayControls()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both end pickers to the current moment, so a continuous run with an end time finishes
    ''' as soon as its end date is checked.
    ''' </summary>
    Private Sub ButtonPlayNow_Click(sender As Object, e As EventArgs) Handles ButtonPlayNow.Click
        Try
            DateTimePickerPlayEndDate.Value = Now
            DateTimePickerPlayEndTime.Value = Now

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Stops all audio first: speech for DreamScript items and the media player for Sound items. It
    ''' then asks every registered worker to cancel.
    ''' </summary>
    Private Sub CleanUpCurrentlyPlayingScheduleList()
        Try
            'stop all sound
            For counter As Integer = 0 To _CurrentlyPlayingScheduleList.Count - 1
                If _CurrentlyPlayingScheduleList(counter).ScheduleListPlayingType = "DreamScript" Then
                    _CurrentlyPlayingScheduleList(counter).SpeechSynthesizerObject.SpeakAsyncCancelAll()
                End If
                If _CurrentlyPlayingScheduleList(counter).ScheduleListPlayingType = "Sound" Then
                    _CurrentlyPlayingScheduleList(counter).AxWindowsMediaPlayerObject.Ctlcontrols.stop()
                End If
            Next

            For Each ScheduleListItemBackGroundWorker As ScheduleListItemBackGroundWorker In ScheduleListItemBackGroundWorkerList
                ' CancelAsync only sets CancellationPending. Each DoWork loop notices it on its
                ' next pass and sets e.Cancel, and RunWorkerCompleted then returns early instead
                ' of restarting.
                ScheduleListItemBackGroundWorker.BackGroundWorker.CancelAsync()
            Next

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes which play controls are usable. The group is reset first, then locked down for
    ''' the count technique, and then the repeat box, end pickers and Play Now button are set from
    ''' the checked radio button.
    ''' </summary>
    Private Sub EnableGroupBoxPlayControls()
        Try
            ' The reset runs first so that controls disabled by an earlier call, for example while
            ' the count technique was active, become usable again.
            ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, True, True, False, Nothing)
            If _IsCountTechniqueToBePlayed = True Then
                'create list of controls that should be ignored 
                Dim IgnoreControlList As New List(Of String)
                IgnoreControlList.Add("RadioPlayOnce")
                ModuleManager.CommonActionsObject.EnableDisableAllControls(GroupBoxPlay, False, False, True, IgnoreControlList)
                ' If Play Once was not already checked, this raises RadioPlayOnce_CheckedChanged
                ' and re-enters this method once. In that second call the radio is already
                ' checked, so it does not recurse again.
                RadioPlayOnce.Checked = True
            End If


            ' Only one branch applies. The repeat count is editable only for Play X Times, and the
            ' end date, end time and Play Now controls only for continuous play with an end time.
            If RadioPlayXTimes.Checked = True Then
                TextBoxRepeatTimes.Enabled = True
                DateTimePickerPlayEndDate.Enabled = False
                DateTimePickerPlayEndTime.Enabled = False
                ButtonPlayNow.Enabled = False
            ElseIf RadioButtonContiniousWithEndTime.Checked = True Then
                TextBoxRepeatTimes.Enabled = False
                DateTimePickerPlayEndDate.Enabled = True
                DateTimePickerPlayEndTime.Enabled = True
                ButtonPlayNow.Enabled = True
            Else
                TextBoxRepeatTimes.Enabled = False
                DateTimePickerPlayEndDate.Enabled = False
                DateTimePickerPlayEndTime.Enabled = False
                ButtonPlayNow.Enabled = False
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayOnce_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPlayOnce.CheckedChanged
        Try
            EnableGroupBoxPlayControls()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayXTimes_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPlayXTimes.CheckedChanged
        Try
            EnableGroupBoxPlayControls()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioContinious_CheckedChanged(sender As Object, e As EventArgs) Handles RadioContinious.CheckedChanged
        Try
            EnableGroupBoxPlayControls()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Turns validation on or off for the repeat and wait text boxes. With False, focus can leave
    ''' them without raising their Validating events.
    ''' </summary>
    Private Sub SetGroupBoxPlayControlValidation(ByVal ValueToSet As Boolean)
        Try
            TextBoxRepeatTimes.CausesValidation = ValueToSet
            TextBoxWait.CausesValidation = ValueToSet

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the count-technique form and passes the name of this form as the caller.
    ''' </summary>
    Private Sub CountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CountToolStripMenuItem.Click
        Try
            FormCountTechnique.NewObject("FormOpening")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

End Class
