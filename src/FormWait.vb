''' <summary>
''' Provides the window for creating, editing and saving a Wait, which pauses either for a whole
''' number of seconds or for a time typed in 24-hour format. A new Wait starts through NewWait with
''' default values; an existing one is shown through LoadWaitObjectDetailsToForm, which also
''' remembers its original name, creation date and author. Field validation stays switched off until
''' ReturnWaitObjectFromFormControls turns it on, runs ValidateChildren, copies the controls into
''' _Wait and switches it off again. OK hands the result to the manager's in-memory list and
''' refreshes the list form, while Save As writes it to a file the user picks. The shared
''' _ObjectSaveToFile flag tells the name check which of these two paths is running.
''' </summary>
Public Class FormWait

    'Objects, lists and variables
    Private _Wait As New Wait
    ''' <summary>
    ''' Decides whether saving keeps the stored creation date and author, and whether OK saves an
    ''' edit or adds a new Wait.
    ''' </summary>
    Private _IsWaitBeingEdited As Boolean = False
    ''' <summary>
    ''' The name the Wait had when loaded, passed to both the uniqueness check and SaveEditedWait,
    ''' so a rename can still be matched to the stored entry.
    ''' </summary>
    Private _StringWaitNameBeforeEdit As String
    ''' <summary>
    ''' Only the value "ListOfWaits" makes OK refresh the filtered list.
    ''' </summary>
    Private _SourceForm As String
    Private _IsWaitASample As Boolean
    Private _WaitDateCreated As Date
    Private _Author As Author
    ''' <summary>
    ''' Set True by Save As and False by OK, so it keeps its last value until the other path runs.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    Private _IsLocked As Boolean

    Private Sub FormWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Format form
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
            ' Validation is off while the form is in use, so moving between fields or pressing
            ' Cancel does not run the Validating handlers.
            SetAllControlValidation(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
        Try
            ' These defaults still pass through the name check on save, so "WaitName" is rejected
            ' if the manager already holds a Wait by that name.
            TextBoxWaitName.Text = "WaitName"
            TextBoxWaitSeconds.Text = "10"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub NewWait(SourceForm As String)
        Try
            'Load default values
            PopulateDefaultValues()

            'Format controls
            SetAllControlValidation(False)

            _SourceForm = SourceForm
            _IsWaitASample = False
            _IsWaitBeingEdited = False
            ' A fresh object, so saving does not write into a Wait loaded by an earlier
            ' LoadWaitObjectDetailsToForm call on this form.
            _Wait = New Wait

            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub LoadWaitObjectDetailsToForm(Wait As Wait, IsBeingEdited As Boolean, SourceForm As String)
        Try

            'Check if it's a sample Wait
            If Wait.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample Wait, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            SetAllControlValidation(False)

            ' _Wait refers to the caller's own object, so ReturnWaitObjectFromFormControls writes
            ' the control values straight into it.
            _Wait = Wait
            _SourceForm = SourceForm
            _IsWaitASample = Wait.IsASample
            _WaitDateCreated = Wait.DateCreated
            _IsWaitBeingEdited = IsBeingEdited
            _StringWaitNameBeforeEdit = Wait.Name
            _Author = Wait.Author
            _IsLocked = Wait.IsLocked

            'Author and Version
            ComboBoxVersion.Text = Wait.Version.ToString
            ' The combo holds only the stored author, so the author cannot be changed here. When
            ' editing, saving restores _Author in any case.
            ComboBoxAuthor.Items.Clear()
            ComboBoxAuthor.Items.Add(_Author.Name)
            ComboBoxAuthor.Text = _Author.Name

            'Wait Name and Time
            TextBoxWaitName.Text = Wait.Name

            'Select Time Wait method
            If Wait.SecondsSelected = True Then RadioButtonWaitSeconds.Checked = True Else RadioButtonWait24HourFormat.Checked = True
            ' Both text boxes are filled whatever the mode, so switching mode shows the stored
            ' value for the other format.
            TextBoxWaitSeconds.Text = Wait.SecondsValue
            TextBoxWait24HourFormat.Text = Wait.StringValue


            CheckBoxLocked.Checked = Wait.IsLocked

            'Comments
            TextBoxWaitComments.Text = Wait.Comments

            'Disable Save As if sample object
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso Wait.IsASample = True Then
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If

            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub SetAllControlValidation(BooleanValueToSet As Boolean)
        Try
            For Each ctl As Control In Me.Controls
                ctl.CausesValidation = BooleanValueToSet
            Next

            ' Controls inside the panel are not part of Me.Controls, so they are set separately.
            For Each ctl As Control In PanelWaitTime.Controls
                ctl.CausesValidation = BooleanValueToSet
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Function ReturnWaitObjectFromFormControls() As Wait
        Try

            ' Validation is switched on only for this call. Each normal return below switches it
            ' off again.
            SetAllControlValidation(True)

            ' ValidateChildren returns False if any Validating handler set e.Cancel. In that case
            ' the form keeps its values and the caller gets Nothing.
            If ValidateChildren = True Then

                With _Wait
                    .Name = TextBoxWaitName.Text
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion


                    'Set author and date created if editing as these values do not change
                    If _IsWaitBeingEdited = True Then
                        .DateCreated = _WaitDateCreated
                        .Author = _Author
                    Else
                        .DateCreated = Now
                        .Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)

                    End If


                    ' ComboBoxVersion_Validating has already passed the text through
                    ' Version.TryParse. For example, "1.2" gives major 1 and minor 2, while "1"
                    ' would have been rejected.
                    .Version = New Version(ComboBoxVersion.Text)
                    .DateModified = Now

                    'If the manager object is set to have all objects to be sample objects, set this onject to be a sample even if it isnt
                    If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                        .IsASample = True
                    Else
                        .IsASample = _IsWaitASample
                    End If

                    'Locked Status
                    If CheckBoxLocked.Checked = True Then
                        ' Only Yes locks the Wait. No leaves IsLocked at its previous value, and
                        ' the save still goes ahead. Cancel returns Nothing and nothing is saved.
                        Dim LockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Dim ReturnVal As Boolean = LockAnswer = Windows.Forms.DialogResult.Yes
                        If ReturnVal = True Then .IsLocked = True
                        If LockAnswer = Windows.Forms.DialogResult.Cancel Then
                            SetAllControlValidation(False)
                            Return Nothing
                        End If
                    Else
                        ' An unchecked box always unlocks, with no prompt.
                        .IsLocked = False
                    End If

                    'Seconds/Time Wait selected and values
                    .SecondsSelected = RadioButtonWaitSeconds.Checked
                    ' Only the active mode is stored. Seconds text such as "90" is assigned
                    ' directly, because validation has already checked it as an integer of zero or
                    ' more. StringValue is then derived from it. In 24-hour mode the typed text is
                    ' kept as it is, and SecondsValue is derived from it.
                    If RadioButtonWaitSeconds.Checked = True Then
                        .SecondsValue = TextBoxWaitSeconds.Text
                        .StringValue = CommonActionsObject.ConvertDoubleToString(.SecondsValue)
                    ElseIf RadioButtonWait24HourFormat.Checked = True Then
                        .SecondsValue = CommonActionsObject.ConvertTimeSpanToDouble(TextBoxWait24HourFormat.Text)
                        .StringValue = TextBoxWait24HourFormat.Text
                    End If

                    'Comments
                    .Comments = TextBoxWaitComments.Text
                End With

                'Set vlaidation for controls back to default so no further fields are validated
                SetAllControlValidation(False)
                Return _Wait
            Else
                SetAllControlValidation(False)
                Return Nothing
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function


    '################################################################################################
    ' Save Wait to memory     
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try

            'If this is a sample object and sample files cannot be edited - do not allow.
            If _IsWaitASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample Wait, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Dont save an object for tooltip validation
            _ObjectSaveToFile = False
            Dim tmpWait As New Wait

            tmpWait = ReturnWaitObjectFromFormControls()
            ' Nothing means validation failed, the lock prompt was cancelled or an exception was
            ' handled. The form stays open so the user can correct the fields.
            If Not tmpWait Is Nothing Then

                ' An edit passes the name from before the edit, so the manager can find the entry.
                ' A new Wait is added instead.
                If _IsWaitBeingEdited = True Then
                    ManagerObject.SaveEditedWait(tmpWait, False, _StringWaitNameBeforeEdit, True)
                    Select Case _SourceForm
                        Case "ListOfWaits"
                            FormListOfWaits.RefreshFilteredList()
                    End Select
                Else
                    ManagerObject.ManagerAddWaitToWaitList(tmpWait, False, True)
                    Select Case _SourceForm
                        Case "ListOfWaits"
                            FormListOfWaits.RefreshFilteredList()
                    End Select
                End If

                ' The main list view is reloaded after every successful save, whatever the source
                ' form.
                FormListOfWaits.LoadAllWaitsToListView(FormListOfWaits.ListViewListOfWaits)
                Me.Close()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonWaitSeconds_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonWaitSeconds.CheckedChanged
        Try
            ' Both states are worked out from the radios, so this one handler is enough.
            ' Unchecking the seconds radio also raises it.
            TextBoxWaitSeconds.Enabled = RadioButtonWaitSeconds.Checked
            TextBoxWait24HourFormat.Enabled = RadioButtonWait24HourFormat.Checked
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxWait24HourFormat_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxWait24HourFormat.Validating
        ' Only the active mode's box is checked, so leftover text in the disabled box cannot block
        ' a save.
        If RadioButtonWait24HourFormat.Checked = True Then
            Dim FormatedText As TimeSpan
            ' Format "g" with a Nothing provider parses with the current culture. For example,
            ' "1:05:30" is accepted as 1 hour, 5 minutes and 30 seconds.
            If TimeSpan.TryParseExact(TextBoxWait24HourFormat.Text, "g", Nothing, FormatedText) = False Then
                e.Cancel = True
                ' The tooltip is hidden before it is shown, so it appears again each time
                ' validation fails. It stays for 1000 ms.
                ToolTipWait.Hide(TextBoxWait24HourFormat)
                ToolTipWait.Show("Please use the correct 24 hour format (00:00:00) for the Wait.", TextBoxWait24HourFormat, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxWaitSeconds_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxWaitSeconds.Validating
        If RadioButtonWaitSeconds.Checked = True Then
            Dim FormattedText As Integer
            If Integer.TryParse(TextBoxWaitSeconds.Text, FormattedText) = False Then
                e.Cancel = True
                ToolTipWait.Hide(TextBoxWaitSeconds)
                ToolTipWait.Show("Please enter a valid integer.", TextBoxWaitSeconds, 1000)
            ElseIf FormattedText < 0 Then
                e.Cancel = True
                ToolTipWait.Hide(TextBoxWaitSeconds)
                ToolTipWait.Show("Please enter a value greater than 0", TextBoxWaitSeconds, 1000)
            End If
        End If
    End Sub

    Private Sub TextBoxWaitName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxWaitName.Validating
        Try
            ' A Wait saved to a file only needs a name that is not empty. A Wait saved to memory
            ' must also be unique among the manager's Waits.
            If _ObjectSaveToFile = True Then
                If TextBoxWaitName.Text = "" Then
                    e.Cancel = True
                    ToolTipWait.Hide(TextBoxWaitName)
                    ToolTipWait.Show("Please enter a unique name for the Wait", TextBoxWaitName, 1000)
                End If
            Else
                ' Or evaluates both sides, so the manager lookup runs even for an empty name.
                If ManagerObject.ManagerIsWaitNameUnique(TextBoxWaitName.Text, _IsWaitBeingEdited, _StringWaitNameBeforeEdit) = False Or TextBoxWaitName.Text = "" Then
                    e.Cancel = True
                    ToolTipWait.Hide(TextBoxWaitName)
                    ToolTipWait.Show("Please enter a unique name for the Wait", TextBoxWaitName, 1000)
                End If
            End If

            'Validate for invalid filename characters
            Dim InvalidChar As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxWaitName.Text)
            ' Any result other than the default Char value is the first invalid character found,
            ' and it is shown in the tooltip.
            If InvalidChar <> Nothing Then
                e.Cancel = True
                ToolTipWait.Hide(TextBoxWaitName)
                ToolTipWait.Show("Wait name cannot contain '" & InvalidChar & "'", TextBoxWaitName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ToolStripMenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSaveAs.Click
        'Save file to disk
        Try

            ' True relaxes the name check to "not empty" for this save and stays set until OK is
            ' pressed.
            _ObjectSaveToFile = True
            Dim tmpWait As New Wait
            tmpWait = ReturnWaitObjectFromFormControls()
            If Not tmpWait Is Nothing Then

                ' The dialog starts in the manager's Wait folder, with the manager's filter and
                ' the Wait's name. Nothing is written unless the user confirms.
                SaveFileDialog.FileName = tmpWait.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToWaitFolder
                SaveFileDialog.Filter = ManagerObject.ManagerWaitFilter

                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ManagerObject.SaveWaitToFile(SaveFileDialog.FileName, tmpWait, Application.ProductVersion)
                End If

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' Choosing the "Create..." entry opens the author form, with "Wait" as its source.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("Wait")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            With ManagerObject
                ' An empty author, or the "Create..." entry itself, is rejected, so that entry can
                ' never be saved as an author.
                If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipWait.Hide(ComboBoxAuthor)
                    ToolTipWait.Show("Please select an Author", ComboBoxAuthor, 1000)
                End If
            End With
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxVersion_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim VersionString As String = ComboBoxVersion.Text
        Dim Versionvalue As Version = Nothing
        If Version.TryParse(VersionString, Versionvalue) = False Then
            e.Cancel = True
            ToolTipWait.Hide(ComboBoxVersion)
            ToolTipWait.Show("Please enter a valid version for the Wait", ComboBoxVersion, 1000)
        End If
    End Sub

End Class
