''' <summary>
''' Dialog for creating or editing one DreamScenarioItem. NewDreamScenarioItem opens it for a new
''' item and LoadDreamScenarioItemObjectDetailsToForm opens it for an existing one. Both set the
''' edit, sample and source-form state before the form is shown, and that state decides how OK and
''' Save As build the result.
''' </summary>
Public Class FormDreamScenarioItem

#Region " Properties "
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    DreamScenarioItem object that the form is using.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _DreamScenarioItem As New DreamScenarioItem

#End Region

#Region " Variables "
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Whether the DreamScenarioItem is being edited.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _IsDreamScenarioItemBeingEdited As Boolean = False

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Name of the DreamScenarioItem before a potential rename.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _DreamScenarioItemNameBeforeEdit As String

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Date the DreamScenarioItem being edited was created.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _DreamScenarioItemDateCreated As Date

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Author of the DreamScenarioItem being edited.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _DreamScenarioItemAuthor As Author

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Name of the form that opened this form.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _SourceForm As String

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Whether the DreamScenarioItem is a sample.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _IsDreamScenarioItemASample As Boolean = False

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Flag to say whether the object is being saved to file, or to the Factory.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _ObjectSaveToFile As Boolean

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Flag to say whether the object has been locked.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private _IsLocked As Boolean

#End Region

#Region " Form Properties "

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    speech synthesizer object
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private WithEvents DreamScenarioItemSpeechSpeechSynthesizerObject As New Speech.Synthesis.SpeechSynthesizer
    Private CurrentPlayTextPrompt As Speech.Synthesis.Prompt

#End Region

