Imports System.ComponentModel
''' <summary>
''' Builds a schedule for one wake back to bed night. Each schedule it produces holds exactly one
''' ScheduleItem for the wake-up sound or script. That one schedule is either added to the schedule
''' list or saved to a file.
''' </summary>
Public Class FormWBTBSchedule
    'This Boolean indicates of the object is being saved to a file
    '(or if it is only being submitted to the list of schedules)
    Private _ObjectSaveToFile As Boolean

    Private Sub FormWBTBSchedule_Load(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles MyBase.Load
        'Purpose: Load the Form
        Try
            'Set the title of the form
            Me.Text = Application.ProductName() & " " & _
              Application.ProductVersion() & RegistrationObject.RegistrationMessage

            ' The defaults are set while validation is still on. Validation is switched off right
            ' after.
            PopulateDefaultValues()

            'Fix: By default, do not allow the validation of the controls. Turn on
            ' when clicking Find or OK
            SetAllControlValidation(False)

            'Formatting
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
        'Purpose: Populate the Form with default values
        Try
            'Populate with default values
            TextBoxName.Text = "WBTBScheduleName"
            ' Both pickers take Now. Later, only the date is read from this one and only the time
            ' of day from the other.
            DateTimePickerStartDate.Value = Now
            DateTimePickerStartTime.Value = Now
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            TextBoxSleepFor.Text = "06:00:00"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validating events are off while the user edits, so a half-filled field never traps the
    ''' focus. They are turned on only around ValidateChildren when building the object.
    ''' </summary>
    Private Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        'Purpose: Set the CausesValidation to True/False for all Controls in Form
        Try
            'Set CausesValidation for all controls
            For Each ctrl As Control In Me.Controls
                ctrl.CausesValidation = BooleanValueToSet
            Next

            ' Me.Controls lists only direct children, so the controls inside PanelItem need their
            ' own loop. Any control nested deeper than the panel would not be switched.
            For Each ctrl As Control In Me.PanelItem.Controls
                ctrl.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub ButtonCancel_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'Purpose: Exit the Form
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItemType_SelectedIndexChanged(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles ComboBoxItemType.SelectedIndexChanged
        'Purpose: Populate the item combo box for the selected type
        Try
            ' The case strings must match the designer items. Each branch refills ComboBoxItem for
            ' the chosen type.
            Select Case ComboBoxItemType.Text
                Case "DreamScript"
                    ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox _
                      (ComboBoxItem, "", False, "")
                Case "Sound"
                    ManagerObject.ManagerAddAllSoundsFromListToComboBox _
                      (ComboBoxItem, "", False, "")
            End Select

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' Choosing the "Create..." entry opens the new-author form. ComboBoxAuthor_Validating
            ' still refuses "Create..." as an author.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("FormWBTBSchedule")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxName_Validating(ByVal sender As System.Object, _
                                     ByVal e As System.ComponentModel.CancelEventArgs) _
                                     Handles TextBoxName.Validating
        Try
            'Purpose: Ensure the Name is not empty and is unique
            If _ObjectSaveToFile Then
                If TextBoxName.Text = "" Then
                    e.Cancel = True
                    ' The tooltip is hidden before it is shown so that it appears again when the
                    ' same field fails a second time.
                    ToolTipWBTBSchedule.Hide(TextBoxName)
                    ToolTipWBTBSchedule.Show("Please enter a unique name for " & _
                                             "the Schedule", TextBoxName, 1000)
                End If
            Else
                If (Not ManagerObject.ManagerIsScheduleNameUnique(TextBoxName.Text, _
                                ManagerObject.ManagerListOfSchedules, "")) Or _
                                TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipWBTBSchedule.Hide(TextBoxName)
                    ToolTipWBTBSchedule.Show("Please enter a unique name for " & _
                                             "the Schedule", TextBoxName, 1000)
                End If
            End If

            'Disallow invalid characters
            Dim charInvalidCharacters As Char
            charInvalidCharacters = CommonActionsObject. _
              GetInvalidFilenameCharactersFromString(TextBoxName.Text)
            ' A Char that is Nothing is Chr(0), which is what this test reads as "no invalid
            ' character found". The check runs in both modes.
            If Not charInvalidCharacters = Nothing Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxName)
                ToolTipWBTBSchedule.Show("Schedule name cannot contain '" & _
                                         CStr(charInvalidCharacters) & "'", _
                                         TextBoxName, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_Validating(ByVal sender As System.Object, _
                                      ByVal e As System.ComponentModel.CancelEventArgs) _
                                      Handles ComboBoxAuthor.Validating
        Try
            'Purpose: Ensure Author dropdown is not empty
            If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(ComboBoxAuthor)
                ToolTipWBTBSchedule.Show("Please select an Author", ComboBoxAuthor, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxSleepFor_Validating(ByVal sender As System.Object, _
                                           ByVal e As System.ComponentModel.CancelEventArgs) _
                                           Handles TextBoxSleepFor.Validating
        ' Uses the "g" TimeSpan format with the current culture, so values like 6:00:00 parse. An
        ' optional leading day part, as in 1:06:00:00, is also accepted.
        Dim timeScheduleSleepFor As TimeSpan

        'Purpose: Check if TextBoxSleepFor is a time
        If Not TimeSpan.TryParseExact(TextBoxSleepFor.Text, "g", Nothing, timeScheduleSleepFor) Then
            'Output error message if not valid
            e.Cancel = True
            ToolTipWBTBSchedule.Hide(TextBoxSleepFor)
            ToolTipWBTBSchedule.Show("Please use the correct 24 hour format " & _
                                     "(00:00:00) for the Sleep for time.", _
                                     TextBoxSleepFor, 1000)
        End If
    End Sub

    Private Sub ComboBoxItemType_Validating(ByVal sender As System.Object, _
                                          ByVal e As System.ComponentModel.CancelEventArgs) _
                                          Handles ComboBoxItemType.Validating
        Try
            'Purpose: Ensure ItemType dropdown is not empty
            If ComboBoxItemType.Text = "" Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(ComboBoxItemType)
                ToolTipWBTBSchedule.Show("Please select a type for the Schedule", _
                                         ComboBoxItemType, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItem_Validating(ByVal sender As System.Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
                                       Handles ComboBoxItem.Validating
        Try
            'Purpose: Ensure Item dropdown is not empty
            If ComboBoxItem.Text = "" Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(ComboBoxItem)
                ToolTipWBTBSchedule.Show("Please select an item for the Schedule", _
                                         ComboBoxItem, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function ReturnWBTBScheduleObjectFromFormControls() As Schedule
        'Purpose: Populate the Schedule object
        Dim recordNewSchedule As Schedule
        Dim recordItemInSchedule As ScheduleItem
        Try
            'When returning Schedule, set CausesValidation of all controls to true
            SetAllControlValidation(True)

            'Check<c>:Check if any properties are missing values
            '         <r>:If True then proceed|If False, set CausesValidation to
            '                 False and return nothing
            If ValidateChildren Then
                'Instantiate new schedule
                recordNewSchedule = New Schedule()
                recordItemInSchedule = New ScheduleItem()

                '<Schedule properties>  
                recordNewSchedule.IsASample = False
                recordNewSchedule.DateCreated = Now
                recordNewSchedule.DateModified = Now
                recordNewSchedule.IsCreatedFromBetaVersion = _
                    ManagerObject.ManagerIsBetaVersion

                recordNewSchedule.Name = TextBoxName.Text
                recordNewSchedule.Author = _
                    ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                ' ComboBoxVersion_Validating has already run Version.TryParse on this text. The
                ' text therefore needs two to four numeric parts, such as 1.0 or 1.0.0.0.
                recordNewSchedule.Version = New Version(ComboBoxVersion.Text)

                '<ScheduleItemList>  
                'This is a special case; rather than actually allow the user to 
                'manage the item list, they usually would not want to and I think
                'it would be a bit intimidating to an unexperienced Canlucid user 
                'to ask them to manage the item list.
                'Therefore, an ItemList will be created with one  item that 
                'corresponds to this form. This allows consistent formatting
                'within the object.

                'Set items for ScheduleItem
                recordItemInSchedule.Name = "Wakeup Item"

                'The author for the item is the same as the author for the 
                'schedule (Developing Note: This was made with this form in
                'mind so the sleep author is the same as the item).  
                recordItemInSchedule.Author = _
                    ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                recordItemInSchedule.Version = New Version(ComboBoxVersion.Text)
                recordItemInSchedule.DateCreated = Now
                recordItemInSchedule.DateModified = Now
                recordItemInSchedule.IsCreatedFromBetaVersion = _
                    ManagerObject.ManagerIsBetaVersion
                ' The date comes from one picker and the time of day from the other, so each
                ' picker keeps only its half. Adding a DateTime and a TimeSpan rolls past midnight
                ' correctly.
                recordItemInSchedule.StartTime = _
                    DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay

                'The wake up item starts when the sleep ends
                'Therefore, set the start time to (time to bed) + (sleep)  
                recordItemInSchedule.StartTime = recordItemInSchedule.StartTime. _
                    AddSeconds(CommonActionsObject. _
                    ConvertTimeSpanToDouble(TextBoxSleepFor.Text))

                'Set type of schedule item  
                recordItemInSchedule.ItemType = ComboBoxItemType.Text

                'If object is locked, warn the user that they will not be able to edit the
                ' object if they lock it
                If CheckBoxLocked.Checked Then
                    ' Only Yes locks the item. No leaves IsLocked unset and the schedule is
                    ' still returned and used. Cancel returns Nothing.
                    Dim lockAnswer As DialogResult = _
                       MessageBox.Show("You have selected to lock this object. If " & _
                                       "this object is locked, it cannot be edited. " & _
                                       "Are you sure you wish to lock this object?", _
                                        "Locked", _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Question)
                    If lockAnswer = Windows.Forms.DialogResult.Yes Then
                        recordNewSchedule.IsLocked = True
                    ElseIf lockAnswer = Windows.Forms.DialogResult.Cancel Then
                        SetAllControlValidation(False)
                        Return Nothing
                    End If
                Else
                    recordNewSchedule.IsLocked = False
                End If

                ' These cases must match the designer's ComboBoxItemType entries "DreamScript" and
                ' "Sound" exactly. Any other text leaves both item properties unset.
                Select Case ComboBoxItemType.Text
                    Case "DreamScript"
                        recordItemInSchedule.ItemDreamScript = _
                            ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ComboBoxItem.Text, True)
                    Case "Sound"
                        recordItemInSchedule.ItemSound = _
                            ManagerObject.ManagerGetSoundFromListOfSounds(ComboBoxItem.Text, True)
                End Select

                'Set other properties
                If RadioButtonPlayOnce.Checked Then
                    ' For Play Once, Play Continuously and Play X Times, no EndTime is set. The
                    ' end follows from when the item finishes playing.
                    recordItemInSchedule.ItemPlayType = "Play Once"
                    recordItemInSchedule.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                ElseIf RadioButtonPlayContinously.Checked Then
                    ' The play type strings are stored exactly as written here. Changing their
                    ' spelling changes the stored value.
                    recordItemInSchedule.ItemPlayType = "Play Continously"
                    recordItemInSchedule.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                ElseIf RadioButtonPlayXTimes.Checked Then
                    recordItemInSchedule.ItemPlayType = "Play X Times"
                    ' Reaching this line means ValidateChildren passed, so the text is already
                    ' known to be an integer of at least 2.
                    recordItemInSchedule.ItemPlayXTimes = CInt(TextBoxRepeatXTimes.Text)
                    recordItemInSchedule. _
                        IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                ElseIf RadioPlayForXSeconds.Checked Then
                    recordItemInSchedule.ItemPlayType = "Play For X Seconds"
                    ' Already checked to be an integer of at least 1 before reaching here.
                    recordItemInSchedule.ItemPlayXSeconds = CInt(TextBoxPlayForXSeconds.Text)
                    'Set Time at which to stop playing item
                    recordItemInSchedule.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                    recordItemInSchedule.EndTimeIsSet = True

                    ' The end time is the wake-up start plus the play length. For example,
                    ' starting at 05:00:00 and playing for 30 seconds ends at 05:00:30.
                    recordItemInSchedule.EndTime = recordItemInSchedule.StartTime. _
                        AddSeconds(recordItemInSchedule.ItemPlayXSeconds)
                ElseIf RadioPlayFor24HourFormat.Checked Then
                    recordItemInSchedule.ItemPlayType = "Play For X Time"
                    recordItemInSchedule.ItemPlay24HourFormat = TextBoxPlayFor24HourFormat.Text
                    'Set Time at which to stop playing item
                    recordItemInSchedule. _
                        IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False

                    ' ConvertTimeSpanToDouble's result is treated as seconds. CInt rounds any
                    ' fractional part to the nearest whole second, with halves going to the even
                    ' number. For example, 00:10:00 should give 600, so a 05:00:00 start ends at
                    ' 05:10:00.
                    recordItemInSchedule.ItemPlayXSeconds = CInt(CommonActionsObject. _
                        ConvertTimeSpanToDouble(TextBoxPlayFor24HourFormat.Text))
                    recordItemInSchedule.EndTimeIsSet = True
                    recordItemInSchedule.EndTime = recordItemInSchedule.StartTime. _
                        AddSeconds(recordItemInSchedule.ItemPlayXSeconds)
                End If

                ' The schedule's item list gets this single item, so the list keeps the same shape
                ' as schedules built elsewhere.
                recordNewSchedule.ScheduleItemList.Add(recordItemInSchedule)

                'Comments  
                recordNewSchedule.Comments = TextBoxComments.Text

                'When done returning Schedule, set CausesValidation to false
                SetAllControlValidation(False)

                'Return Schedule object.
                Return recordNewSchedule
            Else
                'When done returning Schedule, set CausesValidation to false
                SetAllControlValidation(False)

                ' Returning Nothing tells both callers that validation failed. The form stays open
                ' so the user can correct the fields.
                Return Nothing
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' An exception also yields Nothing, which callers treat the same as a failed
            ' validation.
            Return Nothing
        End Try
    End Function

    Private Sub ButtonOK_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles ButtonOK.Click
        'Purpose: Validate the Form. If passes, create the object and 
        ' add to Main Form listbox
        Try
            'Turn off ObjectSaveToFile
            _ObjectSaveToFile = False

            Dim recordNewSchedule As New Schedule
            'Save to listbox
            recordNewSchedule = ReturnWBTBScheduleObjectFromFormControls()

            ' The form closes only after a schedule was built and added. Otherwise the user's
            ' entries stay on screen.
            If Not recordNewSchedule Is Nothing Then
                'Save record to list
                ManagerObject.ManagerAddScheduleToScheduleList(recordNewSchedule, False, True)

                'Refresh listview
                FormListOfSchedules.LoadAllSchedulesToListView(FormListOfSchedules.ListViewListOfSchedules)

                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxRepeatXTimes_Validating(ByVal sender As System.Object, _
                                               ByVal e As System.ComponentModel.CancelEventArgs) _
                                               Handles TextBoxRepeatXTimes.Validating
        'Purpose: Validate TextBoxRepeatXTimes.Text is an integer
        Dim intRepeatTimes As Integer

        'Only attempt if RadioButtonPlayXTimes is checked
        If RadioButtonPlayXTimes.Checked Then
            If Not Integer.TryParse(TextBoxRepeatXTimes.Text, intRepeatTimes) Then
                'Output error message if not valid
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxRepeatXTimes)
                ToolTipWBTBSchedule.Show("Please enter a valid integer.", _
                                         TextBoxRepeatXTimes, 1000)
            ElseIf intRepeatTimes < 2 Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxRepeatXTimes)
                ToolTipWBTBSchedule.Show("Please enter a value larger than 1.", _
                                         TextBoxRepeatXTimes, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxPlayForXSeconds_Validating(ByVal sender As System.Object, _
                                                  ByVal e As System.ComponentModel.CancelEventArgs) _
                                                  Handles TextBoxPlayForXSeconds.Validating
        'Purpose: Validate TextBoxPlayForXSeconds.Text is an integer
        Dim intSeconds As Integer

        'Only attempt if RadioPlayForXSeconds is checked
        If RadioPlayForXSeconds.Checked Then
            If Not Integer.TryParse(TextBoxPlayForXSeconds.Text, intSeconds) Then
                'Output error message if not valid
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxPlayForXSeconds)
                ToolTipWBTBSchedule.Show("Please enter a valid integer.", _
                                         TextBoxPlayForXSeconds, 1000)
            ElseIf intSeconds < 1 Then
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxPlayForXSeconds)
                ToolTipWBTBSchedule.Show("Please enter a value greater than 0", _
                                         TextBoxPlayForXSeconds, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxPlayFor24HourFormat_Validating(ByVal sender As System.Object, _
                                                      ByVal e As System. _
                                                      ComponentModel. _
                                                      CancelEventArgs) _
                                                      Handles TextBoxPlayFor24HourFormat.Validating
        'Purpose: Check if TextBoxPlayFor24HourFormat.Text is a time
        Dim timeTimeToPlayFor As TimeSpan
        'Only attempt if RadioPlayFor24HourFormat is checked
        If RadioPlayFor24HourFormat.Checked Then
            ' Uses the same "g" format as the sleep time. This check and the two above run only
            ' when their own radio button is checked, so leftover text in a disabled box never
            ' blocks OK.
            If Not TimeSpan.TryParseExact(TextBoxPlayFor24HourFormat.Text, "g", Nothing, timeTimeToPlayFor) Then
                'Output error message if not valid
                e.Cancel = True
                ToolTipWBTBSchedule.Hide(TextBoxPlayFor24HourFormat)
                ToolTipWBTBSchedule.Show("Please use the correct 24 hour format " & _
                                         "(00:00:00) for the play.", _
                                         TextBoxPlayFor24HourFormat, 1000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When True, this forces Play Once and disables every other mode. Every handler here passes
    ''' False, which enables all modes and turns on only the text box and label for the checked
    ''' mode.
    ''' </summary>
    Private Sub EnableControlsFromRadioButtons(ByVal BooleanOnlyEnablePlayOnce As Boolean)
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            If BooleanOnlyEnablePlayOnce Then
                RadioButtonPlayOnce.Checked = True
                RadioButtonPlayOnce.Enabled = True

                RadioButtonPlayContinously.Enabled = False
                RadioButtonPlayXTimes.Enabled = False
                RadioPlayForXSeconds.Enabled = False
                RadioPlayFor24HourFormat.Enabled = False
            Else
                'Enable all buttons
                RadioButtonPlayOnce.Enabled = True
                RadioButtonPlayXTimes.Enabled = True
                RadioPlayForXSeconds.Enabled = True
                RadioPlayFor24HourFormat.Enabled = True
                RadioButtonPlayContinously.Enabled = True

                'Enable/Disable relevant buttons
                If RadioButtonPlayOnce.Checked Or RadioButtonPlayContinously.Checked Then
                    TextBoxRepeatXTimes.Enabled = False
                    LabelRepeatXTimes.Enabled = False
                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False
                ElseIf RadioButtonPlayXTimes.Checked Then
                    TextBoxRepeatXTimes.Enabled = True
                    LabelRepeatXTimes.Enabled = True
                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False
                ElseIf RadioPlayForXSeconds.Checked Then
                    TextBoxRepeatXTimes.Enabled = False
                    LabelRepeatXTimes.Enabled = False
                    TextBoxPlayForXSeconds.Enabled = True
                    LabelPlayForXSeconds.Enabled = True
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False
                ElseIf RadioPlayFor24HourFormat.Checked Then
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
    ''' CheckedChanged fires for the button being cleared as well as the one being set. The update
    ''' therefore runs twice per switch, which gives the same result because it only sets Enabled
    ''' states.
    ''' </summary>
    Private Sub RadioButtonPlayOnce_CheckedChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles RadioButtonPlayOnce.CheckedChanged
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayContinously_CheckedChanged(ByVal sender As System.Object, _
                                                          ByVal e As System.EventArgs) _
                                                          Handles RadioButtonPlayContinously.CheckedChanged
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayXTimes_CheckedChanged(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles RadioButtonPlayXTimes.CheckedChanged
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayForXSeconds_CheckedChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles RadioPlayForXSeconds.CheckedChanged
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayFor24HourFormat_CheckedChanged(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) Handles RadioPlayFor24HourFormat.CheckedChanged
        'Purpose: Enable and disable controls based on radio buttons checked
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Both pickers take the current moment, so the wake-up time becomes now plus the sleep time.
    ''' </summary>
    Private Sub ButtonNow_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles ButtonNow.Click
        'Purpose: Set values to current time
        Try
            DateTimePickerStartDate.Value = Now
            DateTimePickerStartTime.Value = Now
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuSaveAs_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles ToolStripMenuSaveAs.Click
        'Purpose: Save the object to a new file
        Try
            '<Set _ObjectSaveToFile>: To ensure that the 
            'ReturnWBTBScheduleObjectFromFormControls properly checks if TextBoxName.Text is
            'Unique. ObjectSaveToFile indicates that checking should be 
            'against objects saved to the Schedules folder not objects in 
            'the listofschedules
            _ObjectSaveToFile = True
            Dim recordNewSchedule As New Schedule
            recordNewSchedule = ReturnWBTBScheduleObjectFromFormControls()

            'If object was successfully created on the form
            If Not recordNewSchedule Is Nothing Then
                ' The schedule name is the suggested file name. This is why the name check also
                ' rejects characters that are not allowed in file names.
                SaveFileDialog.FileName = recordNewSchedule.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
                SaveFileDialog.Filter = ManagerObject.ManagerScheduleFilter
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Saving to a file does not add the schedule to the list and does not close
                    ' the form.
                    ManagerObject.SaveScheduleToFile(SaveFileDialog.FileName, _
                        recordNewSchedule, Application.ProductVersion())
                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(ByVal sender As System.Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
                                   Handles ComboBoxVersion.Validating
        'Purpose: Ensure Version is valid
        Dim strVersion As String = ComboBoxVersion.Text
        Dim recordVersion As Version = Nothing
        If Not Version.TryParse(strVersion, recordVersion) Then
            e.Cancel = True
            ToolTipWBTBSchedule.Hide(ComboBoxVersion)
            ToolTipWBTBSchedule.Show("Please enter a valid version for the WBTB Schedule", ComboBoxVersion, 1000)
        End If
    End Sub
End Class
