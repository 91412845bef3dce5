' Builds a CAT schedule from a dialog: the user picks a name, author, version, start date, wake-up
' time, technique length, an item (DreamScript or Sound) and a play mode, and the form turns these
' into a Schedule with one ScheduleItem per day. Field validators stay switched off while the user
' edits and are turned on only inside ReturnCATScheduleObjectFromFormControls, which runs
' ValidateChildren before it reads any control. Both OK and Save As go through that function, and
' each sets _ObjectSaveToFile first, because the name validator reads that flag to decide whether
' a duplicate name is allowed. The five play-mode radio buttons all lead into
' EnableControlsFromRadioButtons, which keeps only the matching input box enabled.
Option Explicit On
Option Strict On

Imports System.ComponentModel

Public Class FormCATSchedule

    'this property is set by the ToolStripSaveAs. Otherwise its false
    Private _ObjectSaveToFile As Boolean

#Region "Validation"

    ''' <summary>
    ''' Validators are armed by SetAllControlValidation(True) when a schedule is built. When
    ''' _ObjectSaveToFile is True (Save As), a name that already exists is accepted and only an
    ''' empty name is refused. Otherwise the name must also be unique in ManagerListOfSchedules. The
    ''' filename-character check runs in both modes because Save As offers the name as the default
    ''' file name.
    ''' </summary>
    Private Sub TextBoxName_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBoxName.Validating
        Try
            If _ObjectSaveToFile = True Then
                'if saving, we can save with the same name
                If TextBoxName.Text = "" Then
                    'Cancel the event and select the text to be corrected by the user.
                    e.Cancel = True
                    ' Hiding first clears any tooltip still showing on this box before the new
                    ' message is shown for 1000 ms; every validator below follows the same
                    ' pattern.
                    ToolTipCatSchedule.Hide(TextBoxName)
                    ToolTipCatSchedule.Show("Please enter a unique name for the Schedule", TextBoxName, 1000)
                End If
            Else
                ' The uniqueness test runs against the whole schedule list, and the Or also
                ' refuses an empty name in this mode.
                If ManagerObject.ManagerIsScheduleNameUnique(TextBoxName.Text, ManagerObject.ManagerListOfSchedules, "") = False Or TextBoxName.Text = "" Then
                    'Cancel the event and select the text to be corrected by the user.
                    e.Cancel = True
                    ToolTipCatSchedule.Hide(TextBoxName)
                    ToolTipCatSchedule.Show("Please enter a unique name for the Schedule", TextBoxName, 1000)
                End If
            End If

            ' GetInvalidFilenameCharactersFromString returns a Char, and comparing it with Nothing
            ' tests for Chr(0), which the code treats as no invalid character. Any other returned
            ' character is quoted in the message.
            Dim InvalidVariableName As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxName.Text)
            If InvalidVariableName <> Nothing Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxName)
                ToolTipCatSchedule.Show("Schedule name cannot contain '" & InvalidVariableName & "'", TextBoxName, 1000)
            End If

        Catch ex As Exception
            ' Errors go to the shared handler and are not rethrown, so the event completes with
            ' whatever e.Cancel held before the error.
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' "Create..." is the entry that opens the author form, so it is refused as an author, just
    ''' like an empty selection.
    ''' </summary>
    Private Sub ComboBoxAuthor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(ComboBoxAuthor)
                ToolTipCatSchedule.Show("Please select an Author", ComboBoxAuthor, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' Choosing the "Create..." entry hands off to FormAuthor.NewAuthor and passes this
            ' form's name to it.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("FormCATSchedule")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItemType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxItemType.Validating
        Try
            If ComboBoxItemType.Text = "" Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(ComboBoxItemType)
                ToolTipCatSchedule.Show("Please select a type for the Schedule", ComboBoxItemType, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxItem.Validating
        Try
            If ComboBoxItem.Text = "" Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(ComboBoxItem)
                ToolTipCatSchedule.Show("Please select an item for the Schedule", ComboBoxItem, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItemType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxItemType.SelectedIndexChanged
        Try
            ' Refills ComboBoxItem with the entries of the chosen type, and any other type text
            ' leaves the item list unchanged. ReturnCATScheduleObjectFromFormControls resolves the
            ' chosen name with the matching lookup, so both Select Case blocks must list the same
            ' types.
            Select Case ComboBoxItemType.Text
                Case "DreamScript"
                    ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxItem, "", False, "")
                Case "Sound"
                    ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxItem, "", False, "")
            End Select

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxRepeatXTimes_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBoxRepeatXTimes.Validating
        ' Checked only when Play X Times is selected, since the box is disabled otherwise. The
        ' text must parse as Int32 and be at least 2, so "1" is refused and "3" accepted. The
        ' schedule builder later converts this text with CInt and relies on this check.
        If RadioButtonPlayXTimes.Checked = True Then
            Dim i As Integer
            If Int32.TryParse(TextBoxRepeatXTimes.Text, i) = False Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxRepeatXTimes)
                ToolTipCatSchedule.Show("Please enter a valid integer.", TextBoxRepeatXTimes, 1000)
            ElseIf i < 2 Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxRepeatXTimes)
                ToolTipCatSchedule.Show("Please enter a value larger than 1.", TextBoxRepeatXTimes, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxPlayForXSeconds_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBoxPlayForXSeconds.Validating
        ' Same rule as the repeat box, but the minimum is 1 second, so "0" is refused and "45"
        ' accepted. The value becomes ItemPlayXSeconds and sets each item's EndTime.
        If RadioPlayForXSeconds.Checked = True Then
            Dim i As Integer
            If Int32.TryParse(TextBoxPlayForXSeconds.Text, i) = False Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxPlayForXSeconds)
                ToolTipCatSchedule.Show("Please enter a valid integer.", TextBoxPlayForXSeconds, 1000)
            ElseIf i < 1 Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxPlayForXSeconds)
                ToolTipCatSchedule.Show("Please enter a value greater than 0", TextBoxPlayForXSeconds, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxPlayFor24HourFormat_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBoxPlayFor24HourFormat.Validating
        If RadioPlayFor24HourFormat.Checked = True Then
            Dim t As TimeSpan
            ' "g" is the general short TimeSpan format, and a Nothing provider means the current
            ' culture, so "1:30:00" parses while "90 minutes" is refused. The accepted text is
            ' stored as ItemPlay24HourFormat and is also converted to seconds when the schedule is
            ' built.
            If TimeSpan.TryParseExact(TextBoxPlayFor24HourFormat.Text, "g", Nothing, t) = False Then
                'Cancel the event and select the text to be corrected by the user.
                e.Cancel = True
                ToolTipCatSchedule.Hide(TextBoxPlayFor24HourFormat)
                ToolTipCatSchedule.Show("Please use the correct 24 hour format (00:00:00) for the play.", TextBoxPlayFor24HourFormat, 1000)
            End If
        End If
    End Sub

#End Region

#Region "Sub procedures (Ok, Cancel, LoadEvent)"

    ''' <summary>
    ''' Sets the controls to enabled or not and checks the necessary radio buttons
    ''' </summary>
    ''' <param name="BooleanOnlyEnablePlayOnce">If true will enable only the Play Once radio button and check it.
    ''' Otherwise sets the other radio buttons automatically and enables the controls depending on the Radio Button checked.</param>
    Private Sub EnableControlsFromRadioButtons(ByVal BooleanOnlyEnablePlayOnce As Boolean)
        Try
            ' Checked is set before the other buttons are disabled. If that changes the check,
            ' RadioButtonPlayOnce_CheckedChanged first runs this method with False, which enables
            ' every radio button and disables the input boxes. The lines below then disable the
            ' other four buttons again. In the reverse order, the nested call would re-enable
            ' them.
            If BooleanOnlyEnablePlayOnce = True Then
                RadioButtonPlayOnce.Checked = True
                RadioButtonPlayOnce.Enabled = True
                RadioButtonPlayContinously.Enabled = False
                RadioButtonPlayXTimes.Enabled = False
                RadioPlayForXSeconds.Enabled = False
                RadioPlayFor24HourFormat.Enabled = False

            Else
                RadioButtonPlayOnce.Enabled = True
                RadioButtonPlayXTimes.Enabled = True
                RadioPlayForXSeconds.Enabled = True
                RadioPlayFor24HourFormat.Enabled = True
                RadioButtonPlayContinously.Enabled = True

                ' Play Once and Play Continuously need no extra input, so all three boxes and
                ' their labels are disabled. Each later branch enables only the box and label for
                ' its own mode.
                If RadioButtonPlayOnce.Checked = True Or RadioButtonPlayContinously.Checked = True Then
                    TextBoxRepeatXTimes.Enabled = False
                    LabelRepeatXTimes.Enabled = False
                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False

                ElseIf RadioButtonPlayXTimes.Checked = True Then
                    TextBoxRepeatXTimes.Enabled = True
                    LabelRepeatXTimes.Enabled = True
                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False

                ElseIf RadioPlayForXSeconds.Checked = True Then
                    TextBoxRepeatXTimes.Enabled = False
                    LabelRepeatXTimes.Enabled = False
                    TextBoxPlayForXSeconds.Enabled = True
                    LabelPlayForXSeconds.Enabled = True
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False

                ElseIf RadioPlayFor24HourFormat.Checked = True Then
                    TextBoxRepeatXTimes.Enabled = False
                    LabelRepeatXTimes.Enabled = False
                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = True
                    LabelPlayFor24HourFormat.Enabled = True
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' All five CheckedChanged handlers call the same refresh. CheckedChanged fires both for the
    ''' button being cleared and for the one being checked, so one switch runs the refresh twice.
    ''' That is harmless because the method only reads the current Checked states.
    ''' </summary>
    Private Sub RadioButtonPlayOnce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPlayOnce.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayContinously_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPlayContinously.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayXTimes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPlayXTimes.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayForXSeconds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioPlayForXSeconds.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayFor24HourFormat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioPlayFor24HourFormat.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
        Try
            ' The start date defaults to now, but only its date part is used later. Likewise only
            ' the time of day of the wake-up value is used, so 09:30 is the default wake-up time
            ' and its date has no effect.
            TextBoxName.Text = "CatScheduleName"
            DateTimePickerStartDate.Value = Now()
            DateTimePickerNormalWakeUpTime.Value = New Date(2013, 8, 4, 9, 30, 0)
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub FormCATSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'writes the version number and the registration
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            ' Defaults are filled first and validation is then switched off. Leaving an incomplete
            ' field therefore does not trap focus, and checks happen only when a schedule is
            ' built.
            PopulateDefaultValues()
            SetAllControlValidation(False)
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets CausesValidation on each top-level control and on each direct child of PanelItem;
    ''' controls nested in other containers keep their own setting. With False on every control,
    ''' moving focus raises no Validating event, so the user can leave fields unfinished and Cancel
    ''' can close the form.
    ''' </summary>
    Private Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        Try
            For Each c As Control In Me.Controls
                c.CausesValidation = BooleanValueToSet
            Next

            For Each c As Control In PanelItem.Controls
                c.CausesValidation = BooleanValueToSet
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the built schedule or Nothing. It arms validation, runs ValidateChildren and sets
    ''' validation back to False on success, on failed validation and on a lock Cancel, so the form
    ''' returns to free editing. Exceptions are reported and also give Nothing, so both callers
    ''' treat Nothing as "do nothing".
    ''' </summary>
    Public Function ReturnCATScheduleObjectFromFormControls() As Schedule
        Try
            SetAllControlValidation(True)
            If ValidateChildren = True Then

                Dim NewSchedule As New Schedule

                NewSchedule.IsASample = False
                ' New Version on the combo text relies on ComboBoxVersion_Validating having
                ' accepted it. The same text is parsed again for every item below.
                NewSchedule.Version = New Version(ComboBoxVersion.Text)
                NewSchedule.DateCreated = Now
                NewSchedule.DateModified = Now
                NewSchedule.Name = TextBoxName.Text
                ' The author object is looked up by the selected name. The same lookup repeats for
                ' every item.
                NewSchedule.Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                NewSchedule.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion

                If CheckBoxLocked.Checked = True Then
                    ' Only Yes locks the schedule. No leaves IsLocked unassigned, and the
                    ' schedule is still created. Cancel returns Nothing and nothing is created.
                    Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Dim result As Boolean = CBool(lockAnswer = System.Windows.Forms.DialogResult.Yes)
                    If result = True Then
                        NewSchedule.IsLocked = True
                    ElseIf lockAnswer = System.Windows.Forms.DialogResult.Cancel Then
                        SetAllControlValidation(False)
                        Return Nothing
                    End If
                Else
                    NewSchedule.IsLocked = False
                End If

                'create the lists of CAT days
                Dim ScheduleItemObject As ScheduleItem

                'the first 7 days
                For d As Integer = 0 To 6
                    ' Days 1 to 7 (d = 0 to 6) each get an item named "CAT technique day" followed
                    ' by d + 1.
                    ScheduleItemObject = New ScheduleItem
                    ScheduleItemObject.EndTimeIsSet = False
                    ScheduleItemObject.Name = "CAT technique day " & (d + 1).ToString
                    ScheduleItemObject.Version = New Version(ComboBoxVersion.Text)
                    ScheduleItemObject.IsASample = False
                    ScheduleItemObject.DateCreated = Now
                    ScheduleItemObject.DateModified = Now
                    ScheduleItemObject.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    ScheduleItemObject.Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)

                    Dim StartDate As Date = DateTimePickerStartDate.Value
                    ' Start time = the start date's calendar day + the wake-up time of day + d
                    ' days − 90 minutes. Example: start date at 14:12, wake-up 09:30, d = 2.
                    ' Taking .Date drops 14:12, adding 09:30 and two days gives 09:30 two days
                    ' later, and the offset gives 08:00 on that day.
                    StartDate = StartDate.Date + DateTimePickerNormalWakeUpTime.Value.TimeOfDay
                    StartDate = StartDate.AddDays(d)
                    StartDate = StartDate.AddMinutes(-90) 'assumes minutes to wake up to be 90 minutes
                    ScheduleItemObject.StartTime = StartDate

                    ScheduleItemObject.ItemType = ComboBoxItemType.Text
                    Select Case ComboBoxItemType.Text
                        Case "DreamScript"
                            ScheduleItemObject.ItemDreamScript = ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ComboBoxItem.Text, True)
                        Case "Sound"
                            ScheduleItemObject.ItemSound = ManagerObject.ManagerGetSoundFromListOfSounds(ComboBoxItem.Text, True)
                    End Select

                    ' The play mode is stored as a text tag. Once, Continuously and X Times leave
                    ' the end time to be worked out after playback, so EndTimeIsSet stays False.
                    ' The two timed modes fix EndTime from StartTime here.
                    If RadioButtonPlayOnce.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play Once"
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioButtonPlayContinously.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play Continously"
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioButtonPlayXTimes.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play X Times"
                        ScheduleItemObject.ItemPlayXTimes = CInt(TextBoxRepeatXTimes.Text)
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioPlayForXSeconds.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play For X Seconds"
                        ScheduleItemObject.ItemPlayXSeconds = CInt(TextBoxPlayForXSeconds.Text)
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                        ScheduleItemObject.EndTimeIsSet = True
                        ' Example: a StartTime of 08:00:00 and 600 seconds gives an EndTime of
                        ' 08:10:00.
                        ScheduleItemObject.EndTime = ScheduleItemObject.StartTime.AddSeconds(ScheduleItemObject.ItemPlayXSeconds)
                    ElseIf RadioPlayFor24HourFormat.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play For X Time"
                        ScheduleItemObject.ItemPlay24HourFormat = TextBoxPlayFor24HourFormat.Text
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                        ' The converted value is rounded to an Integer by CInt and used as a
                        ' number of seconds, so the end time follows the same rule as the seconds
                        ' mode.
                        ScheduleItemObject.ItemPlayXSeconds = CInt(CommonActionsObject.ConvertTimeSpanToDouble(TextBoxPlayFor24HourFormat.Text))
                        ScheduleItemObject.EndTimeIsSet = True
                        ScheduleItemObject.EndTime = ScheduleItemObject.StartTime.AddSeconds(ScheduleItemObject.ItemPlayXSeconds)
                    End If

                    NewSchedule.ScheduleItemList.Add(ScheduleItemObject)
                Next

                ' ItemCount is flipped at the top of each later day, so it is True on d = 7, 9, 11
                ' and False on d = 8, 10, 12. Only the False days get the 90-minute offset.
                Dim ItemCount As Boolean = False
                ' Covers day 8 up to the technique length. With the minimum of 14, d runs from 7
                ' to 13 and adds 7 items, for 14 in total; a length of 20 adds 13. CDbl expects
                ' the box to hold a number, which its validator enforces.
                For d As Double = 7 To CDbl(TextBoxTechniqueLength.Text) - 1

                    ScheduleItemObject = New ScheduleItem
                    ScheduleItemObject.EndTimeIsSet = False
                    ScheduleItemObject.IsASample = False
                    ScheduleItemObject.DateCreated = Now
                    ScheduleItemObject.Version = New Version(ComboBoxVersion.Text)
                    ScheduleItemObject.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    ItemCount = Not (ItemCount)
                    ScheduleItemObject.Name = "CAT technique day " & (d + 1).ToString
                    ScheduleItemObject.Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)

                    Dim StartDate As Date = DateTimePickerStartDate.Value
                    StartDate = StartDate.Date + DateTimePickerNormalWakeUpTime.Value.TimeOfDay
                    ' Example with wake-up 09:30: d = 7 keeps day 8 at 09:30, d = 8 moves day 9 to
                    ' 08:00, d = 9 is back at 09:30, and so on.
                    StartDate = StartDate.AddDays(d)
                    'assumes 20 minutes to get to sleep and 70 minutes to finish the cycle
                    If ItemCount = False Then
                        StartDate = StartDate.AddMinutes(-90) 'assumes minutes to wake up to be 90 minutes
                    End If
                    ScheduleItemObject.StartTime = StartDate

                    ' From here on, the item and play-mode settings repeat the first loop line for
                    ' line, so a change to one block must also be made in the other.
                    ScheduleItemObject.ItemType = ComboBoxItemType.Text
                    Select Case ComboBoxItemType.Text
                        Case "DreamScript"
                            ScheduleItemObject.ItemDreamScript = ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ComboBoxItem.Text, True)
                        Case "Sound"
                            ScheduleItemObject.ItemSound = ManagerObject.ManagerGetSoundFromListOfSounds(ComboBoxItem.Text, True)
                    End Select


                    If RadioButtonPlayOnce.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play Once"
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioButtonPlayContinously.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play Continously"
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioButtonPlayXTimes.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play X Times"
                        ScheduleItemObject.ItemPlayXTimes = CInt(TextBoxRepeatXTimes.Text)
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    ElseIf RadioPlayForXSeconds.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play For X Seconds"
                        ScheduleItemObject.ItemPlayXSeconds = CInt(TextBoxPlayForXSeconds.Text)
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                        ScheduleItemObject.EndTimeIsSet = True
                        ScheduleItemObject.EndTime = ScheduleItemObject.StartTime.AddSeconds(ScheduleItemObject.ItemPlayXSeconds)
                    ElseIf RadioPlayFor24HourFormat.Checked = True Then
                        ScheduleItemObject.ItemPlayType = "Play For X Time"
                        ScheduleItemObject.ItemPlay24HourFormat = TextBoxPlayFor24HourFormat.Text
                        ScheduleItemObject.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                        ScheduleItemObject.ItemPlayXSeconds = CInt(CommonActionsObject.ConvertTimeSpanToDouble(TextBoxPlayFor24HourFormat.Text))
                        ScheduleItemObject.EndTimeIsSet = True
                        ScheduleItemObject.EndTime = ScheduleItemObject.StartTime.AddSeconds(ScheduleItemObject.ItemPlayXSeconds)
                    End If

                    NewSchedule.ScheduleItemList.Add(ScheduleItemObject)
                Next

                NewSchedule.Comments = TextBoxComments.Text

                ' Validation goes back off before returning, so later focus changes on the
                ' still-open form do not trigger the validators.
                SetAllControlValidation(False)
                Return NewSchedule
            Else
                ' Validation failed, so it is switched off again and the user can keep editing;
                ' the failing validators have already shown their tooltips.
                SetAllControlValidation(False)
                Return Nothing
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' A failure while building, for instance in a lookup, is reported through the shared
            ' handler and turned into Nothing for the caller.
            Return Nothing
        End Try
    End Function

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' Clearing the flag before building makes TextBoxName_Validating require a name that
            ' is not yet in the schedule list.
            _ObjectSaveToFile = False

            Dim NewSchedule As Schedule = ReturnCATScheduleObjectFromFormControls()
            ' A Nothing result keeps the form open so the user can correct the fields. Nothing
            ' comes from failed validation, a lock Cancel or an exception.
            If NewSchedule Is Nothing = False Then
                'the schedule will not be added if a name already exists
                ManagerObject.ManagerAddScheduleToScheduleList(NewSchedule, False, True)
                ' The list form's view is reloaded so the new schedule appears there before this
                ' form closes.
                FormListOfSchedules.LoadAllSchedulesToListView(FormListOfSchedules.ListViewListOfSchedules)
                Me.Close()
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the mode-specific boxes, this check always runs. The length must be a whole number of
    ''' at least 14 days, so "13" or "14.5" is refused, and the second loop always has at least
    ''' seven days to add.
    ''' </summary>
    Private Sub TextBoxTechniqueLength_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles TextBoxTechniqueLength.Validating
        Dim i As Integer
        If Int32.TryParse(TextBoxTechniqueLength.Text, i) = False Then
            'Cancel the event and select the text to be corrected by the user.
            e.Cancel = True
            ToolTipCatSchedule.Hide(TextBoxTechniqueLength)
            ToolTipCatSchedule.Show("Please enter a valid integer.", TextBoxTechniqueLength, 1000)
        ElseIf i < 14 Then
            'Cancel the event and select the text to be corrected by the user.
            e.Cancel = True
            ToolTipCatSchedule.Hide(TextBoxTechniqueLength)
            ToolTipCatSchedule.Show("Please enter a value of at least 14 days (2 weeks).", TextBoxTechniqueLength, 1000)
        End If
    End Sub

    Private Sub ToolStripMenuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            ' Setting the flag lets an existing schedule name pass validation. The schedule is not
            ' added to ManagerListOfSchedules here, and the form stays open after saving.
            _ObjectSaveToFile = True

            Dim NewSchedule As Schedule = ReturnCATScheduleObjectFromFormControls()
            If NewSchedule Is Nothing = False Then
                ' The schedule name is the suggested file name, which is why the name validator
                ' refuses filename-invalid characters. A cancelled dialog writes nothing.
                SaveFileDialog.FileName = NewSchedule.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
                SaveFileDialog.Filter = ManagerObject.ManagerScheduleFilter

                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ManagerObject.SaveScheduleToFile(SaveFileDialog.FileName, NewSchedule, Application.ProductVersion)
                End If
            End If


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim s As String = ComboBoxVersion.Text
        Dim v As Version = Nothing
        ' Version.TryParse needs two to four numeric parts, so "1.0" and "1.2.3" pass while "1" or
        ' an empty box fail. Passing here lets the schedule builder call New Version on the same
        ' text.
        If Version.TryParse(s, v) = False Then
            'Cancel the event and select the text to be corrected by the user.
            e.Cancel = True
            ToolTipCatSchedule.Hide(ComboBoxVersion)
            ToolTipCatSchedule.Show("Please enter a valid version for the CAT Schedule", ComboBoxVersion, 1000)
        End If
    End Sub

    Private Sub ButtonNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNow.Click
        Try
            ' Only the calendar date of this value is used when start times are computed, so the
            ' current time of day has no effect on the schedule.
            DateTimePickerStartDate.Value = Now()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

End Class
