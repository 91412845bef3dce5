' Runs the window that creates or edits one schedule list item, either as a standalone library
' item or as an entry inside the schedule held by FormScheduleList. A caller opens it through
' NewScheduleListItem or LoadScheduleListItemObjectDetailsToForm, and both record in the form's
' fields where the item lives and where it came from. While the user works, the type combo and the
' radio buttons decide which controls are enabled and what the item list offers.
' ReturnScheduleListItemObjectFromFormControls validates the controls and copies them into
' _ScheduleListItem. ButtonOK_Click then sends the result to the schedule or the manager, and
' ToolStripMenuSaveAs_Click writes it to a file.
Imports System.ComponentModel

Public Class FormScheduleListItem
    ''' <summary>
    ''' The object that ReturnScheduleListItemObjectFromFormControls fills. It is replaced by the
    ''' caller's item in LoadScheduleListItemObjectDetailsToForm. Otherwise it is the instance
    ''' created here.
    ''' </summary>
    Private _ScheduleListItem As ScheduleListItem = New ScheduleListItem
    ''' <summary>
    ''' True when an existing library item was loaded. Saving then keeps its original DateCreated
    ''' and Author and calls SaveEditedScheduleListItem instead of adding a new item.
    ''' </summary>
    Private _IsScheduleListItemBeingEdited As Boolean = False
    ''' <summary>
    ''' Name the item had when it was loaded. Name validation accepts it as not being a duplicate,
    ''' and ButtonOK_Click passes it with the new name when a schedule entry is renamed.
    ''' </summary>
    Private _StringScheduleListItemNameBeforeEdit As String
    ''' <summary>
    ''' Either "ListOfScheduleListItems" or "FormScheduleList". ButtonOK_Click matches these strings
    ''' to decide which list view to refresh after saving.
    ''' </summary>
    Private _SourceForm As String
    Private _IsScheduleListItemASample As Boolean
    ''' <summary>
    ''' True when the item being edited already sits in FormScheduleList's item list. OK then
    ''' replaces the entry at _IndexOfScheduleListItemBeingEditedOnScheduleListForm instead of
    ''' adding one.
    ''' </summary>
    Private _BooleanScheduleListItemIsOpenedForEditingScheduleList As Boolean = False
    ''' <summary>
    ''' Position of the edited entry in FormScheduleList.ScheduleListObjectScheduleListItemList. It
    ''' limits the Loop and Stop targets to the entries before it, and it picks the default "before"
    ''' item.
    ''' </summary>
    Private _IndexOfScheduleListItemBeingEditedOnScheduleListForm As Integer
    ''' <summary>
    ''' True when a new entry is being added to the open schedule. Loop and Stop targets then come
    ''' from the whole current list, and OK inserts the entry before the item chosen in
    ''' ComboBoxBeforeScheduleListItem.
    ''' </summary>
    Private _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList As Boolean = False

    ''' <summary>
    ''' Set only by LoadScheduleListItemObjectDetailsToForm for the loaded item's type. When one is
    ''' set, the type handler offers a "&lt;Current ...&gt;" entry that maps back to the matching
    ''' saved object below.
    ''' </summary>
    Private _ScheduleListItemHasASavedDreamScript As Boolean
    Private _ScheduleListItemHasASavedSound As Boolean
    Private _ScheduleListItemHasASavedWait As Boolean
    Private _ScheduleListItemSavedDreamScript As DreamScript
    Private _ScheduleListItemSavedSound As Sound
    Private _ScheduleListItemSavedWait As Wait

    ''' <summary>
    ''' Kept from the loaded item so that an edit keeps its original creation date and author,
    ''' whatever the author combo shows.
    ''' </summary>
    Private _ScheduleListItemDateCreated As Date
    Private _ScheduleListItemAuthor As Author

    ''' <summary>
    ''' Chooses which rules TextBoxScheduleListItemName_Validating applies. True means Save As,
    ''' where only an empty name or a character not allowed in file names is rejected. False means
    ''' OK, which adds the uniqueness check.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean

    Private _IsLocked As Boolean

    ''' <summary>
    ''' Validation is switched off here, and again whenever the form is filled. This stops
    ''' Validating handlers from firing and blocking focus changes while the user moves between
    ''' fields. They run only inside ReturnScheduleListItemObjectFromFormControls.
    ''' </summary>
    Private Sub FormScheduleListItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)

            SetAllControlValidation(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form for a new item, then shows it. The flags are reset first because the same
    ''' form instance can be reused after an earlier edit. This stops a stale saved DreamScript,
    ''' Sound or Wait from being offered as "&lt;Current ...&gt;".
    ''' </summary>
    Public Sub NewScheduleListItem(ByVal BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList As Boolean, ByVal SourceForm As String)
        Try
            _ScheduleListItemHasASavedDreamScript = False
            _ScheduleListItemHasASavedSound = False
            _ScheduleListItemHasASavedWait = False

            _IsScheduleListItemASample = False

            ' Fills the author combo for a new item. LoadScheduleListItemObjectDetailsToForm
            ' instead replaces the list with the loaded item's own author only.
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxScheduleListItemAuthor, "")

            ' Stored before PopulateDefaultValues and the type combo are set up. The type handler
            ' reads this flag when it builds the Loop and Stop target list.
            _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList = BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList

            SetAllControlValidation(False)

            _IsScheduleListItemBeingEdited = False
            _BooleanScheduleListItemIsOpenedForEditingScheduleList = False

            ' Inside a schedule, a numbered name is generated from the current count. A standalone
            ' item gets a fixed placeholder name instead.
            PopulateDefaultValues(BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList)

            ' Passing -1 as the excluded index lists every existing entry, followed by "End Of
            ' ScheduleList".
            AddScheduleListItemsToComboBox(ComboBoxBeforeScheduleListItem, -1, FormScheduleList.ScheduleListObjectScheduleListItemList)
            _SourceForm = SourceForm

            ' Only a new schedule entry can choose its position. The default "End Of ScheduleList"
            ' places it after all existing entries.
            If BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList Then
                ComboBoxBeforeScheduleListItem.Enabled = True
                LabelBeforeScheduleListItem.Enabled = True
                ComboBoxBeforeScheduleListItem.Text = "End Of ScheduleList"

                ' With an empty schedule, Loop and Stop ScheduleList Item are passed in the second
                ' argument. This is the case where the type handler's target range would be 0 to
                ' Count - 1 = -1, so there is no earlier item to point at.
                If FormScheduleList.ScheduleListObjectScheduleListItemList.Count = 0 Then
                    ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {"Loop", "Stop ScheduleList Item"})
                Else
                    ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {})
                End If
            Else
                ComboBoxBeforeScheduleListItem.Enabled = False
                LabelBeforeScheduleListItem.Enabled = True

                ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {"Loop", "Stop ScheduleList Item"})
            End If

            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBox with the names of every entry except the one at the given index, so an
    ''' edited entry cannot be placed before itself. For example, with entries A, B, C and index 1,
    ''' the combo holds A, C and "End Of ScheduleList".
    ''' </summary>
    Private Sub AddScheduleListItemsToComboBox(ByVal ComboBox As ComboBox, ByVal IndexExceptionOfScheduleListItemBeingEdited As Integer, ByVal ScheduleListObjectScheduleListItemList As List(Of ScheduleListItem))
        Try
            ComboBox.Items.Clear()

            For i = 0 To ScheduleListObjectScheduleListItemList.Count - 1
                ' The empty branch is what skips the excluded index. An index of -1, or any index
                ' outside the list, skips nothing.
                If i = IndexExceptionOfScheduleListItemBeingEdited Then

                Else
                    ComboBox.Items.Add(ScheduleListObjectScheduleListItemList.Item(i).Name)
                End If
            Next i

            ' The sentinel is always added last. ButtonOK_Click passes the selected text on to
            ' FormScheduleList as the insertion point.
            ComboBox.Items.Add("End Of ScheduleList")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Changes the caption above ComboBoxScheduleListItem to match the type. For Loop and Stop,
    ''' that combo lists entry names instead of DreamScripts, Sounds or Waits.
    ''' </summary>
    Private Sub SetupScheduleListItemItemLabel(ByVal ScheduleListItemType As String)
        Try
            Select Case ScheduleListItemType
                Case "Loop"
                    LabelScheduleListItemItem.Text = "Item to loop to:"
                Case "Stop ScheduleList Item"
                    LabelScheduleListItemItem.Text = "Item to stop:"
                Case Else
                    LabelScheduleListItemItem.Text = "Item:"
            End Select
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies an existing item into the form and shows it. The fields are assigned before any combo
    ''' text is set. Setting ComboBoxScheduleListItemType.Text can raise its SelectedIndexChanged
    ''' handler, and that handler reads the index and flags stored here.
    ''' </summary>
    Public Sub LoadScheduleListItemObjectDetailsToForm(ByVal ScheduleListItem As ScheduleListItem, ByVal IsBeingEdited As Boolean, ByVal BooleanScheduleListItemIsOpenedForEditingScheduleList As Boolean, ByVal IndexOfScheduleListItemBeingEditedOnScheduleListForm As Integer, ByVal SourceForm As String)
        Try
            ' This is only a warning. The block that stops a sample from being saved is in
            ' ButtonOK_Click, which checks the same two conditions.
            If ScheduleListItem.IsASample And ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("As this is a sample ScheduleList Item, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            SetAllControlValidation(False)

            _ScheduleListItem = ScheduleListItem
            _IsScheduleListItemASample = ScheduleListItem.IsASample
            _ScheduleListItemHasASavedDreamScript = False
            _ScheduleListItemHasASavedSound = False
            _ScheduleListItemHasASavedWait = False

            _BooleanScheduleListItemIsOpenedForEditingScheduleList = BooleanScheduleListItemIsOpenedForEditingScheduleList
            _IndexOfScheduleListItemBeingEditedOnScheduleListForm = IndexOfScheduleListItemBeingEditedOnScheduleListForm

            _IsScheduleListItemBeingEdited = IsBeingEdited
            _StringScheduleListItemNameBeforeEdit = ScheduleListItem.Name

            _SourceForm = SourceForm

            _ScheduleListItemDateCreated = ScheduleListItem.DateCreated
            _ScheduleListItemAuthor = ScheduleListItem.Author
            _IsLocked = ScheduleListItem.IsLocked

            ' The author combo is reduced to the stored author. On save, an edited item takes
            ' _ScheduleListItemAuthor anyway, not a lookup of this text.
            ComboBoxScheduleListItemAuthor.Items.Clear()
            ComboBoxScheduleListItemAuthor.Items.Add(ScheduleListItem.Author.Name)
            ComboBoxScheduleListItemAuthor.Text = ScheduleListItem.Author.Name

            ComboBoxVersion.Text = ScheduleListItem.Version.ToString

            ' Inside a schedule, the "before" combo leaves out the edited entry and defaults to
            ' the entry that follows it. This keeps the position unchanged if the user does not
            ' touch it.
            If BooleanScheduleListItemIsOpenedForEditingScheduleList Then
                AddScheduleListItemsToComboBox(ComboBoxBeforeScheduleListItem, IndexOfScheduleListItemBeingEditedOnScheduleListForm, FormScheduleList.ScheduleListObjectScheduleListItemList)
                ComboBoxBeforeScheduleListItem.Enabled = True
                LabelBeforeScheduleListItem.Enabled = True

                ' For example, with 5 entries, editing index 4 selects "End Of ScheduleList".
                ' Editing index 2 selects the name of entry 3.
                If IndexOfScheduleListItemBeingEditedOnScheduleListForm = FormScheduleList.ScheduleListObjectScheduleListItemList.Count - 1 Then
                    ComboBoxBeforeScheduleListItem.Text = "End Of ScheduleList"
                Else
                    ComboBoxBeforeScheduleListItem.Text = FormScheduleList.ScheduleListObjectScheduleListItemList.Item(IndexOfScheduleListItemBeingEditedOnScheduleListForm + 1).Name
                End If

                ' The first entry has no earlier entry for Loop or Stop to target, so those two
                ' types are passed in the exclusion argument.
                If IndexOfScheduleListItemBeingEditedOnScheduleListForm = 0 Then
                    ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {"Loop", "Stop ScheduleList Item"})
                Else
                    ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {})
                End If
            Else
                ComboBoxBeforeScheduleListItem.Enabled = False
                LabelBeforeScheduleListItem.Enabled = False

                ManagerObject.ManagerAddAllScheduleListItemTypesToComboBox(ComboBoxScheduleListItemType, {"Loop", "Stop ScheduleList Item"})
            End If

            TextBoxScheduleListItemName.Text = ScheduleListItem.Name
            ComboBoxScheduleListItemType.Text = ScheduleListItem.Type

            ' Resets the play controls to the general enabled state before the type-specific
            ' branches narrow them down.
            EnableControlsFromRadioButtons(False)

            ' DreamScript, Sound and Wait items remember the object they already hold. The combo
            ' shows the "<Current ...>" placeholder, and saving maps it back to that object
            ' without a lookup by name.
            Select Case ScheduleListItem.Type
                Case "DreamScript"
                    _ScheduleListItemHasASavedDreamScript = True
                    _ScheduleListItemSavedDreamScript = ScheduleListItem.DreamScript
                    ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxScheduleListItem, "<Current DreamScript>", True, "<Current DreamScript>")
                    ComboBoxScheduleListItem.Text = "<Current DreamScript>"
                Case "Sound"
                    _ScheduleListItemHasASavedSound = True
                    _ScheduleListItemSavedSound = ScheduleListItem.Sound
                    ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxScheduleListItem, "<Current Sound>", True, "<Current Sound>")
                    ComboBoxScheduleListItem.Text = "<Current Sound>"
                Case "Wait"
                    _ScheduleListItemHasASavedWait = True
                    _ScheduleListItemSavedWait = ScheduleListItem.Wait
                    ManagerObject.ManagerAddAllWaitsFromListToComboBox(ComboBoxScheduleListItem, "<Current Wait>", True, "<Current Wait>")
                    ComboBoxScheduleListItem.Text = "<Current Wait>"
                ' A Loop always waits for its turn to finish, so the wait box is checked and
                ' locked. Its targets are the entries before this one. For example, editing index
                ' 3 lists entries 0, 1 and 2.
                Case "Loop"
                    EnableControlsFromRadioButtons(False)
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = True
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = False

                    ComboBoxScheduleListItem.Items.Clear()

                    For i = 0 To IndexOfScheduleListItemBeingEditedOnScheduleListForm - 1
                        ComboBoxScheduleListItem.Items.Add(FormScheduleList.ScheduleListObjectScheduleListItemList.Item(i).Name)
                    Next i

                    ComboBoxScheduleListItem.Text = ScheduleListItem.LoopScheduleListItemName
                ' Stop entries may only play once, and they never wait. As with Loop, their
                ' targets are the entries before this one.
                Case "Stop ScheduleList Item"
                    EnableControlsFromRadioButtons(True)
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = False
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = False

                    ComboBoxScheduleListItem.Items.Clear()

                    For i = 0 To IndexOfScheduleListItemBeingEditedOnScheduleListForm - 1
                        ComboBoxScheduleListItem.Items.Add(FormScheduleList.ScheduleListObjectScheduleListItemList.Item(i).Name)
                    Next i

                    ComboBoxScheduleListItem.Text = ScheduleListItem.StopScheduleListItemName
            End Select

            ' These PlayType strings must match, character for character, the ones written in
            ' ReturnScheduleListItemObjectFromFormControls, including "Play Continously". An
            ' unmatched string leaves the radio buttons as they were.
            Select Case ScheduleListItem.PlayType
                Case "Play Once"
                    RadioButtonPlayOnce.Checked = True
                Case "Play Continously"
                    RadioButtonPlayContinously.Checked = True
                Case "Play X Times"
                    RadioButtonPlayXTimes.Checked = True
                    TextBoxRepeatXTimes.Text = ScheduleListItem.PlayXTimes
                Case "Play For X Seconds"
                    RadioPlayForXSeconds.Checked = True
                    TextBoxPlayForXSeconds.Text = ScheduleListItem.PlayForXSecondsValue
                Case "Play For X Time"
                    RadioPlayFor24HourFormat.Checked = True
                    TextBoxPlayFor24HourFormat.Text = ScheduleListItem.PlayForXSeconds24HourFormatValue
            End Select

            CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = ScheduleListItem.WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem
            CheckBoxLocked.Checked = ScheduleListItem.IsLocked
            TextBoxScheduleListComments.Text = ScheduleListItem.Comments

            ' Save As is disabled only for a sample when the manager setting asks for it. In every
            ' other case it is re-enabled, because the form instance can keep the state from an
            ' earlier item.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects And ScheduleListItem.IsASample Then
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If

            SetupScheduleListItemItemLabel(ScheduleListItem.Type)

            SetPlayLabelCaptions(ScheduleListItem.Type)

            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Turns CausesValidation on or off for the form's direct child controls. Controls nested
    ''' inside containers are not visited. False lets focus move freely, and True arms the
    ''' Validating handlers for ValidateChildren.
    ''' </summary>
    Public Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        Try
            For Each control As Control In Me.Controls
                control.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues(ByVal BooleanGenerateName As Boolean)
        Try
            If BooleanGenerateName Then
                ' The new entry's number is one past the current count. For example, with 3
                ' entries the name becomes "ScheduleListItem4".
                TextBoxScheduleListItemName.Text = "ScheduleListItem" & CStr(FormScheduleList.ScheduleListObjectScheduleListItemList.Count + 1)
            Else
                TextBoxScheduleListItemName.Text = "ScheduleListItemName"
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only the radio captions change here. Which radios are enabled is decided separately in
    ''' EnableControlsFromRadioButtons.
    ''' </summary>
    Private Sub SetPlayLabelCaptions(ByVal ScheduleListItemType As String)
        Try
            Select Case ScheduleListItemType
                Case "Loop"
                    RadioButtonPlayOnce.Text = "Loop once"
                    RadioButtonPlayContinously.Text = "Loop continuously"
                    RadioButtonPlayXTimes.Text = "Loop"
                    RadioPlayForXSeconds.Text = "Loop for"
                    RadioPlayFor24HourFormat.Text = "Loop for"
                Case Else
                    RadioButtonPlayOnce.Text = "Play once"
                    RadioButtonPlayContinously.Text = "Play continuously"
                    RadioButtonPlayXTimes.Text = "Play"
                    RadioPlayForXSeconds.Text = "Play for"
                    RadioPlayFor24HourFormat.Text = "Play for"
            End Select
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user changes the type, and also when code sets the combo's Text to a listed
    ''' type. It refreshes the captions, rebuilds the item combo for the new type and applies that
    ''' type's rules to the play and wait controls.
    ''' </summary>
    Private Sub ComboBoxScheduleListItemType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxScheduleListItemType.SelectedIndexChanged
        Try
            SetupScheduleListItemItemLabel(ComboBoxScheduleListItemType.Text)
            SetPlayLabelCaptions(ComboBoxScheduleListItemType.Text)

            Select Case ComboBoxScheduleListItemType.Text
                Case "DreamScript"
                    EnableControlsFromRadioButtons(False)

                    ' The "<Current DreamScript>" entry is offered only when the loaded item was a
                    ' DreamScript. Switching to another type and back still offers it, because the
                    ' saved flag stays set.
                    If _ScheduleListItemHasASavedDreamScript Then
                        ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxScheduleListItem, "<Current DreamScript>", True, "")
                    Else
                        ManagerObject.ManagerAddAllDreamScriptsFromListToComboBox(ComboBoxScheduleListItem, "", False, "")
                    End If

                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = True
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = True
                Case "Binaural Beat"
                    EnableControlsFromRadioButtons(False)
                Case "Sound"
                    EnableControlsFromRadioButtons(False)

                    If _ScheduleListItemHasASavedSound Then
                        ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxScheduleListItem, "<Current Sound>", True, "")

                    Else
                        ManagerObject.ManagerAddAllSoundsFromListToComboBox(ComboBoxScheduleListItem, "", False, "")
                    End If

                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = True
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = True
                Case "Wait"
                    EnableControlsFromRadioButtons(False)

                    If _ScheduleListItemHasASavedWait Then
                        ManagerObject.ManagerAddAllWaitsFromListToComboBox(ComboBoxScheduleListItem, "<Current Wait>", True, "")
                    Else
                        ManagerObject.ManagerAddAllWaitsFromListToComboBox(ComboBoxScheduleListItem, "", False, "")
                    End If

                    ' A Wait is always awaited, so the box is checked and locked.
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = True
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = False
                ' Loop targets depend on how the form was opened. For example, a new entry in a
                ' 4-item schedule can target entries 0 to 3. Editing the entry at index 2 allows
                ' only entries 0 and 1. When the bound is -1, the For loop adds nothing.
                Case "Loop"
                    EnableControlsFromRadioButtons(False)
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = False
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = True

                    ComboBoxScheduleListItem.Items.Clear()
                    Dim LoopPoint As Integer

                    If _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList Then
                        LoopPoint = FormScheduleList.ScheduleListObjectScheduleListItemList.Count - 1
                    Else
                        LoopPoint = _IndexOfScheduleListItemBeingEditedOnScheduleListForm - 1
                    End If

                    For i = 0 To LoopPoint
                        ComboBoxScheduleListItem.Items.Add(FormScheduleList.ScheduleListObjectScheduleListItemList.Item(i).Name)
                    Next i
                ' Passing True restricts playback to Play Once before the targets are listed. The
                ' targets are chosen by the same rule as Loop.
                Case "Stop ScheduleList Item"
                    EnableControlsFromRadioButtons(True)

                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked = False
                    CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Enabled = False

                    ComboBoxScheduleListItem.Items.Clear()
                    Dim StopPoint As Integer

                    If _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList Then
                        StopPoint = FormScheduleList.ScheduleListObjectScheduleListItemList.Count - 1
                    Else
                        StopPoint = _IndexOfScheduleListItemBeingEditedOnScheduleListForm - 1
                    End If

                    For i = 0 To StopPoint
                        ComboBoxScheduleListItem.Items.Add(FormScheduleList.ScheduleListObjectScheduleListItemList.Item(i).Name)
                    Next i
            End Select
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the item from the controls, or returns Nothing when validation fails, the lock prompt
    ''' is cancelled, or an exception is handled. Both callers treat Nothing as "stay on the form".
    ''' Validation is turned on only for this call and turned off again on every return path.
    ''' </summary>
    Public Function ReturnScheduleListItemObjectFromFormControls() As ScheduleListItem
        Try
            SetAllControlValidation(True)

            ' ValidateChildren runs each armed Validating handler. Any handler that sets e.Cancel
            ' makes it return False, and that skips the whole With block.
            If ValidateChildren = True Then
                ' The fields of _ScheduleListItem are overwritten in place. The object returned is
                ' the same one the form was loaded with, or its own initial instance.
                With _ScheduleListItem
                    .Name = TextBoxScheduleListItemName.Text
                    .Type = ComboBoxScheduleListItemType.Text
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    ' Does not throw for text that passed ComboBoxVersion_Validating, which uses
                    ' System.Version.TryParse on the same text.
                    .Version = New System.Version(ComboBoxVersion.Text)

                    ' An edit keeps the creation date and author captured at load time. A new item
                    ' is stamped with the current time and the author found by the combo's text.
                    If _IsScheduleListItemBeingEdited Then
                        .DateCreated = _ScheduleListItemDateCreated
                        .Author = _ScheduleListItemAuthor
                    Else
                        .DateCreated = Now
                        .Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxScheduleListItemAuthor.Text, True)
                    End If

                    ' Only a Yes answer sets IsLocked. No leaves the value the object already
                    ' had, and the build still succeeds. Cancel returns Nothing.
                    If CheckBoxLocked.Checked Then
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

                    ' DateModified is stamped on every successful build, including a build that is
                    ' then only saved to a file.
                    .DateModified = Now

                    ' A global setting can mark every object as a sample. Otherwise the flag
                    ' captured at load is kept, and it is False for items started with
                    ' NewScheduleListItem.
                    If ManagerObject.ManagerAllObjectsAreSampleObjects Then
                        .IsASample = True
                    Else
                        .IsASample = _IsScheduleListItemASample
                    End If

                    Select Case ComboBoxScheduleListItemType.Text
                        Case "DreamScript"
                            Dim TempDreamScript As DreamScript = New DreamScript

                            ' The placeholder text selects the object kept from load time. Any
                            ' other text is looked up by name in the manager's DreamScript list.
                            If ComboBoxScheduleListItem.Text = "<Current DreamScript>" Then
                                TempDreamScript = _ScheduleListItemSavedDreamScript
                            Else
                                TempDreamScript = ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ComboBoxScheduleListItem.Text, True)
                            End If

                            .DreamScript = TempDreamScript
                        Case "Binaural Beat"

                        Case "Sound"
                            Dim TempSound As Sound = New Sound

                            If ComboBoxScheduleListItem.Text = "<Current Sound>" Then
                                TempSound = _ScheduleListItemSavedSound
                            Else
                                TempSound = ManagerObject.ManagerGetSoundFromListOfSounds(ComboBoxScheduleListItem.Text, True)
                            End If

                            .Sound = TempSound
                        Case "Wait"
                            Dim TempWait As Wait = New Wait

                            If ComboBoxScheduleListItem.Text = "<Current Wait>" Then
                                TempWait = _ScheduleListItemSavedWait
                            Else
                                TempWait = ManagerObject.ManagerGetWaitFromListOfWaits(ComboBoxScheduleListItem.Text, True)
                            End If

                            .Wait = TempWait
                        Case "Loop"
                            .LoopScheduleListItemName = ComboBoxScheduleListItem.Text
                        Case "Stop ScheduleList Item"
                            .StopScheduleListItemName = ComboBoxScheduleListItem.Text
                    End Select

                    ' Written for every type. Wait, Loop and Stop have this box locked to their
                    ' fixed value, so for them it always stores that value.
                    .WaitUntilScheduleListItemFinishesBeforePlayingNextScheduleListItem = CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Checked

                    ' Only the value box belonging to the checked radio is read. The other stored
                    ' values keep whatever they held before.
                    If RadioButtonPlayOnce.Checked Then
                        .PlayType = "Play Once"
                    ElseIf RadioButtonPlayContinously.Checked Then
                        .PlayType = "Play Continously"
                    ElseIf RadioButtonPlayXTimes.Checked Then
                        .PlayType = "Play X Times"
                        ' CInt here relies on TextBoxRepeatXTimes_Validating having accepted an
                        ' integer of at least 2 while this radio was checked.
                        .PlayXTimes = CInt(TextBoxRepeatXTimes.Text)
                    ElseIf RadioPlayForXSeconds.Checked Then
                        .PlayType = "Play For X Seconds"
                        .PlayForXSecondsValue = CInt(TextBoxPlayForXSeconds.Text)
                    ElseIf RadioPlayFor24HourFormat.Checked Then
                        .PlayType = "Play For X Time"
                        .PlayForXSeconds24HourFormatValue = TextBoxPlayFor24HourFormat.Text
                    End If

                    .Comments = TextBoxScheduleListComments.Text
                End With

                SetAllControlValidation(False)
                Return _ScheduleListItem
            End If

            SetAllControlValidation(False)
            Return Nothing

        Catch ex As Exception
            ' Exceptions are reported by the shared handler and turned into Nothing, so callers
            ' never see a half-built failure as success.
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' OK is blocked for samples when the manager setting forbids editing them. When allowed, the
    ''' item goes to one of four places, depending on the flags set when the form was opened.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            If _IsScheduleListItemASample And ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("This is a sample ScheduleList Item, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Switches name validation to the OK rules. Save As may have left this flag True on
            ' the same form instance.
            _ObjectSaveToFile = False

            Dim ScheduleListItem As ScheduleListItem = New ScheduleListItem
            ScheduleListItem = ReturnScheduleListItemObjectFromFormControls()

            If Not ScheduleListItem Is Nothing Then
                ' Replaces the schedule entry in place. The "before" text lets FormScheduleList
                ' move the entry.
                If _BooleanScheduleListItemIsOpenedForEditingScheduleList Then
                    FormScheduleList.EditScheduleListItemInScheduleListList(ScheduleListItem, _IndexOfScheduleListItemBeingEditedOnScheduleListForm, ComboBoxBeforeScheduleListItem.Text)

                    ' Loop and Stop entries name their target by text (LoopScheduleListItemName
                    ' and StopScheduleListItemName), not by position. These calls receive the
                    ' pre-edit and new names together with the schedule's list.
                    ManagerObject.ManagerUpdateAllLoopScheduleListScheduleListItemReferences(_StringScheduleListItemNameBeforeEdit, ScheduleListItem.Name, FormScheduleList.ScheduleListObjectScheduleListItemList)
                    ManagerObject.ManagerUpdateAllStopScheduleListScheduleListItemReferences(_StringScheduleListItemNameBeforeEdit, ScheduleListItem.Name, FormScheduleList.ScheduleListObjectScheduleListItemList)

                    Select Case _SourceForm
                        Case "ListOfScheduleListItems"
                            FormListOfScheduleListItems.RefreshFilteredList()
                        Case "FormScheduleList"
                            FormScheduleList.LoadAllScheduleListItemsToListView(FormScheduleList.ListViewListOfScheduleListItems, FormScheduleList.ScheduleListObjectScheduleListItemList)
                    End Select
                Else
                    ' Adds a new entry to the open schedule at the chosen position, then refreshes
                    ' the view that opened the form.
                    If _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList Then
                        FormScheduleList.AddScheduleListItemObjectToScheduleListList(ScheduleListItem, ComboBoxBeforeScheduleListItem.Text)

                        Select Case _SourceForm
                            Case "ListOfScheduleListItems"
                                FormListOfScheduleListItems.RefreshFilteredList()
                            Case "FormScheduleList"
                                FormScheduleList.LoadAllScheduleListItemsToListView(FormScheduleList.ListViewListOfScheduleListItems, FormScheduleList.ScheduleListObjectScheduleListItemList)
                        End Select
                    Else
                        ' Standalone library items: an edit is saved under its pre-edit name, and
                        ' anything else is added as a new library item.
                        If _IsScheduleListItemBeingEdited Then
                            ManagerObject.SaveEditedScheduleListItem(ScheduleListItem, False, _StringScheduleListItemNameBeforeEdit, True)

                            Select Case _SourceForm
                                Case "ListOfScheduleListItems"
                                    FormListOfScheduleListItems.RefreshFilteredList()
                            End Select
                        Else
                            ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(ScheduleListItem, False, True)

                            Select Case _SourceForm
                                Case "ListOfScheduleListItems"
                                    FormListOfScheduleListItems.RefreshFilteredList()
                            End Select
                        End If
                    End If
                End If

                ' The library list view is reloaded on every successful save path, whichever form
                ' was the source.
                FormListOfScheduleListItems.LoadAllScheduleListItemsToListView(FormListOfScheduleListItems.ListViewListOfScheduleListItems)

                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Name checks depend on the context. Save As checks only for an empty name and for characters
    ''' not allowed in file names. A schedule entry must be unique within that schedule. A library
    ''' item must be unique among library items, with the pre-edit name accepted when editing, and
    ''' must also be usable as a file name.
    ''' </summary>
    Private Sub TextBoxScheduleListItemName_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxScheduleListItemName.Validating
        Try
            If _ObjectSaveToFile Then
                If TextBoxScheduleListItemName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleListItem.Hide(TextBoxScheduleListItemName)
                    ToolTipScheduleListItem.Show("Please enter a unique name for the ScheduleList Item", TextBoxScheduleListItemName, 1000)
                End If

                ' A returned character means the name contains a character that cannot appear in a
                ' file name. That character is quoted in the tooltip.
                Dim InvalidCharacter As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxScheduleListItemName.Text)

                If Not InvalidCharacter = Nothing Then
                    e.Cancel = True
                    ToolTipScheduleListItem.Hide(TextBoxScheduleListItemName)
                    ToolTipScheduleListItem.Show("ScheduleList Item name cannot contain '" & InvalidCharacter & "'", TextBoxScheduleListItemName, 1000)
                End If

            Else
                ' Inside a schedule the name is compared with that schedule's items, with the
                ' pre-edit name allowed. Uniqueness and a non-empty name are checked in this branch.
                If _BooleanScheduleListItemIsOpenedForEditingScheduleList Or _BooleanScheduleListItemIsANewScheduleListItemCreatedForAScheduleList Then
                    If Not ManagerObject.ManagerIsScheduleListItemNameUnique(TextBoxScheduleListItemName.Text, _StringScheduleListItemNameBeforeEdit, FormScheduleList.ScheduleListObjectScheduleListItemList) Or TextBoxScheduleListItemName.Text = "" Then
                        e.Cancel = True
                        ToolTipScheduleListItem.Hide(TextBoxScheduleListItemName)
                        ToolTipScheduleListItem.Show("Please enter a unique name for the ScheduleList Item", TextBoxScheduleListItemName, 1000)
                    End If
                Else
                    If Not ManagerObject.ManagerIsScheduleListItemNameUnique(TextBoxScheduleListItemName.Text, _IsScheduleListItemBeingEdited, _StringScheduleListItemNameBeforeEdit) Or TextBoxScheduleListItemName.Text = "" Then
                        e.Cancel = True
                        ToolTipScheduleListItem.Hide(TextBoxScheduleListItemName)
                        ToolTipScheduleListItem.Show("Please enter a unique name for the ScheduleList Item", TextBoxScheduleListItemName, 1000)
                    End If

                    Dim InvalidCharacter As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxScheduleListItemName.Text)

                    If Not InvalidCharacter = Nothing Then
                        e.Cancel = True
                        ToolTipScheduleListItem.Hide(TextBoxScheduleListItemName)
                        ToolTipScheduleListItem.Show("ScheduleList Item name cannot contain '" & InvalidCharacter & "'", TextBoxScheduleListItemName, 1000)
                    End If
                End If

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks the build when no type is chosen, because the type decides what the item combo and
    ''' the play controls mean.
    ''' </summary>
    Private Sub ComboBoxScheduleListItemType_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxScheduleListItemType.Validating
        Try
            If ComboBoxScheduleListItemType.Text = "" Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(ComboBoxScheduleListItemType)
                ToolTipScheduleListItem.Show("Please select a type for the ScheduleList Item", ComboBoxScheduleListItemType, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' One rule covers every type: the item must be a DreamScript, Sound or Wait name, a
    ''' "&lt;Current ...&gt;" placeholder, or, for Loop and Stop, the name of an earlier entry.
    ''' </summary>
    Private Sub ComboBoxScheduleListItem_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxScheduleListItem.Validating
        Try
            If ComboBoxScheduleListItem.Text = "" Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(ComboBoxScheduleListItem)
                ToolTipScheduleListItem.Show("Please select an item for the ScheduleList Item", ComboBoxScheduleListItem, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxScheduleListItemName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxScheduleListItemName.TextChanged
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the item with the Save As name rules, then asks for a file path. The default file
    ''' name is the item's name and the start folder is the manager's item folder. Cancelling the
    ''' dialog writes nothing.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            _ObjectSaveToFile = True

            Dim ScheduleListItem As ScheduleListItem = New ScheduleListItem
            ScheduleListItem = ReturnScheduleListItemObjectFromFormControls()

            If Not ScheduleListItem Is Nothing Then
                SaveFileDialog.FileName = ScheduleListItem.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleListItemFolder

                SaveFileDialog.Filter = ManagerObject.ManagerScheduleListItemFilter

                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ManagerObject.SaveScheduleListItemToFile(SaveFileDialog.FileName, ScheduleListItem, Application.ProductVersion)

                    ' A saved Sound item stores the sound's file name, not the sound data. The
                    ' prompt reminds the user to ship that file in the sounds folder, and
                    ' answering Yes opens that folder in Explorer.
                    If ScheduleListItem.Type = "Sound" Then
                        If MessageBox.Show("When opening this ScheduleList Item in the application, the file '" & ScheduleListItem.Sound.FileName & "' needs to be included in the 'Resources\Sounds\' folder. Do you wish to browse to the folder?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Backslashes in the stored folder path are replaced with the
                            ' platform's directory separator before the path is handed to
                            ' Explorer.
                            Process.Start("explorer.exe", ManagerObject.ManagerFolderPathToSoundsResourceFolder.Replace("\"c, IO.Path.DirectorySeparatorChar))
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonPlayXTimes_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPlayXTimes.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checked only while Play X Times is selected, so a leftover value does not block saving in
    ''' other modes. For example, "1" is rejected and "2" is accepted.
    ''' </summary>
    Private Sub TextBoxRepeatXTimes_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxRepeatXTimes.Validating
        If RadioButtonPlayXTimes.Checked Then
            Dim intValue As Integer

            If Int32.TryParse(TextBoxRepeatXTimes.Text, intValue) = False Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(TextBoxRepeatXTimes)
                ToolTipScheduleListItem.Show("Please enter a valid integer.", TextBoxRepeatXTimes, 1000)
            ElseIf intValue < 2 Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(TextBoxRepeatXTimes)
                ToolTipScheduleListItem.Show("Please enter a value larger than 1.", TextBoxRepeatXTimes, 1000)

            End If
        End If
    End Sub

    Private Sub TextBoxRepeatXTimes_TextChanged(sender As Object, e As EventArgs) Handles TextBoxRepeatXTimes.TextChanged


    End Sub

    Private Sub RadioButtonPlayOnce_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonPlayOnce.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' True allows only Play Once, which is used for Stop entries. False enables the radios allowed
    ''' for the current type and the value box of the checked one. Checking a radio from code raises
    ''' that radio's CheckedChanged handler, which calls this method again with False.
    ''' </summary>
    Private Sub EnableControlsFromRadioButtons(ByVal BooleanOnlyEnablePlayOnce As Boolean)
        Try
            If BooleanOnlyEnablePlayOnce Then
                ' This assignment can re-enter this method with False, and that nested call
                ' enables every radio. The disabling lines below run after it returns, so the
                ' final state still allows only Play Once.
                RadioButtonPlayOnce.Checked = True

                RadioButtonPlayOnce.Enabled = True

                RadioButtonPlayContinously.Enabled = False
                RadioButtonPlayXTimes.Enabled = False
                RadioPlayForXSeconds.Enabled = False
                RadioPlayFor24HourFormat.Enabled = False
            Else
                ' Loop allows once, continuous and X times only. Both duration boxes are therefore
                ' turned off.
                If ComboBoxScheduleListItemType.Text = "Loop" Then
                    RadioButtonPlayOnce.Enabled = True
                    RadioButtonPlayContinously.Enabled = True
                    RadioButtonPlayXTimes.Enabled = True
                    RadioPlayForXSeconds.Enabled = False
                    RadioPlayFor24HourFormat.Enabled = False

                    ' A duration mode chosen under another type falls back to Play Once. Otherwise
                    ' a disabled radio would stay checked and decide PlayType.
                    If RadioPlayForXSeconds.Checked Or RadioPlayFor24HourFormat.Checked Then
                        RadioButtonPlayOnce.Checked = True
                    End If

                    TextBoxPlayForXSeconds.Enabled = False
                    LabelPlayForXSeconds.Enabled = False
                    TextBoxPlayFor24HourFormat.Enabled = False
                    LabelPlayFor24HourFormat.Enabled = False

                    If RadioButtonPlayOnce.Checked Or RadioButtonPlayContinously.Checked Then
                        TextBoxRepeatXTimes.Enabled = False
                        LabelRepeatXTimes.Enabled = False
                    ElseIf RadioButtonPlayXTimes.Checked Then
                        TextBoxRepeatXTimes.Enabled = True
                        LabelRepeatXTimes.Enabled = True
                    End If
                Else
                    ' Every other type enables all five radios. Only the value box that belongs to
                    ' the checked radio is enabled.
                    RadioButtonPlayOnce.Enabled = True
                    RadioButtonPlayXTimes.Enabled = True
                    RadioPlayForXSeconds.Enabled = True
                    RadioPlayFor24HourFormat.Enabled = True

                    RadioButtonPlayContinously.Enabled = True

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
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayForXSeconds_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPlayForXSeconds.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioPlayFor24HourFormat_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPlayFor24HourFormat.CheckedChanged
        Try
            EnableControlsFromRadioButtons(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checked only while Play For X Seconds is selected. It requires an integer of at least 1,
    ''' which ReturnScheduleListItemObjectFromFormControls then reads with CInt.
    ''' </summary>
    Private Sub TextBoxPlayForXSeconds_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxPlayForXSeconds.Validating
        If RadioPlayForXSeconds.Checked Then
            Dim intValue As Integer

            If Int32.TryParse(TextBoxPlayForXSeconds.Text, intValue) = False Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(TextBoxPlayForXSeconds)
                ToolTipScheduleListItem.Show("Please enter a valid integer.", TextBoxPlayForXSeconds, 1000)
            ElseIf intValue < 1 Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(TextBoxPlayForXSeconds)
                ToolTipScheduleListItem.Show("Please enter a value greater than 0", TextBoxPlayForXSeconds, 1000)

            End If
        End If
    End Sub

    ''' <summary>
    ''' The text is stored as written. It is only checked here against the TimeSpan "g" (general
    ''' short) format, for example "1:30:00" for one and a half hours.
    ''' </summary>
    Private Sub TextBoxPlayFor24HourFormat_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxPlayFor24HourFormat.Validating
        If RadioPlayFor24HourFormat.Checked Then
            Dim TempTimeSpan As TimeSpan

            ' Passing Nothing as the format provider means the current culture's separators apply
            ' when the text is parsed.
            If Not TimeSpan.TryParseExact(TextBoxPlayFor24HourFormat.Text, "g", Nothing, TempTimeSpan) Then
                e.Cancel = True
                ToolTipScheduleListItem.Hide(TextBoxPlayFor24HourFormat)
                ToolTipScheduleListItem.Show("Please use the correct 24 hour format (00:00:00) for the play.", TextBoxPlayFor24HourFormat, 1000)
            End If
        End If
    End Sub


    Private Sub ComboBoxScheduleListItem_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxScheduleListItem.SelectedIndexChanged

    End Sub

    Private Sub ButtonEdit_Click(sender As Object, e As EventArgs)
        Try
            Select Case ComboBoxScheduleListItemType.Text
                Case "DreamScript"


                Case "Sound"

                Case "Wait"


            End Select
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rejects an empty author and the "Create..." entry, so a new item always gets an existing
    ''' author from ManagerGetAuthorFromListOfAuthors.
    ''' </summary>
    Private Sub ComboBoxScheduleListItemAuthor_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxScheduleListItemAuthor.Validating
        Try
            With ManagerObject
                If ComboBoxScheduleListItemAuthor.Text = "" Or ComboBoxScheduleListItemAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipScheduleListItem.Hide(ComboBoxScheduleListItemAuthor)
                    ToolTipScheduleListItem.Show("Please select an Author", ComboBoxScheduleListItemAuthor, 1000)
                End If
            End With
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Choosing "Create..." opens the author form. The "ScheduleListItem" argument identifies this
    ''' form as the one that asked.
    ''' </summary>
    Private Sub ComboBoxScheduleListItemAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxScheduleListItemAuthor.SelectedIndexChanged
        Try
            If ComboBoxScheduleListItemAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("ScheduleListItem")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim TempString As String = ComboBoxVersion.Text
        Dim TempVersion As System.Version = Nothing

        If Not System.Version.TryParse(TempString, TempVersion) Then
            e.Cancel = True
            ToolTipScheduleListItem.Hide(ComboBoxVersion)
            ToolTipScheduleListItem.Show("Please enter a valid version for the ScheduleList Item", ComboBoxVersion, 1000)
        End If
    End Sub
End Class
