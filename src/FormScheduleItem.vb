''' <summary>
''' Edits one schedule item: a named playback entry with start and end times, an item type, an
''' optional sound or DreamScript object, a play mode and comments, which it writes back into a
''' schedule or the global list. A caller opens it with NewScheduleItem for a blank item or
''' LoadScheduleItemDetailsToForm for an existing one; both record, in the flag fields, where the
''' item came from. Those flags later choose the name uniqueness rule in TextBoxName_Validating and
''' the destination in ButtonOK_Click. ReturnScheduleItemFromFormControls turns control validation
''' on, validates, copies the controls into _ScheduleItem and turns validation off again, and both
''' OK and Save As go through it.
''' </summary>
Public Class FormScheduleItem

    ''' <summary>
    ''' Item the controls are copied into. During an edit it is the same object passed to
    ''' LoadScheduleItemDetailsToForm, so ReturnScheduleItemFromFormControls writes into the
    ''' caller's item rather than into a copy.
    ''' </summary>
    Private _ScheduleItem As New ScheduleItem
    ''' <summary>
    ''' True when an existing item was loaded. It makes saving keep the original author and creation
    ''' date, and it lets the name check exclude the item's own old name.
    ''' </summary>
    Private _IsBeingEdited As Boolean
    ''' <summary>
    ''' Name as loaded. The uniqueness check uses it so an unchanged name does not collide with
    ''' itself, and the global edit in ButtonOK_Click uses it to find the entry to replace.
    ''' </summary>
    Private _NameBeforeBeingEdited As String
    ''' <summary>
    ''' Item type as loaded. ComboBoxItemType_SelectedIndexChanged compares against it, so the
    ''' "&lt;Current ...&gt;" entry is offered only when the user returns to the type the item
    ''' already had.
    ''' </summary>
    Private _ItemType As String
    Private _Author As Author
    ''' <summary>
    ''' Sound and DreamScript held from the loaded item. The "&lt;Current Sound&gt;" and
    ''' "&lt;Current DreamScript&gt;" combo entries map back to these objects instead of being
    ''' looked up by name.
    ''' </summary>
    Private _ItemSound As New Sound
    Private _ItemDreamScript As New DreamScript
    Private _ItemPlayType As String
    Private _ItemPlayXTimes As Integer
    Private _ItemPlayXSeconds As Integer
    Private _ItemPlay24HourFormat As DateTime
    Private _IsASample As Boolean
    Private _DateCreated As DateTime
    Private _IsLocked As Boolean
    ''' <summary>
    ''' Set by NewScheduleItem when a new item is being added to the schedule open in FormSchedule.
    ''' Names are then checked against that schedule's list, and OK appends the item there.
    ''' </summary>
    Private _ScheduleItemIsANewScheduleItemCreatedForASchedule As Boolean
    ''' <summary>
    ''' Set when an existing item of the open schedule is edited. It takes priority over the other
    ''' flags in both name validation and ButtonOK_Click.
    ''' </summary>
    Private _ScheduleItemIsOpenedForEditingSchedule As Boolean
    ''' <summary>
    ''' Position in FormSchedule's item list to overwrite when an item opened from a schedule is
    ''' saved.
    ''' </summary>
    Private _IndexOfScheduleItemBeingEditedOnScheduleForm As Integer
    ''' <summary>
    ''' Caller identifier; only "ListOfScheduleItems" triggers a filtered-list refresh after saving
    ''' to the global list.
    ''' </summary>
    Private _SourceForm As String
    ''' <summary>
    ''' Must be set before ReturnScheduleItemFromFormControls runs, because TextBoxName_Validating
    ''' reads it. True (Save As) needs only a non-empty name; False (OK) also needs a unique one.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean

   
    Private Sub FormScheduleItem_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The window title joins the product name, the version and whatever registration text
            ' RegistrationObject supplies.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
            ' Validation starts switched off, so moving between fields or pressing Cancel does not
            ' raise the Validating handlers. They run only when a save calls
            ' ReturnScheduleItemFromFormControls.
            SetAllControlValidation(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the item from the controls, or returns Nothing when validation fails, the lock prompt
    ''' is cancelled or an exception is handled. Callers treat Nothing as "stay open, save nothing".
    ''' </summary>
    Public Function ReturnScheduleItemFromFormControls() As ScheduleItem
        Try
            ' Validation is turned on just for this check. Each normal return path below turns it
            ' off again, so the form goes back to free navigation.
            SetAllControlValidation(True)
            If ValidateChildren Then
                With _ScheduleItem
                    .Name = TextBoxName.Text
                    .EndTimeIsSet = False
                    ' An edit keeps the stored creation date and author, matching the author combo
                    ' that LoadScheduleItemDetailsToForm fills with that single author. A new item
                    ' takes the current time and resolves the author by the name chosen in the
                    ' combo.
                    If _IsBeingEdited = True Then
                        .DateCreated = _DateCreated
                        .Author = _Author
                    Else
                        .DateCreated = Now
                        .Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                    End If
                    ' Only a Yes answer sets IsLocked. No leaves the value the item already had;
                    ' Cancel returns Nothing, so nothing is saved.
                    If CheckBoxLocked.Checked = True Then
                        Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If lockAnswer = Windows.Forms.DialogResult.Yes Then
                            .IsLocked = True
                        ElseIf lockAnswer = Windows.Forms.DialogResult.Cancel Then
                            SetAllControlValidation(False)
                            Return Nothing
                        Else
                        End If
                    Else
                        .IsLocked = False
                    End If
                    ' ComboBoxVersion_Validating has already required text that Version.TryParse
                    ' accepts, so this constructor gets a parsable value such as "1.2".
                    .Version = New Version(ComboBoxVersion.Text)
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    .DateModified = Now
                    ' A global sample mode marks every saved item as a sample. Otherwise the flag
                    ' loaded with the item carries over, and new items get False from
                    ' NewScheduleItem.
                    If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                        .IsASample = True
                    Else
                        .IsASample = _IsASample
                    End If
                    ' The date comes from one picker and the time of day from the other. A
                    ' start-date picker on some day plus a start-time picker showing 14:30:00
                    ' gives that day at 14:30:00.
                    .StartTime = DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay
                    ' Choosing "when finished playing" leaves EndTimeIsSet False (reset above), so
                    ' no end time is stored. A chosen end time is combined from its two pickers in
                    ' the same way as the start.
                    If RadioButtonEndTimeWhenItemHasFinishedPlaying.Checked = True Then
                        .IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True
                    Else
                        .IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = False
                        .EndTimeIsSet = True
                        .EndTime = DateTimePickerEndDate.Value.Date + DateTimePickerEndTime.Value.TimeOfDay
                    End If
                    .ItemType = ComboBoxItemType.Text
                    ' The item object stored depends on the type. "Binaural Beat" assigns neither
                    ' a sound nor a DreamScript here, so only ItemType records that choice.
                    Select Case ComboBoxItemType.Text
                        Case "DreamScript"
                            ' The placeholder entry means "keep the DreamScript loaded with this
                            ' item". Any other text is looked up by name in the manager's list.
                            If ComboBoxItem.Text = "<Current DreamScript>" Then
                                .ItemDreamScript = _ItemDreamScript
                            Else
                                .ItemDreamScript = ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ComboBoxItem.Text, True)
                            End If
                        Case "Binaural Beat"

                        Case "Sound"
                            If ComboBoxItem.Text = "<Current Sound>" Then
                                .ItemSound = _ItemSound
                            Else
                                .ItemSound = ManagerObject.ManagerGetSoundFromListOfSounds(ComboBoxItem.Text, True)
                            End If

                    End Select
                    ' Play-mode radio buttons map to fixed strings that
                    ' LoadScheduleItemDetailsToForm matches when reloading. The strings must stay
                    ' identical in both places, including their spelling.
                    If RadioButtonPlayOnce.Checked = True Then
                        .ItemPlayType = "Play Once"
                    ElseIf RadioButtonPlayContinously.Checked = True Then
                        .ItemPlayType = "Play Continously"
                    ElseIf RadioButtonPlayXTimes.Checked = True Then
                        .ItemPlayType = "Play X Times"
                        ' The text has passed TextBoxRepeatXTimes_Validating when this radio is
                        ' checked, so it is a whole number of 2 or more.
                        .ItemPlayXTimes = TextBoxRepeatXTimes.Text
                    ElseIf RadioPlayForXSeconds.Checked = True Then
                        .ItemPlayType = "Play For X Seconds"
                        ' Already validated as a whole number of at least 1 when this radio is
                        ' checked.
                        .ItemPlayXSeconds = TextBoxPlayForXSeconds.Text
                        ' ScheduleItem itself cannot calulate end time if IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying is
                        ' selected as IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying is false (It is determined from the
                        ' currently playing Schedule). Therefore it must be set here.
                        ' Therefore, set EndTimeIsSet to True and EndTime to ScheduleItem.StartTime.AddSeconds(ItemPlayXSeconds)
                        .EndTimeIsSet = True
                        ' Worked example: StartTime 10:00:00 and ItemPlayXSeconds 90 give EndTime
                        ' 10:01:30.
                        .EndTime = .StartTime.AddSeconds(.ItemPlayXSeconds)
                    ElseIf RadioPlayFor24HourFormat.Checked = True Then
                        .ItemPlayType = "Play For X Time"
                        ' The text has passed the TimeSpan "g" check and is stored as typed.
                        .ItemPlay24HourFormat = TextBoxPlayFor24HourFormat.Text
                        ' The TimeSpan text is converted by
                        ' CommonActionsObject.ConvertTimeSpanToDouble, and the next lines use the
                        ' result as seconds for the end time.
                        .ItemPlayXSeconds = CommonActionsObject.ConvertTimeSpanToDouble(TextBoxPlayFor24HourFormat.Text)
                        ' ScheduleItem itself cannot calulate end time if IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying is
                        ' selected as IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying is false (It is determined from the
                        ' currently playing Schedule). Therefore it must be set here.
                        ' Therefore, set EndTimeIsSet to True and EndTime to ScheduleItem.StartTime.AddSeconds(ItemPlayXSeconds)
                        .EndTimeIsSet = True
                        ' Same end-time rule as the seconds mode, using the converted duration.
                        .EndTime = .StartTime.AddSeconds(.ItemPlayXSeconds)
                    End If
                    .Comments = TextBoxComments.Text
                End With
                SetAllControlValidation(False)
                ' Returns the field itself, not a copy, so the caller and _ScheduleItem refer to
                ' the same object.
                Return _ScheduleItem
            Else
                SetAllControlValidation(False)
                Return Nothing
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Prepares the form for a brand-new item. It clears the edit state and starts a fresh
    ''' ScheduleItem, so a form instance reused after an edit no longer points at the previously
    ''' loaded item. The authors are loaded, a default name is filled in and the form is shown.
    ''' </summary>
    Public Sub NewScheduleItem(ByVal ScheduleItemIsANewScheduleItemCreatedForASchedule As Boolean, ByVal SourceForm As String)
        Try
            _IsBeingEdited = False
            _IsASample = False
            _SourceForm = SourceForm
            _ScheduleItemIsANewScheduleItemCreatedForASchedule = ScheduleItemIsANewScheduleItemCreatedForASchedule
            _ScheduleItemIsOpenedForEditingSchedule = False
            _ScheduleItem = New ScheduleItem
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            SetAllControlValidation(False)
            ' When the item is created for a schedule, the default name is numbered from that
            ' schedule's list.
            PopulateDefaultValues(ScheduleItemIsANewScheduleItemCreatedForASchedule)
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues(ByVal BooleanGenerateName As Boolean)
        Try
            If BooleanGenerateName = True Then
                ' Numbered from the open schedule's count: with 3 items already in FormSchedule's
                ' list the name becomes "ScheduleItem4". A name that is still taken is caught
                ' later by the uniqueness check.
                TextBoxName.Text = "ScheduleItem" & FormSchedule.ScheduleObjectScheduleItemList.Count + 1
            Else
                TextBoxName.Text = "ScheduleItem"
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets CausesValidation on the form's direct child controls and on the controls inside
    ''' PanelItem. Controls nested in any other container are not reached by these two loops.
    ''' </summary>
    Private Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        Try
            For Each con As Control In Me.Controls
                con.CausesValidation = BooleanValueToSet
            Next
            For Each con As Control In PanelItem.Controls
                con.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from an existing item and records how it was opened: the edit flag, the
    ''' caller and, when opened from a schedule, its list index. Those values steer validation and
    ''' saving later.
    ''' </summary>
    Public Sub LoadScheduleItemDetailsToForm(ByVal ScheduleItem As ScheduleItem, ByVal IsBeingEdited As Boolean, ByVal SourceForm As String, ByVal ScheduleItemIsOpenedForEditingSchedule As Boolean, ByVal IndexOfScheduleItemBeingEditedOnScheduleForm As Integer)
        Try
            ' Sample items still open so they can be viewed. The warning matches ButtonOK_Click,
            ' which refuses to save them under the same manager setting.
            If ScheduleItem.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample Schedule Item, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            _ScheduleItem = ScheduleItem
            _IsBeingEdited = IsBeingEdited
            _NameBeforeBeingEdited = ScheduleItem.Name
            _Author = ScheduleItem.Author
            _IsASample = ScheduleItem.IsASample
            _DateCreated = ScheduleItem.DateCreated
            _ItemType = ScheduleItem.ItemType
            _ScheduleItemIsOpenedForEditingSchedule = ScheduleItemIsOpenedForEditingSchedule
            _IndexOfScheduleItemBeingEditedOnScheduleForm = IndexOfScheduleItemBeingEditedOnScheduleForm
            _SourceForm = SourceForm
            _IsLocked = ScheduleItem.IsLocked

            TextBoxName.Text = ScheduleItem.Name
            ComboBoxAuthor.Items.Clear()
            ' The author list is replaced by this item's single author, so the author cannot be
            ' changed during an edit; saving also reuses _Author.
            ComboBoxAuthor.Items.Add(_Author.Name)
            ComboBoxAuthor.Text = _Author.Name
            ComboBoxVersion.Text = ScheduleItem.Version.ToString()
            ' Both start pickers get the same value, rebuilt from its parts down to whole seconds,
            ' so any fraction of a second is dropped. For example 10:15:30.750 shows as 10:15:30.
            DateTimePickerStartDate.Value = New DateTime(ScheduleItem.StartTime.Year, ScheduleItem.StartTime.Month, ScheduleItem.StartTime.Day, ScheduleItem.StartTime.Hour, ScheduleItem.StartTime.Minute, ScheduleItem.StartTime.Second)
            DateTimePickerStartTime.Value = New DateTime(ScheduleItem.StartTime.Year, ScheduleItem.StartTime.Month, ScheduleItem.StartTime.Day, ScheduleItem.StartTime.Hour, ScheduleItem.StartTime.Minute, ScheduleItem.StartTime.Second)
            ' Checking one of these radio buttons raises its CheckedChanged handler. A selected
            ' end time turns on the end pickers and, through OnlyEnablePlayContinously, restricts
            ' the play mode.
            If ScheduleItem.IsEndTimeDerivedFromAfterScheduleItemHasFinishedPlaying = True Then
                RadioButtonEndTimeWhenItemHasFinishedPlaying.Checked = True
            Else
                RadioButtonSelectEndTime.Checked = True
                DateTimePickerEndDate.Value = New DateTime(ScheduleItem.EndTime.Year, ScheduleItem.EndTime.Month, ScheduleItem.EndTime.Day, ScheduleItem.EndTime.Hour, ScheduleItem.EndTime.Minute, ScheduleItem.EndTime.Second)
                DateTimePickerEndTime.Value = New DateTime(ScheduleItem.EndTime.Year, ScheduleItem.EndTime.Month, ScheduleItem.EndTime.Day, ScheduleItem.EndTime.Hour, ScheduleItem.EndTime.Minute, ScheduleItem.EndTime.Second)
            End If
            ComboBoxItemType.Text = ScheduleItem.ItemType
            ' The item combo gets a "<Current ...>" entry that is preselected, so saving without
            ' touching it keeps the loaded object via the placeholder branches in
            ' ReturnScheduleItemFromFormControls.
            Select Case ScheduleItem.ItemType
                Case "DreamScript"
                    _ItemDreamScript = ScheduleItem.ItemDreamScript
                    ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxItem, "<Current DreamScript>", True, "<Current DreamScript>")
                Case "Sound"
                    _ItemSound = ScheduleItem.ItemSound
                    ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxItem, "<Current Sound>", True, "<Current Sound>")
            End Select
            ' Checking the saved play-mode radio raises its CheckedChanged handler, which enables
            ' only the matching count or duration box. Strings not listed here leave every play
            ' radio as it was.
            Select Case ScheduleItem.ItemPlayType
                Case "Play Once"
                    RadioButtonPlayOnce.Checked = True
                Case "Play Continously"
                    RadioButtonPlayContinously.Checked = True
                Case "Play X Times"
                    RadioButtonPlayXTimes.Checked = True
                    TextBoxRepeatXTimes.Text = ScheduleItem.ItemPlayXTimes
                Case "Play For X Seconds"
                    RadioPlayForXSeconds.Checked = True
                    TextBoxPlayForXSeconds.Text = ScheduleItem.ItemPlayXSeconds
                Case "Play For X Time"
                    RadioPlayFor24HourFormat.Checked = True
                    TextBoxPlayFor24HourFormat.Text = ScheduleItem.ItemPlay24HourFormat
            End Select
            CheckBoxLocked.Checked = ScheduleItem.IsLocked
            TextBoxComments.Text = ScheduleItem.Comments
            ' Save As is switched off only for samples when the manager forbids saving them. In
            ' every other case it is switched back on, since the same form instance may have shown
            ' a sample before.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso _IsASample = True Then
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' With False, this enables all five play-mode radios and then enables only the input box and
    ''' label that belong to the checked mode; Play Once and Play Continuously need none. With True,
    ''' it forces Play Once and disables the other modes.
    ''' </summary>
    Private Sub EnableControlsFromRadioButtons(ByVal BooleanOnlyEnablePlayOnce As Boolean)
        Try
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
                ' If no play radio is checked, none of these branches runs and the input boxes
                ' keep their previous enabled state.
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
    ''' A fixed end time allows only continuous play, because the end time alone then bounds
    ''' playback. Unticking it hands control back to EnableControlsFromRadioButtons, which
    ''' re-enables every mode.
    ''' </summary>
    Private Sub OnlyEnablePlayContinously(ByVal Enable As Boolean)
        Try
            If Enable = True Then
                RadioButtonPlayContinously.Enabled = True
                RadioButtonPlayContinously.Checked = True
                RadioButtonPlayOnce.Enabled = False
                RadioButtonPlayXTimes.Enabled = False
                RadioPlayForXSeconds.Enabled = False
                RadioPlayFor24HourFormat.Enabled = False
                RadioButtonPlayOnce.Enabled = False
                TextBoxRepeatXTimes.Enabled = False
                LabelRepeatXTimes.Enabled = False
                TextBoxPlayForXSeconds.Enabled = False
                LabelPlayForXSeconds.Enabled = False
                TextBoxPlayFor24HourFormat.Enabled = False
                LabelPlayFor24HourFormat.Enabled = False
            Else
                EnableControlsFromRadioButtons(False)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The name rule depends on how the form was opened, checked in priority order: Save As, then
    ''' editing inside a schedule, then new inside a schedule, then the global list. An empty name
    ''' is rejected in every branch.
    ''' </summary>
    Private Sub TextBoxName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxName.Validating
        Try
            If _ObjectSaveToFile = True Then ' Checking IsUnique is not important as it is only being saved to a file. If TextBoxName is left empty, then cannot create a file.
                If TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(TextBoxName)
                    ToolTipScheduleItem.Show("Please enter a unique name for the Schedule Item", TextBoxName, 1000)
                End If
            ElseIf _ScheduleItemIsOpenedForEditingSchedule = True Then
                ' While editing inside a schedule, the name must be unique within that schedule's
                ' list, and the item's own old name does not count as a clash.
                If Not ManagerObject.ManagerIsScheduleItemNameUnique(TextBoxName.Text, FormSchedule.ScheduleObjectScheduleItemList, _IsBeingEdited, _NameBeforeBeingEdited) Or TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(TextBoxName)
                    ToolTipScheduleItem.Show("Please enter a unique name for the Schedule Item", TextBoxName, 1000)
                End If
            ElseIf _ScheduleItemIsANewScheduleItemCreatedForASchedule = True Then
                ' A new item for a schedule has no old name to exclude, so any existing match in
                ' the schedule's list is rejected.
                If Not ManagerObject.ManagerIsScheduleItemNameUnique(TextBoxName.Text, FormSchedule.ScheduleObjectScheduleItemList, False, "") Or TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(TextBoxName)
                    ToolTipScheduleItem.Show("Please enter a unique name for the Schedule Item", TextBoxName, 1000)
                End If
            ElseIf Not ManagerObject.ManagerIsScheduleItemNameUnique(TextBoxName.Text, ManagerObject.ManagerListOfScheduleItems, _IsBeingEdited, _NameBeforeBeingEdited) Or TextBoxName.Text = "" Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(TextBoxName)
                ToolTipScheduleItem.Show("Please enter a unique name for the Schedule Item", TextBoxName, 1000)
            End If
            ' This runs after the branches above in every mode, because the name is also used as
            ' the default file name for Save As.
            Dim InvalidFilenameCharacter As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxName.Text)
            ' A Char compared with Nothing is the zero character; any other returned character is
            ' treated as a forbidden one and is shown in the tooltip.
            If Not InvalidFilenameCharacter = Nothing Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(TextBoxName)
                ToolTipScheduleItem.Show("Schedule Item name cannot contain '" & InvalidFilenameCharacter & "'", TextBoxName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' "Create..." is a command entry rather than an author. Selecting it opens the author
            ' form, and ComboBoxAuthor_Validating refuses it as a value.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("ScheduleItem")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving; validation is off here, so invalid fields do not block leaving the
    ''' form.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The end pickers and the "now" button follow this radio. The play mode is then limited to
    ''' continuous while an explicit end time is chosen.
    ''' </summary>
    Private Sub RadioButtonSelectEndTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSelectEndTime.CheckedChanged
        Try
            DateTimePickerEndDate.Enabled = RadioButtonSelectEndTime.Checked
            DateTimePickerEndTime.Enabled = RadioButtonSelectEndTime.Checked
            ButtonEndNow.Enabled = RadioButtonSelectEndTime.Checked
            OnlyEnablePlayContinously(RadioButtonSelectEndTime.Checked)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Refills the item combo for the chosen type. The "&lt;Current ...&gt;" placeholder is offered
    ''' only when editing and the type matches the one the item was loaded with, because only then
    ''' is there a held object for it to stand for.
    ''' </summary>
    Private Sub ComboBoxItemType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxItemType.SelectedIndexChanged
        Try
            Select Case ComboBoxItemType.Text
                Case "DreamScript"
                    If _IsBeingEdited = True AndAlso _ItemType = "DreamScript" Then
                        ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxItem, "<Current DreamScript>", True, "<Current DreamScript>")
                    Else
                        ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxItem, "", False, "")
                    End If
                Case "Sound"
                    If _IsBeingEdited = True AndAlso _ItemType = "Sound" Then
                        ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxItem, "<Current Sound>", True, "<Current Sound>")
                    Else
                        ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxItem, "", False, "")
                    End If
            End Select

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each play-mode radio calls the same routine, which reads every radio's state, so the result
    ''' does not depend on which button raised the event.
    ''' </summary>
    Private Sub RadioButtonPlayOnce_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPlayOnce.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayContinously_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPlayContinously.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayXTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPlayXTimes.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayForXSeconds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPlayForXSeconds.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayFor24HourFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPlayFor24HourFormat.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' An empty type is rejected because ReturnScheduleItemFromFormControls picks the item object
    ''' by this text.
    ''' </summary>
    Private Sub ComboBoxItemType_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxItemType.Validating
        Try
            If ComboBoxItemType.Text = "" Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(ComboBoxItemType)
                ToolTipScheduleItem.Show("Please select a type for the Schedule Item", ComboBoxItemType, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxItem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxItem.Validating
        Try
            If ComboBoxItem.Text = "" Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(ComboBoxItem)
                ToolTipScheduleItem.Show("Please select an item for the Schedule Item", ComboBoxItem, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checked only in "Play X Times" mode. "abc" fails the parse and "1" fails the minimum, while
    ''' "2" passes; one play is covered by Play Once.
    ''' </summary>
    Private Sub TextBoxRepeatXTimes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxRepeatXTimes.Validating
        If RadioButtonPlayXTimes.Checked = True Then
            Dim IntegerValue As Integer
            If Int32.TryParse(TextBoxRepeatXTimes.Text, IntegerValue) = False Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(TextBoxRepeatXTimes)
                ToolTipScheduleItem.Show("Please enter a valid integer.", TextBoxRepeatXTimes, 1000)
            Else
                If IntegerValue < 2 Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(TextBoxRepeatXTimes)
                    ToolTipScheduleItem.Show("Please enter a value larger than 1.", TextBoxRepeatXTimes, 1000)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checked only in seconds mode: "0" and "-5" are rejected and "1" is the smallest duration
    ''' accepted.
    ''' </summary>
    Private Sub TextBoxPlayForXSeconds_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxPlayForXSeconds.Validating
        If RadioPlayForXSeconds.Checked = True Then
            Dim IntegerValue As Integer
            If Int32.TryParse(TextBoxPlayForXSeconds.Text, IntegerValue) = False Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(TextBoxPlayForXSeconds)
                ToolTipScheduleItem.Show("Please enter a valid integer.", TextBoxPlayForXSeconds, 1000)
            Else
                If IntegerValue < 1 Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(TextBoxPlayForXSeconds)
                    ToolTipScheduleItem.Show("Please enter a value greater than 0", TextBoxPlayForXSeconds, 1000)
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxPlayFor24HourFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxPlayFor24HourFormat.Validating
        If RadioPlayFor24HourFormat.Checked = True Then
            Dim TimeSpan As TimeSpan
            ' The "g" format is parsed with Nothing as provider, which means the current culture.
            ' It accepts forms such as "1:30:00" (an hour and a half) or, with a leading day
            ' count, "1:00:00:00".
            If TimeSpan.TryParseExact(TextBoxPlayFor24HourFormat.Text, "g", Nothing, TimeSpan) = False Then
                e.Cancel = True
                ToolTipScheduleItem.Hide(TextBoxPlayFor24HourFormat)
                ToolTipScheduleItem.Show("Please use the correct 24 hour format (00:00:00) for the play.", TextBoxPlayFor24HourFormat, 1000)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves through ReturnScheduleItemFromFormControls and sends the item to one destination
    ''' chosen by the open-mode flags, checked in the same priority order as the name validation.
    ''' The form stays open when Nothing comes back.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' Samples are refused before any validation runs, so no fields are written into the
            ' item.
            If _IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample Schedule Item, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' False makes TextBoxName_Validating require a unique name, not just a non-empty one.
            _ObjectSaveToFile = False
            Dim ScheduleItem As New ScheduleItem
            ScheduleItem = ReturnScheduleItemFromFormControls()
            If Not ScheduleItem Is Nothing Then
                If _ScheduleItemIsOpenedForEditingSchedule = True Then
                    ' Overwrites the schedule entry at the recorded index, then reloads the
                    ' schedule's list view to show it.
                    FormSchedule.EditScheduleItemInScheduleList(ScheduleItem, _IndexOfScheduleItemBeingEditedOnScheduleForm)
                    FormSchedule.LoadAllScheduleItemsToListView(FormSchedule.ListViewListOfScheduleItems, FormSchedule.ScheduleObjectScheduleItemList)
                ElseIf _ScheduleItemIsANewScheduleItemCreatedForASchedule = True Then
                    FormSchedule.AddScheduleItemObjectToScheduleItemList(ScheduleItem)
                    FormSchedule.LoadAllScheduleItemsToListView(FormSchedule.ListViewListOfScheduleItems, FormSchedule.ScheduleObjectScheduleItemList)
                ElseIf _IsBeingEdited = True Then
                    ' The global list entry is found by the name it had when loaded, because the
                    ' new name may differ.
                    ManagerObject.EditScheduleItemObjectInScheduleItemObjectList(_NameBeforeBeingEdited, ScheduleItem, ManagerObject.ManagerListOfScheduleItems)
                    Select Case _SourceForm
                        Case "ListOfScheduleItems"
                            FormListOfScheduleItems.RefreshFilteredList()
                    End Select
                Else
                    ' A new global item receives a creation time again at the moment it is added.
                    ScheduleItem.DateCreated = Now
                    ManagerObject.ManagerAddScheduleItemToScheduleItemList(ScheduleItem, False, True)
                    Select Case _SourceForm
                        Case "ListOfScheduleItems"
                            FormListOfScheduleItems.RefreshFilteredList()
                    End Select
                End If
                ' The list view of all schedule items is reloaded after every successful save,
                ' including saves made only into a schedule.
                FormListOfScheduleItems.LoadAllScheduleItemsToListView(FormListOfScheduleItems.ListViewListOfScheduleItems)
                Me.Close()
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged

    End Sub

    Private Sub ComboBoxAuthor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            With ManagerObject
                ' An empty author or the "Create..." command both fail validation, so a real
                ' author name must be chosen.
                If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipScheduleItem.Hide(ComboBoxAuthor)
                    ToolTipScheduleItem.Show("Please select an Author", ComboBoxAuthor, 1000)
                End If
            End With
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonStartNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartNow.Click
        Try
            DateTimePickerStartDate.Value = Now
            DateTimePickerStartTime.Value = Now
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonEndTimeWhenItemHasFinishedPlaying_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonEndTimeWhenItemHasFinishedPlaying.CheckedChanged

    End Sub

    Private Sub ButtonEndNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEndNow.Click
        Try
            DateTimePickerEndDate.Value = Now
            DateTimePickerEndTime.Value = Now
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the item to a file chosen by the user, without adding it to any list. The file dialog
    ''' starts in the manager's schedule item folder, with the item's name as the file name.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            ' True relaxes the name check to non-empty and filename-safe, since a file copy need
            ' not be unique among listed items.
            _ObjectSaveToFile = True
            Dim ScheduleItem As New ScheduleItem
            ScheduleItem = ReturnScheduleItemFromFormControls()
            If Not ScheduleItem Is Nothing Then
                SaveFileDialog.FileName = ScheduleItem.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleItemFolder
                SaveFileDialog.Filter = ManagerObject.ManagerScheduleItemFilter
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The running application's version is passed along with the file path and the
                    ' item.
                    ManagerObject.SaveScheduleItemToFile(SaveFileDialog.FileName, ScheduleItem, Application.ProductVersion)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim theText As String = ComboBoxVersion.Text
        Dim Result As Version = Nothing
        If System.Version.TryParse(theText, Result) = False Then
            e.Cancel = True
            ToolTipScheduleItem.Hide(ComboBoxVersion)
            ToolTipScheduleItem.Show("Please enter a valid version for the Schedule Item", ComboBoxVersion, 1000)
        Else
            ' Version selected is valid
        End If
    End Sub
End Class