#Region " Form Events "

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Things to do when the form loads, to do the basic functions common to all forms.  Also, sets up the initial screen view.
    '   Notes:      This is not called when the form is brought into the foreground.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub FormDreamScenarioItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Validation is switched off at load so focus can leave a required field that is still
        ' empty. It is switched on only while ReturnDreamScenarioItemObjectFromFormControls checks
        ' the input.
        Try

            'Output the version information to the title;
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            'Speech Related
            AddHandler DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakCompleted, New EventHandler(Of System.Speech.Synthesis.SpeakCompletedEventArgs)(AddressOf SpeachComplete)

            'Set the form position
            CommonActionsObject.SetFormToCenter(Me)

            'Set the TAbOrder per the order the Controls are added to the form
            CommonActionsObject.SetTabOrder(Me)

            'Set all of the Causes Validations of the controls on the form to false to prevent invalid data entry as soon as the form is loaded
            SetAllControlValidation(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' SpeakCompleted is raised both when speech ends normally and when it is cancelled. This
    ''' resets the caption in both cases so the next click starts playback again. Only the prompt
    ''' started last counts; a late completion of an earlier, stopped one is ignored.
    ''' </summary>
    Private Sub SpeachComplete(ByVal sender As Object, ByVal e As System.Speech.Synthesis.SpeakCompletedEventArgs)

        Try

            If e.Prompt IsNot CurrentPlayTextPrompt Then Exit Sub
            ButtonPlayText.Text = "Play Text"

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Gives default values to controls.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PopulateDefaultValues()

        ' Value, version and author are not filled here, so they must be entered before the item
        ' can be built.
        Try

            'Set name
            TextBoxName.Text = "DreamScenarioItemName"

            'Set the Description for the DreamScenarioItem
            TextBoxDescription.Text = "DreamScript Content"

            'Disable SSML by Default
            CheckBoxUseSSML.Checked = False

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Sets causes validation to true or false for all controls on the form, depending on the value passed as input.

    '   PARAMETERS: BooleanValueToSet = boolean value to set Causes Validation to.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)

        Try

            ' Only the form's direct children are changed; a control placed inside a container
            ' would keep its own setting.
            For Each c As Control In Me.Controls
                c.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub


#Region " Form Open "

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Sets up the form before it is shown the first time.
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub NewDreamScenarioItem(ByVal SourceForm As String)

        ' Resets the edit, rename and sample state, so that building the result treats this as a
        ' new item with the current time and the chosen author.
        Try

            'Set to false to say that this form with the DreamScenarioItem object information is not being edited.
            _IsDreamScenarioItemBeingEdited = False

            'Set to blank string to say that the DreamScenarioItem object information is not being edited, and it does not have a name as of yet
            _DreamScenarioItemNameBeforeEdit = ""

            'Set to false to say that the DreamScenarioItem object is not a sample
            _IsDreamScenarioItemASample = False

            'Source form that opened the FormDreamScenarioItem
            _SourceForm = SourceForm

            'Populate the form with default values
            PopulateDefaultValues()

            'Retrieve a listing of Authors and input into the Authors combo box.  As a new file, no Author has been selected yet
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")

            'Set CausesValidation to false when a new DreamScenarioItem is being created to prevent moving from a field that has not been populated yet
            SetAllControlValidation(False)

            'Show the form
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub


    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Returns a DreamScenarioItem object from the values entered onto the form
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Function ReturnDreamScenarioItemObjectFromFormControls() As DreamScenarioItem

        ' Builds the item from the controls and returns Nothing when child validation fails or an
        ' exception occurs. A ticked Locked box asks the user first; No saves the item unlocked
        ' and unticks the box, and Cancel returns Nothing. CausesValidation is turned on only for
        ' the check and turned off again once it has run.
        Try

            'Set CausesValidation to true on all controls inside of this form
            SetAllControlValidation(True)

            'check form to ensure all the data parsed validation.  If st to false, then do not continue
            If Me.ValidateChildren = True Then

                'return value
                Dim ReturnObjectValue As DreamScenarioItem

                ' Fields this function does not set keep the values already held by
                ' _DreamScenarioItem. That is a new empty item for a new entry, and the loaded
                ' item when editing.
                Dim tempDreamScenarioItem As DreamScenarioItem

                'Master template object is used as a basis for the DreamScenarioItem object that this DreamScenarioItem will be returned in
                tempDreamScenarioItem = _DreamScenarioItem

                'Name
                tempDreamScenarioItem.Name = TextBoxName.Text

                'Date Modified
                tempDreamScenarioItem.DateModified = Now.ToUniversalTime

                'Version
                tempDreamScenarioItem.Version = New Version(ComboBoxVersion.Text)

                'Description
                tempDreamScenarioItem.Description = TextBoxDescription.Text

                'DreamScenarioItem Value
                tempDreamScenarioItem.DreamScenarioItemValue = TextBoxValue.Text

                'Use SSML
                tempDreamScenarioItem.UseSSML = CheckBoxUseSSML.Checked

                '-------------------------
                'Comments
                tempDreamScenarioItem.Comments = TextBoxComments.Text

                'Created from beta version
                tempDreamScenarioItem.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion

                'Is Sample File
                'Factory files will come from the DreamScenarioItems input into the Application Startup Folder, and are the samples.  AllObjectsAreSampleObjects will be set when these are loaded.
                If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                    ' While the manager marks every object as a sample, each item built here is
                    ' marked as one, whatever was loaded.
                    tempDreamScenarioItem.IsASample = True
                Else
                    ' Otherwise the flag from the loaded item is kept; for a new item it is false.
                    tempDreamScenarioItem.IsASample = _IsDreamScenarioItemASample
                End If

                'Locked
                If CheckBoxLocked.Checked = True Then

                    'If locked, ask the user whether to lock down the file or not
                    Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If lockAnswer = Windows.Forms.DialogResult.Yes Then

                        'Yes, the user wants the object locked
                        tempDreamScenarioItem.IsLocked = True

                    ElseIf lockAnswer = Windows.Forms.DialogResult.Cancel Then

                        'Cancel, do not save
                        SetAllControlValidation(False)
                        Return Nothing

                    Else

                        'The user did not want to lock the object
                        tempDreamScenarioItem.IsLocked = False

                        'Uncheck the LOck Checkbox to ensure that the MasterObjectClass is updated
                        CheckBoxLocked.Checked = tempDreamScenarioItem.IsLocked
                    End If

                Else

                    'User did not want the object locked
                    tempDreamScenarioItem.IsLocked = False

                End If

                '-------------------------
                tempDreamScenarioItem.DateModified = Now

                'Certain fields will not be kept if editing the file, and not saving to a new file.
                If _IsDreamScenarioItemBeingEdited = True Then
                    ' An edited item keeps the creation date and author captured at load, whatever
                    ' the author combo now shows.
                    tempDreamScenarioItem.DateCreated = _DreamScenarioItemDateCreated
                    tempDreamScenarioItem.Author = _DreamScenarioItemAuthor
                Else
                    tempDreamScenarioItem.DateCreated = Now
                    Dim tempAuthor As Author
                    ' A new item gets the current time as its creation date and the author looked
                    ' up from the combo text.
                    tempAuthor = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                    tempDreamScenarioItem.Author = tempAuthor
                End If

                'Set CausesValidation to false on all controls inside of this form
                SetAllControlValidation(False)

                ReturnObjectValue = tempDreamScenarioItem

                Return ReturnObjectValue

            Else

                'Set CausesValidation to false on all controls inside of this form
                SetAllControlValidation(False)

                'Validation on Controls Failed when they were Parsed, so do nothing
                Return Nothing
            End If

        Catch ex As Exception
            ' Any exception while building is reported and turns into Nothing, which both callers
            ' treat as "do not save". One example is New Version throwing on an empty or malformed
            ' version text.
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try

    End Function

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Populates the form with the attributes for the passed DreamScenarioItem

    '   PARAMETERS: DreamScenarioItemObject = DreamScenarioItem that the controls will be populated from
    '               IsDreamScenarioItemBeingEdited() = Whether the DreamScenarioItem is being edited.  If yes, set passed value to true.  If false, set to false.
    '               SourceForm = name of calling form
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub LoadDreamScenarioItemObjectDetailsToForm(ByVal DreamScenarioItemObject As DreamScenarioItem, _
                                         ByVal IsBeingEdited As Boolean, _
                                         ByVal SourceForm As String)
        ' The passed item, its Author and its Version must not be Nothing. Otherwise an exception
        ' is reported part way through and the form is not shown.
        Try

            ' This message only informs; the form still loads and shows. The save is refused later
            ' in ButtonOK_Click, which checks the same sample flag stored below.
            If DreamScenarioItemObject.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample DreamScript, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'Keep the passed DreamScenarioItem
            _DreamScenarioItem = DreamScenarioItemObject

            'Set to passed value
            _IsDreamScenarioItemBeingEdited = IsBeingEdited

            'Set the Original Name
            _DreamScenarioItemNameBeforeEdit = DreamScenarioItemObject.Name

            'Set Source Form
            _SourceForm = SourceForm

            'DreamScenarioItem is Sample
            _IsDreamScenarioItemASample = DreamScenarioItemObject.IsASample

            'Created Date
            _DreamScenarioItemDateCreated = DreamScenarioItemObject.DateCreated

            'Author
            _DreamScenarioItemAuthor = DreamScenarioItemObject.Author

            'Set locked
            _IsLocked = DreamScenarioItemObject.IsLocked

            '-------------------------

            'Version
            ComboBoxVersion.Text = DreamScenarioItemObject.Version.ToString

            'Name
            TextBoxName.Text = DreamScenarioItemObject.Name

            'Author
            ComboBoxAuthor.Items.Clear()
            ComboBoxAuthor.Items.Add(DreamScenarioItemObject.Author.Name)
            ' The author combo is a DropDownList, where setting Text only selects an entry already
            ' in the list, so the name is added first to make it selectable.
            ComboBoxAuthor.Text = DreamScenarioItemObject.Author.Name

            'Description
            TextBoxDescription.Text = DreamScenarioItemObject.Description

            'DreamScenarioItem Value
            TextBoxValue.Text = DreamScenarioItemObject.DreamScenarioItemValue

            'Use SSML
            CheckBoxUseSSML.Checked = DreamScenarioItemObject.UseSSML

            'Locked
            CheckBoxLocked.Checked = DreamScenarioItemObject.IsLocked

            '-------------------------
            'Comments
            TextBoxComments.Text = DreamScenarioItemObject.Comments
            '-------------------------

            'Change the Save menu item to Save (DreamScenarioItem Name)
            ToolStripMenu.Text = "Save " & DreamScenarioItemObject.Name

            'Enable the menu
            ToolStripMenu.Enabled = True

            'Enable the Save As option
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso DreamScenarioItemObject.IsASample = True Then
                'Disable the Save As option as this has been disabled and the DreamScenarioItemobject is a sample
                ToolStripMenuSaveAs.Enabled = False
            Else
                'Enable the Save As option as this has not been disabled
                ToolStripMenuSaveAs.Enabled = True
            End If

            'Show the form
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Validates the values entered onto the form
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function ValidateFormValues() As Boolean

        'Is object being saved to file, or to the Factory
        If _ObjectSaveToFile = True Then

            'DreamScenarioItemObject Name

            'Empty names are not allowed.

            If TextBoxName.Text = "" Then
                ToolTipDreamScenarioItem.Hide(TextBoxName)
                ToolTipDreamScenarioItem.Show("Please enter a unique name for the DreamScenarioItem", TextBoxName, 1000)
                Return False
            End If

        Else
            'Object's saved to the Factory can have a NULL name

            'No value needed here
        End If

        'Check for invalid file characters
        Dim InvalidCharacter As Char

        'Path Name
        'Name cannot include any characters illegal for Filenames.  
        InvalidCharacter = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxName.Text)
        If InvalidCharacter <> Nothing Then
            ToolTipDreamScenarioItem.Hide(TextBoxName)
            ToolTipDreamScenarioItem.Show("DreamScenarioItem name cannot contain '" & InvalidCharacter & "'", TextBoxName, 1000)
            Return False
        End If

        'Author
        If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
            ToolTipDreamScenarioItem.Hide(ComboBoxAuthor)
            ToolTipDreamScenarioItem.Show("Please select an Author", ComboBoxAuthor, 1000)
            Return False
        End If

        'Version
        'Perform Check that the VERSION % is valid
        Dim parsedVersion As Version
        If System.Version.TryParse(ComboBoxVersion.Text, parsedVersion) = False Then
            ToolTipDreamScenarioItem.Hide(ComboBoxVersion)
            ToolTipDreamScenarioItem.Show("Please enter a valid version for the DreamScript", ComboBoxVersion, 1000)
            Return False
        End If

        'Text
        If TextBoxDescription.Text = "" Then
            ToolTipDreamScenarioItem.Hide(TextBoxDescription)
            ToolTipDreamScenarioItem.Show("Please enter some text for the description", TextBoxDescription, 1000)
            Return False
        End If

        'Value
        If TextBoxValue.Text = "" Then
            ToolTipDreamScenarioItem.Hide(TextBoxValue)
            ToolTipDreamScenarioItem.Show("Please enter some text for the value", TextBoxValue, 1000)
            Return False
        End If

        'If it has returned to this point, the data entered must be valid
        Return True

    End Function

#End Region

#End Region

#Region " Form Buttons "

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Handles button click
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonPlayText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPlayText.Click

        Try

            'Limit text size based upon the Maximum Text Length for Text To Speech evaluation.  Allow this if Beta or Registered
            If ManagerObject.ManagerIsBetaVersion = False AndAlso RegistrationObject.IsApplicationRegistered = False AndAlso TextBoxDescription.TextLength > ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech Then
                ' Only the description length counts against the trial limit, and beta builds and
                ' registered copies skip the check. With a limit of 100, a 100-character
                ' description plays, while a 101-character one shows this message and nothing is
                ' spoken.
                MessageBox.Show("As this is a Trial version, please limit the text to be " & ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech & " characters", "Limit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The button caption holds the play/stop state. Its exact text is compared here and
            ' set here, below and in SpeachComplete, so a caption change must be made in every
            ' place or the button stops toggling.
            If ButtonPlayText.Text = "Play Text" Then

                ButtonPlayText.Text = "Stop Play Text"

                'Speech Related
                If SetupSettingsForSpeechSynthesizerObject(DreamScenarioItemSpeechSpeechSynthesizerObject, Nothing, Nothing, Nothing, True) = False Then
                    ' If the synthesizer could not be set up, the caption goes back so the button
                    ' is in the stopped state and the next click tries again.
                    ButtonPlayText.Text = "Play Text"
                    Return
                End If

                'Stop any current speech
                DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

                If CheckBoxUseSSML.Checked = True Then
                    ' Description and value are joined with nothing between them and wrapped in
                    ' the manager's SSML header and footer. When the box is ticked, together they
                    ' must form valid SSML body content.
                    CurrentPlayTextPrompt = DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() & TextBoxDescription.Text & TextBoxValue.Text & ManagerObject.ManagerReturnSSMLFooter())
                Else
                    ' The two texts are joined with no separator, so a description that does not
                    ' end in a space or punctuation runs straight into the first word of the
                    ' value.
                    CurrentPlayTextPrompt = DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakAsync(TextBoxDescription.Text & TextBoxValue.Text)
                End If
            ElseIf ButtonPlayText.Text = "Stop Play Text" Then
                ButtonPlayText.Text = "Play Text"

                'Speech Related
                DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Handles button click
    '   Notes:      Closes without changes
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' Speech is cancelled first so it does not keep playing after the dialog closes.
        Try

            'Speech Related
            DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

            'Close
            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Closes after saving the class.   Handles button click
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' The sample check comes first, so nothing is built, validated or prompted for an item
        ' that cannot be saved.
        Try

            'If file is a sample and sample files cannot be edited, show an information message and exit
            If _IsDreamScenarioItemASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample DreamScenarioItem, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            'As this is not a SAVE AS type, set the default value so the file is saved to the Factory and not to the disk
            _ObjectSaveToFile = False

            Dim tempDreamScenarioItem As New DreamScenarioItem

            'If data entered passed validation evaluation, continue.  This is the same one called when doing a save as to file
            tempDreamScenarioItem = ReturnDreamScenarioItemObjectFromFormControls()

            ' Nothing means validation failed or an error was already reported. The form stays
            ' open so the user can correct the input.
            If tempDreamScenarioItem IsNot Nothing Then

                'Is the DreamScenarioItem being edited or created new?  This determines what to do with the original file
                If _IsDreamScenarioItemBeingEdited Then

                    'Determine which form originated the edit
                    Select Case _SourceForm

                        Case "ListOfDreamScenarioItems"

                    End Select

                Else

                    'Input the newly created DreamScenarioItemObject into the Struct
                    Select Case _SourceForm

                        Case "ListOfDreamScenarioItems"

                    End Select

                End If

                'Speech Related
                DreamScenarioItemSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

                'Close without Cancel.
                'Subroutine MUST close the form!
                Me.Close()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

#Region " Control Events "

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Determines how to handle the special item in the combo box
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ComboBoxAuthor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged

        Try

            ' Picking the "Create..." entry opens the author form, passing this form's Name as the
            ' source.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor(Me.Name)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Saves the DreamScenarioItem to file.  Handles menu click
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ToolStripMenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSaveAs.Click

        ' Save As builds the item through the same path as OK, so it goes through the same
        ' validation and lock prompt. The suggested file name is the item's name.
        Try

            'Set to true as save is to file
            _ObjectSaveToFile = True

            Dim tempDreamScenarioItem As New DreamScenarioItem

            'If data entered passed validation evaluation, continue.    This is the same one called when closing
            tempDreamScenarioItem = ReturnDreamScenarioItemObjectFromFormControls()

            'If class is not nothing, either edit or save the file
            If tempDreamScenarioItem IsNot Nothing Then

                'Input into the initial file name for the SaveFileDialog
                SaveFileDialog.FileName = tempDreamScenarioItem.Name

                'Ask the user where to save the DreamScenarioItem
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Else
                    'DreamScenarioItem was not saved.  Return to Form
                    Return
                End If

            Else
                'Ensure all validations are done.  Return to Form
                Return
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    '   PURPOSE:    Update the character count based upon the text
    '-----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TextBoxBasicDreamScenarioItemText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescription.TextChanged, TextBoxValue.TextChanged

        Try

            ' The count covers both texts together; for example, a 120-character description and a
            ' 30-character value show 150.
            ToolStripStatusLabelDreamScriptCharacterCount.Text = "DreamScenarioItem Character Count: " & (TextBoxDescription.TextLength + TextBoxValue.TextLength)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

#End Region

End Class
