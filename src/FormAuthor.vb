''' <summary>
''' Dialog that edits one Author in place or builds a new one, then hands it to ManagerObject. Field
''' validation stays off until OK or Save As asks for it, so moving focus between boxes never
''' triggers the name or version checks.
''' </summary>
Public Class FormAuthor

    '///////////////////////////////////////////////////////////////////////////////////////////
    Private _Author As Author = New Author
    ''' <summary>
    ''' Picks the branch in ButtonOK_Click (SaveEditedAuthor vs ManagerAddAuthorToAuthorList) and
    ''' which DateCreated is written.
    ''' </summary>
    Private _IsAuthorBeingEdited As Boolean = False
    ''' <summary>
    ''' Passed to the uniqueness check so that an edited Author keeping its own name is not reported
    ''' as a duplicate of itself.
    ''' </summary>
    Private _StringAuthorNameBeforeEdit As String
    Private _SourceForm As String
    ''' <summary>
    ''' Held here because no control shows it; ButtonOK_Click tests it before any validation so a
    ''' blocked sample is never modified.
    ''' </summary>
    Private _IsAuthorASample As Boolean
    ''' <summary>
    ''' Restored onto the Author when editing, so the created date survives the edit.
    ''' </summary>
    Private _AuthorDateCreated As Date
    ''' <summary>
    ''' Selects the name validation mode: True (Save As) checks only for empty text and bad
    ''' characters, False (OK) also requires uniqueness in ManagerListOfAuthors. It must be set
    ''' before calling ReturnAuthorObjectFromFormControls, because the Validating handler reads it.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    ''' <summary>
    ''' True means the Author was already locked when loaded, so the lock prompt is skipped and the
    ''' lock is kept.
    ''' </summary>
    Private _IsLocked As Boolean

    '/////////////////////////////////////////////////////////////////////////////////////////// 
    Private Sub FormAuthor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Validation is switched off on load; ReturnAuthorObjectFromFormControls turns it on only
        ' for its own ValidateChildren call.
        Try
            '/////////////////// Form 'common' items /////////////////////////////////////////////////////////

            ' Set form name to registered version if necessary
            Me.Text = Application.ProductName & " " & Application.ProductVersion &
                      RegistrationObject.RegistrationMessage

            ' Set the form to open at the center of the screen - this cannot be done in the Form Designer
            CommonActionsObject.SetFormToCenter(Me)

            ' Set the 'tab order' for the form
            CommonActionsObject.SetTabOrder(Me)

            '/////////////////// Status code /////////////////////////////////////////////////////////////////

            ' Set all the validations to disabled
            SetAllControlValidation(False)

            '/////////////////// Form specific items /////////////////////////////////////////////////////////
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////// 
    Public Sub NewAuthor(SourceForm As String)

        ' //////////////////////////////////////////////////////////////////////////////////////
        ' SourceForm provides the name of the form being returned to
        ' ///////////////////////////////////////////////////////////////////////////////////////
        Try

            ' Set the return form name
            _SourceForm = SourceForm

            ' Set variables for a new entry
            _IsAuthorBeingEdited = False
            ' A new Author starts as non-sample and unlocked; the all-sample setting may still
            ' flag it as a sample when it is built.
            _IsAuthorASample = False
            _IsLocked = False
            ' Ignored by the uniqueness check while _IsAuthorBeingEdited is False.
            _StringAuthorNameBeforeEdit = "" 'Set this to blank since it is irrelevant for a new entry

            'Set any controls to default values
            PopulateDefaultValues()

            ' Open the form
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////
    Private Sub PopulateDefaultValues()

        ' Use this method to set any default values

        Try

            ' This default is not exempt from validation: OK still requires it to be unique.
            TextBoxAuthorName.Text = "AuthorName"

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////// 
    Public Sub LoadAuthorObjectDetailsToForm(Author As Author,
                                         IsBeingEdited As Boolean,
                                         SourceForm As String)

        ' Use this method to set the values of an Author selected from the List Of Authors.
        ' If an Author is selected the the details of the selected Author are displayed
        ' If the 'New Author' option is selected the Author details are 'empty'
        ' NB Also need to capture if the Author is being edited or being created anew

        ' "Result: Set the controls of the form to match the corresponding 
        ' properties in the relevant Author object, _Author, which was passed to this Method

        Try

            ' NB if the Author relates to a sample Attribute, then amend appropriately by setting text and disabling save option
            ' NB this appears to be generic and should be able to be moved to the ListOfAuthors code
            If Author.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited Then
                ' Only a warning; the form still loads. Saving is refused later in ButtonOK_Click
                ' under the same condition.
                MessageBox.Show("As this is a sample Author, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Set the form to "local" variables
            _Author = Author ' This sets _Author to the Author object that was selected in the ListOfAuthors
            ' Author is a reference type (it is compared with Nothing), so _Author is the caller's
            ' own object. The With block in ReturnAuthorObjectFromFormControls writes straight
            ' into it.
            _IsAuthorBeingEdited = IsBeingEdited
            ' Captured even for a new Author; it only matters when IsBeingEdited is True.
            _StringAuthorNameBeforeEdit = Author.Name 'NB this is only for an edited Author, as a new Author has no previous name
            _SourceForm = SourceForm
            ' Checked again in ButtonOK_Click and copied back onto the object unless every object
            ' is forced to be a sample.
            _IsAuthorASample = Author.IsASample 'Need to persist this value as it cannot be entered via a form control
            _AuthorDateCreated = Author.DateCreated 'Need to persist this value as it cannot be entered via a form control
            _IsLocked = Author.IsLocked

            ' TextBoxName must be validated to ensure that the Author name is unique
            ' needs a slightly different validation when an existing Author is being edited
            ' Textbox validation is done in the textbox validating Sub

            ' Set the form controls values/text/checks etc as appropriate
            TextBoxAuthorName.Text = Author.Name
            ' Author.Version must be set. If it is Nothing, this line throws, the Catch runs, and
            ' the form is never shown.
            ComboBoxVersion.Text = Author.Version.ToString
            TextBoxAuthorEmail.Text = Author.Email
            TextBoxAuthorWebAddress.Text = Author.WebsiteAddress
            CheckBoxLocked.Checked = Author.IsLocked
            TextBoxAuthorComments.Text = Author.Comments

            ' If this is a sample Author and the SaveAs menu option should be disabled, then disable it
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects AndAlso Author.IsASample Then
                ' Disabling this menu item is the only thing that stops a sample from being saved
                ' to a file; OK has its own sample check.
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If

            ' Call public Sub Me.Show
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub TextBoxName_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) _
    Handles TextBoxAuthorName.Validating

        ' This code validates the Author Name to ensure that
        ' a) there is a Name, and
        ' b) it is unique 

        Dim InvalidChar As Char

        Try

            ' Both branches show the same tooltip text, but only this one skips the duplicate-name
            ' lookup.
            If _ObjectSaveToFile Then

                ' Only populated if _ObjectsSaveToFile has already been set to True
                ' Validate for no entry only as the Author name is not contained in the list of Authors
                If TextBoxAuthorName.Text = "" Then

                    ' The CancelEventArgs e has a Cancel option: passing a value of True means that the textbox contents
                    ' will not be validated and an error icon (red circle with exclamation mark) will be displayed alongside
                    ' the textbox. Passing a value of false causes the value in the textbox to be validated.
                    e.Cancel = True

                    ' Hide any visible tooltip then show the new one (if already showing it disappears otherwise!)
                    ToolTipAuthor.Hide(TextBoxAuthorName)
                    ' The tooltip lasts 1000 ms; the earlier Hide makes it show again when the
                    ' check fails a second time.
                    ToolTipAuthor.Show("Please enter a unique name for the Author", TextBoxAuthorName, 1000)

                End If

            Else

                ' Validate for both no entry and duplicated entry
                If Not ManagerObject.ManagerIsAuthorNameUnique(TextBoxAuthorName.Text,
                                                            _IsAuthorBeingEdited,
                                                            _StringAuthorNameBeforeEdit,
                                                            ManagerObject.ManagerListOfAuthors) _
                                                            Or TextBoxAuthorName.Text = "" Then

                    ' The CancelEventArgs e has a Cancel option: passing a value of True means that the textbox contents
                    ' will not be validated and an error icon (red circle with exclamation mark) will be displayed alongside
                    ' the textbox. Passing a value of false causes the value in the textbox to be validated.
                    e.Cancel = True

                    ' Hide any visible tooltip then show the new one (if already showing it disappears otherwise!)
                    ToolTipAuthor.Hide(TextBoxAuthorName)
                    ' ManagerIsAuthorNameUnique gets both the edit flag and the old name, so
                    ' keeping the old name while editing passes this check.
                    ToolTipAuthor.Show("Please enter a unique name for the Author", TextBoxAuthorName, 1000)

                End If

            End If


            ' The name entered in the text box must not contain an invalid character or characters
            ' Check for and report on invalid characters if necessary by setting e.Cancel = True
            ' This (below) only checks for the first invalid character
            InvalidChar = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxAuthorName.Text)

            ' The bad-character check runs even after a name check has already failed. Its tooltip
            ' then replaces the earlier one, and e.Cancel stays True. vbNullChar is taken to mean
            ' that no bad character was found.
            If Not InvalidChar = vbNullChar Then

                ' Cancel the event and select the text to be corrected by the user.
                e.Cancel = True

                ' Hide any visible tooltip then show the new one (if already showing it disappears otherwise!)
                ToolTipAuthor.Hide(TextBoxAuthorName)
                ' Only the first bad character found is reported.
                ToolTipAuthor.Show("Author name cannot contain '" & InvalidChar & "'", TextBoxAuthorName, 1000)

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) _
    Handles ButtonCancel.Click

        Try

            ' Exit button clicked - close the form without any changes
            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) _
    Handles ButtonOK.Click

        ' Depending on how the form is opened, an Author object might already exist, meaning that changes are being made to the object
        ' If this is the case then a copy of the object exists, LocalAuthor, and is populated from the form controls
        ' An existing Author object can only be updated if it is _IsAuthorBeingEdited. Otherwise the code assumes a new object
        ' The copy of the Author is used to update the Author from all form values. The updated Author is then used to
        '   a) update all other objects' comboboxes with the name of an Author where necessary
        '   b) update the Author itself (if _IsAuthorBeingEdited)


        ' New object:
        ' 1. Populate LocalAuthor from the form values
        ' 2. Populate other comboboxes where necessary
        ' 4. Add to the (global) list of Authors (if _IsAuthorBeingEditedList) - address updates later
        ' 5. Refresh the listview in FormListOfAuthors (if _IsAuthorBeingEditedList)


        ' Existing object:
        ' 1. Update the local Author object _LocalAuthor with the values from the form
        ' 2. Update the relevant objects that have been passed the Author name in the unlikely event the name has been amended/altered (if _IsAuthorBeingEdited)
        ' 3. Update the actual Author object with the new values (_LocalAuthor values) (if _IsAuthorBeingEdited)
        ' 4. Update the Author itself (if _IsAuthorBeingEdited)

        Try

            ' First of all, check to see if an existing Author is being edited, and this particular Author is a 
            ' sample object, in which case if a sample object cannot be edited by the user then warn the user
            ' and exit this Method
            If _IsAuthorASample AndAlso _
              ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("This is a sample Author, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Exit before anything is read from the controls, so the shared object is left
                ' untouched.
                Exit Sub
            End If

            ' Amend the relevant comboboxes with the Author Name, and populate the Author object
            _ObjectSaveToFile = False
            Dim Author As Author = New Author
            ' The result is _Author itself, not a new object, or Nothing when validation failed or
            ' an exception was thrown.
            Author = ReturnAuthorObjectFromFormControls()

            ' If the Author object is returned as 'ok' then action it accordingly, otherwise exit as validation has failed
            If Not Author Is Nothing Then

                ' For an edit, the object is already changed in place; SaveEditedAuthor gets the
                ' old name so references to that name can be found.
                If _IsAuthorBeingEdited Then

                    ' This is a pre-existing object and therefore has a _StringAuthorNameBeforeEdit
                    ' The original object is (yet) to be updated on the Save/Save As menu item command and therefore
                    '   1. Ensure any or all objects that have the object name in a comboboxes or hold the object name as a reference, are amended where appropriate
                    '   2. Update the original Author object with the settings from LocalAuthor

                    '  Action 1.     
                    ManagerObject.SaveEditedAuthor(Author, _
                                                False, _
                                                _StringAuthorNameBeforeEdit, _
                                                False)

                    ' Refresh the comboboxes on the source form with the edited Author
                    ' Look out for the use of _SourceForm below!
                    Select Case _SourceForm

                        ' These strings must match, character for character, the SourceForm values
                        ' passed to NewAuthor or LoadAuthorObjectDetailsToForm. A value with no
                        ' match refreshes no particular form, and only
                        ' RefreshAllAuthorComboBoxItems runs. This list is repeated in the
                        ' new-Author branch, so a change must be made in both places.
                        Case "BasicDreamScript"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormBasicDreamScript.ComboBoxBasicDreamScriptAuthor, Author.Name)

                        Case "FormOpening"
                            ' "FormOpening" fills a combobox named ComboBoxBasicDreamScriptAuthor
                            ' on FormOpening, not on FormBasicDreamScript.
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormOpening.ComboBoxBasicDreamScriptAuthor, Author.Name)

                        Case "ScheduleList"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleList.ComboBoxScheduleListAuthor, Author.Name)

                        Case "ScheduleListItem"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleListItem.ComboBoxScheduleListItemAuthor, Author.Name)

                        Case "ListOfAuthors"
                            ' The list form has no author combobox; it re-applies its filter
                            ' instead.
                            FormListOfAuthors.RefreshFilteredList()

                        Case "Schedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormSchedule.ComboBoxAuthor, Author.Name)

                        Case "ScheduleItem"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleItem.ComboBoxAuthor, Author.Name)

                        Case "FormWBTBSchedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormWBTBSchedule.ComboBoxAuthor, Author.Name)

                        Case "FormCATSchedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormCATSchedule.ComboBoxAuthor, Author.Name)

                        Case "FormCountTechnique"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormCountTechnique.ComboBoxAuthor, Author.Name)

                        Case "Sound"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormSound.ComboBoxAuthor, Author.Name)

                        Case "Wait"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormWait.ComboBoxAuthor, Author.Name)

                    End Select

                    ' Refresh all Author comboboxes (courtesy of CommonAction module) but all obejcts will be refreshed in due course via their own form, if necessary
                    ManagerObject.RefreshAllAuthorComboBoxItems()

                Else

                    ' This Author is a new object with no previous name, therefore the object is stored in the list of Authors
                    ' Action 1.
                    ManagerObject.ManagerAddAuthorToAuthorList(Author, _
                                                     False, _
                                                     True)
                    ' Update the comboboxes on the source form with the edited Author
                    ' NB look out for use of _SourceForm below!
                    Select Case _SourceForm

                        ' Same mapping as the edit branch above; keep the two lists the same.
                        Case "BasicDreamScript"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormBasicDreamScript.ComboBoxBasicDreamScriptAuthor, Author.Name)

                        Case "FormOpening"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormOpening.ComboBoxBasicDreamScriptAuthor, Author.Name)

                        Case "ScheduleList"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleList.ComboBoxScheduleListAuthor, Author.Name)

                        Case "ScheduleListItem"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleListItem.ComboBoxScheduleListItemAuthor, Author.Name)

                        Case "ListOfAuthors"
                            FormListOfAuthors.RefreshFilteredList()

                        Case "Schedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormSchedule.ComboBoxAuthor, Author.Name)

                        Case "ScheduleItem"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormScheduleItem.ComboBoxAuthor, Author.Name)

                        Case "FormWBTBSchedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormWBTBSchedule.ComboBoxAuthor, Author.Name)

                        Case "FormCATSchedule"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormCATSchedule.ComboBoxAuthor, Author.Name)

                        Case "FormCountTechnique"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormCountTechnique.ComboBoxAuthor, Author.Name)

                        Case "Sound"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormSound.ComboBoxAuthor, Author.Name)

                        Case "Wait"
                            ManagerObject.ManagerLoadAuthorsToComboBox(FormWait.ComboBoxAuthor, Author.Name)

                    End Select

                    ' Refresh all Author comboboxes (courtesy of CommonAction module) but all obejcts will be refreshed in due course via their own form, if necessary
                    ManagerObject.RefreshAllAuthorComboBoxItems()

                End If

                '/////////////////////////////////////// List of Authors Form Interaction ///////////////////////////////////////////////////////
                ' Note that the FormListOfAuthors (a) exists and (b) is NOT visible to the user, then the Listview will not be updated.
                ' The list view will be updated when needed ///////////////////////////////////////////////////////

                ' If the ListOfAuthors exists, update it
                FormListOfAuthors.LoadAllAuthorsToListView(FormListOfAuthors.ListViewListOfAuthors)

                ' Close this form
                Me.Close()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Only direct children of the form are changed. A control inside a panel or group box keeps
    ''' its own CausesValidation value.
    ''' </summary>
    Public Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)

        ' This code will set the .CausesValidation property of all form controls to the value of BooleanValueToSet
        ' Normally each control is disabled for validation, so that the validating code is only invoked at the necessary time

        Try

            Dim verifyC As Control

            For Each verifyC In Me.Controls
                verifyC.CausesValidation = BooleanValueToSet
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function ReturnAuthorObjectFromFormControls() As Author

        ' This Function populates an Author object with values from the Form

        Try

            ' All controls must now validate, and then the form can be started
            SetAllControlValidation(True)

            ' Returns False if any Validating handler set e.Cancel; then nothing is written to
            ' _Author.
            If Me.ValidateChildren = True Then

                ' Change the Author object with new values
                '///////////////////////////////// BASE OBJECT PROPERTIES //////////////////////////////////////////////////////////////

                With _Author ' NB the variable _Author is used for consistency across all Objects; all Objects are part of a List

                    .Name = TextBoxAuthorName.Text
                    .Version = New System.Version(ComboBoxVersion.Text)
                    .Email = TextBoxAuthorEmail.Text
                    .WebsiteAddress = TextBoxAuthorWebAddress.Text
                    .Comments = TextBoxAuthorComments.Text
                    ' Set on every save, so editing an Author in a beta build marks it as beta
                    ' even if it was created in a release build.
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion ' Flag if Object is created from a Beta version

                    ' IsLocked needs to be set AFTER the object is populated with all data otherwise it won't save unless the readonly is disabled
                    ' If the object is already locked, i.e. _IsLocked, then it doe not need to be reset (and the user has already bene asked about this)
                    If _IsLocked Then

                        ' Once locked, the Author stays locked; clearing the checkbox has no
                        ' effect.
                        .IsLocked = True

                    Else

                        ' Only No, Cancel or closing the prompt differ from Yes. No still saves;
                        ' Cancel or closing the prompt stops the save and leaves the form open.
                        If CheckBoxLocked.Checked Then
                            ' Ask the user if they want to lock the fie, 
                            Dim LockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this " &
                                                                    "object is locked, it cannot be edited. Are you sure you " &
                                                                    "wish to lock this object?", "Locked",
                                                                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Dim ShouldLock As Boolean = LockAnswer = DialogResult.Yes
                            ' After No, IsLocked is not assigned, so it keeps whatever value
                            ' the object already had.
                            If ShouldLock Then
                                .IsLocked = True
                            ElseIf LockAnswer = DialogResult.Cancel Then
                                SetAllControlValidation(False)
                                Return Nothing
                            Else
                                ' NB do not disable the locked checkbox, as the user can toggle themselves
                            End If
                        Else
                            ' Only reached when the Author was not locked on load, so unlocking a
                            ' locked Author is impossible from here.
                            .IsLocked = False
                        End If

                    End If

                    ' DateCreated
                    ' If it is a new object then the DateCreated needs to be set in the object
                    ' If it is a pre-existing object then there is no need to replace the existing created date, as this should never change
                    ' NB the constuctor of the object may have set the Date Created to Now when the object was created, but that date
                    ' will be overwritten with the 'true' date of the original object from which this object was copied, if necessary in
                    ' the following code. Hence the database and/or the local array only ever contains the original date created.
                    If _IsAuthorBeingEdited Then
                        ' When editing, the created date is put back from the copy taken at load.
                        .DateCreated = _AuthorDateCreated 'copied above near beginning of Sub (as populated from the existing object being edited)
                    Else
                        ' A new Author gets the save time as its created date, not the time the
                        ' form opened.
                        .DateCreated = Now
                    End If

                    ' Need to set the date modified as the DateTime now (as it is always the property of the new, altered object)
                    .DateModified = Now

                    ' When testing the value of _IsAuthorASample at the start of this Sub, the object was tested to find out if
                    ' it was a sample object. If it is NOT, and the whole program is sample data, then set it to true
                    If ManagerObject.ManagerAllObjectsAreSampleObjects Then
                        ' The whole system is being run with sample objects, i.e. the object should be permanently flagged as a sample object
                        .IsASample = True
                    Else
                        ' The new object is NOT a sample item, so set the new object to whatever sample setting the old object had
                        .IsASample = _IsAuthorASample
                    End If

                End With

                ' Turn off the validation now that the form has been populated
                SetAllControlValidation(False)

                ' Return the Object
                Return _Author

            Else

                ' Turn off the validation now that the form has been populated
                SetAllControlValidation(False)

                ' If no validation has taken place, then return as null
                Return Nothing

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            ' An exception skips SetAllControlValidation(False), so validation stays on until the
            ' next successful or failed build.
            Return Nothing
        End Try

    End Function

    Private Sub ToolStripMenuSaveAs_Click(sender As System.Object, e As System.EventArgs) _
    Handles ToolStripMenuSaveAs.Click

        ' Select and populate the relevant values into the local Author object LocalAuthor, from the form controls
        ' and then open a SaveFileDialog for the user to save the object to with extension .sav
        Try

            ' Amend the relevant comboboxes with the Author Name, and populate the Author object
            _ObjectSaveToFile = True
            ' Save As sets _ObjectSaveToFile first, so a name already in the list is accepted for
            ' a file save.
            Dim Author As Author = New Author
            ' On success, _Author has already been changed in place before the dialog opens, even
            ' if the user then cancels the dialog.
            Author = ReturnAuthorObjectFromFormControls()

            ' If the Author object is returned as 'ok' then action it accordingly, otherwise exit as validation has failed
            If Not Author Is Nothing Then

                ' Set the file name to the Author name by default
                SaveFileDialog.FileName = Author.Name

                ' Set the context folder to hold the Author folder
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToAuthorFolder

                ' Set the filter to show sav files only
                SaveFileDialog.Filter = ManagerObject.ManagerAuthorFilter

                ' Show the SaveFileDialog and look for the OK return value; if OK then save the file
                ' Note that the InitialDirectory is chose above so there is no need to set it again here
                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The file is written under the name chosen in the dialog, which may differ
                    ' from Author.Name. The running product version is passed along with it.
                    ManagerObject.SaveAuthorToFile(SaveFileDialog.FileName, Author, Application.ProductVersion)
                End If

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub TextBoxAuthorName_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxAuthorName.TextChanged

        ' This handler is empty; any exception from an empty Try is impossible, so it has no
        ' effect.
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub ComboBoxVersion_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) _
    Handles ComboBoxVersion.Validating

        ' This code validates the Version to ensure that it is a valid version number

        Dim VersionText As String = ComboBoxVersion.Text
        ' TryParse needs Nothing here as its out target; it sets the value only on success.
        Dim Version As System.Version = Nothing

        If Not System.Version.TryParse(VersionText, Version) Then

            'Cancel the event and select the text to be corrected by the user.
            e.Cancel = True

            ' Hide any visible tooltip then show the new one (if already showing it disappears otherwise!)
            ToolTipAuthor.Hide(ComboBoxVersion)
            ' Same 1000 ms tooltip pattern as the name box; the earlier Hide lets a repeated
            ' failure show the tip again.
            ToolTipAuthor.Show("Please enter a valid version for the Author", ComboBoxVersion, 1000)

        End If

    End Sub

End Class
