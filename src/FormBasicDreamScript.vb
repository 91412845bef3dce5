' Edits one basic DreamScript in a form, either starting a new one with default values through
' NewBasicDreamScript or showing an existing one through LoadBasicDreamScriptObjectDetailsToForm.
' The field validation handlers are switched off while the user types and switched on only inside
' ReturnDreamScriptObjectFromFormControls. That method copies the controls into the held
' DreamScript, or returns Nothing when validation fails or the user cancels. OK adds or saves the
' object through the manager and refreshes the list form, while Save As writes it to a file the
' user picks. The _ObjectSaveToFile flag, set before validation, tells the name check whether
' uniqueness matters. A speech synthesizer reads the text aloud, with the Play button caption
' acting as its play/stop state.
Imports System.ComponentModel
Imports System.Speech.Synthesis

Public Class FormBasicDreamScript

    ''' <summary>
    ''' The object that ReturnDreamScriptObjectFromFormControls fills and returns.
    ''' NewBasicDreamScript replaces it with a fresh instance, while
    ''' LoadBasicDreamScriptObjectDetailsToForm makes it the caller's own instance, so an edit
    ''' writes straight into the object passed in.
    ''' </summary>
    Private _DreamScript As New DreamScript
    ''' <summary>
    ''' Decides three things: whether the original creation date and author are kept, how the name
    ''' uniqueness check treats the old name, and whether OK saves an edited object or adds a new
    ''' one.
    ''' </summary>
    Private _IsDreamScriptBeingEdited As Boolean = False
    ''' <summary>
    ''' The name as it was when loaded; it is empty for a new script. It is passed to the uniqueness
    ''' check and to SaveEditedDreamScript, and it is compared with the name the opening form is
    ''' playing.
    ''' </summary>
    Private _StringDreamScriptNameBeforeEdit As String
    Private _IsBasicDreamScript As Boolean = True

    ''' <summary>
    ''' Captured at load and written back on return when editing, so an edit never changes the
    ''' creation date or author.
    ''' </summary>
    Private _DreamScriptDateCreated As Date
    Private _DreamScriptAuthor As Author
    ''' <summary>
    ''' Compared against "ListOfDreamScripts" in ButtonOK_Click to choose which list refresh runs
    ''' after saving.
    ''' </summary>
    Private _SourceForm As String
    Private _IsDreamScriptASample As Boolean
    ''' <summary>
    ''' Set by ButtonOK_Click (False) and ToolStripMenuSaveAs_Click (True) just before validation;
    ''' TextBoxName_Validating reads it to decide whether the name must be unique in the manager's
    ''' list.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    Private _IsLocked As Boolean

    'decalre the synthesizer object to be used
    Private WithEvents BasicDreamScriptSpeechSpeechSynthesizerObject As New SpeechSynthesizer
    ''' <summary>
    ''' The prompt returned by the most recent SpeakAsync or SpeakSsmlAsync call; SpeachComplete
    ''' compares completions against it by reference.
    ''' </summary>
    Private CurrentPlayTextPrompt As Prompt


    ''' <summary>
    ''' Sets up the title, the speech completion handler and the layout, then turns validation off.
    ''' The handler is attached here with AddHandler because SpeachComplete has no Handles clause.
    ''' </summary>
    Private Sub FormDreamScript_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Display the version number and application name (title) and whether registered or not
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            'add an event handler for the speech completion
            AddHandler Me.BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakCompleted, AddressOf SpeachComplete

            'set the form to center
            CommonActionsObject.SetFormToCenter(Me)

            'set the tab order
            CommonActionsObject.SetTabOrder(Me)

            ' With validation off, moving focus between fields raises no Validating events, so the
            ' user can leave a field empty without being held in it.
            SetAllControlValidation(False)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Resets the caption that ButtonPlayText_Click uses as its play/stop state. Speech that is
    ''' cancelled also ends here, so the caption returns to "Play Text" either way. Only the prompt
    ''' started last counts; a late completion of an earlier, stopped one is ignored.
    ''' </summary>
    Private Sub SpeachComplete(sender As Object, e As SpeakCompletedEventArgs)
        Try
            If e.Prompt IsNot CurrentPlayTextPrompt Then Exit Sub
            ButtonPlayText.Text = "Play Text"

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Puts placeholder values in a new script's fields. The text and category pass their non-empty
    ''' checks, but the placeholder name must still pass the uniqueness and filename character
    ''' checks when saving.
    ''' </summary>
    Private Sub PopulateDefaultValues()
        Try
            'Set all text boxes to default values
            TextBoxBasicDreamScriptName.Text = "DreamScriptName"
            TextBoxBasicDreamScriptText.Text = "DreamScript Content"
            TextBoxBasicDreamScriptCategory.Text = "General"
            CheckBoxUseSSML.Checked = False

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Sets CausesValidation on the form's direct child controls only; controls nested inside
    ''' containers are not visited. It is turned on before ValidateChildren so the Validating
    ''' handlers run, and off again afterwards.
    ''' </summary>
    Public Sub SetAllControlValidation(BooleanValueToSet As Boolean)
        'enable/disable all controls

        Try
            For Each ControlObject As Control In Me.Controls

                ControlObject.CausesValidation = BooleanValueToSet

            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form for a new script. Every edit flag is reset so that values left over from
    ''' an earlier edit cannot carry into the new object.
    ''' </summary>
    Public Sub NewBasicDreamScript(SourceForm As String)
        Try
            _IsDreamScriptBeingEdited = False
            _StringDreamScriptNameBeforeEdit = ""
            _IsBasicDreamScript = True
            _IsDreamScriptASample = False
            _SourceForm = SourceForm
            _DreamScript = New DreamScript

            PopulateDefaultValues()
            ' Fills the author list with an empty second argument; when saving, the author is
            ' looked up by the combo's text.
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxBasicDreamScriptAuthor, "")

            SetAllControlValidation(False)
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Returns _DreamScript filled from the controls. It returns Nothing when any field fails
    ''' validation, when the user cancels the lock question, or when an exception is caught. Both
    ''' normal exit paths turn validation off again.
    ''' </summary>
    Public Function ReturnDreamScriptObjectFromFormControls() As DreamScript
        Try
            SetAllControlValidation(True)
            'validate
            If Me.ValidateChildren = True Then
                'if valid
                With _DreamScript
                    'assign new values
                    .Name = TextBoxBasicDreamScriptName.Text
                    .Category = TextBoxBasicDreamScriptCategory.Text
                    .DateModified = Now.ToUniversalTime
                    ' ComboBoxVersion_Validating has already required Version.TryParse to succeed,
                    ' so text such as "1.0" becomes Version 1.0 here without throwing.
                    .Version = New System.Version(ComboBoxVersion.Text)
                    .Text = TextBoxBasicDreamScriptText.Text
                    .UseSSML = CheckBoxUseSSML.Checked
                    .Comments = TextBoxBasicDreamScriptComments.Text
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    ' In sample mode the manager setting marks every saved object as a sample,
                    ' whatever flag was loaded.
                    If ManagerObject.ManagerAllObjectsAreSampleObjects Then
                        .IsASample = True
                    Else
                        .IsASample = _IsDreamScriptASample
                    End If

                    ' If the user answers No, IsLocked keeps whatever value _DreamScript already
                    ' had. Cancel returns Nothing, so nothing is saved and the form stays open.
                    If CheckBoxLocked.Checked = True Then
                        Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If lockAnswer = DialogResult.Yes Then
                            .IsLocked = True
                        ElseIf lockAnswer = DialogResult.Cancel Then
                            SetAllControlValidation(False)
                            Return Nothing
                        Else
                            ' the object shall remain unlocked
                        End If
                    Else
                        .IsLocked = False
                    End If


                    'assign new/existing datecreated, dateaccessed and author (based on whether it is being edited or not
                    .DateModified = Now
                    ' An edited script keeps the date and author captured at load, and the author
                    ' combo is ignored. A new script gets the current time and the author looked
                    ' up by the name shown in the combo.
                    If _IsDreamScriptBeingEdited Then
                        .DateCreated = _DreamScriptDateCreated
                        .Author = _DreamScriptAuthor

                    Else
                        .DateCreated = Now
                        Dim AuthorObject As Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxBasicDreamScriptAuthor.Text, True)
                        ' The author is attached through the manager instead of being assigned
                        ' directly to .Author.
                        ManagerObject.ManagerAddAuthorToDreamScriptObject(AuthorObject, _DreamScript)

                    End If

                    SetAllControlValidation(False)

                    'return it
                    Return _DreamScript

                End With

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
    ''' Shows an existing script and keeps a reference to it, so OK changes that same instance. The
    ''' sample warning does not stop the form from opening; saving is blocked later in
    ''' ButtonOK_Click.
    ''' </summary>
    Public Sub LoadBasicDreamScriptObjectDetailsToForm(DreamScript As DreamScript, IsBeingEdited As Boolean, SourceForm As String)
        Try
            If DreamScript.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("As this is a sample DreamScript, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'form-level variable initialization
            _DreamScript = DreamScript
            _IsDreamScriptBeingEdited = IsBeingEdited
            ' For example, a script loaded as "Morning" keeps "Morning" here, so renaming it to
            ' "Evening" can still be saved and found under its old key.
            _StringDreamScriptNameBeforeEdit = DreamScript.Name
            _IsBasicDreamScript = True
            _SourceForm = SourceForm

            _IsDreamScriptASample = DreamScript.IsASample
            _DreamScriptDateCreated = DreamScript.DateCreated
            _DreamScriptAuthor = DreamScript.Author
            _IsLocked = DreamScript.IsLocked

            ' Version.ToString produces text such as "1.2", which passes
            ' ComboBoxVersion_Validating again unchanged.
            ComboBoxVersion.Text = DreamScript.Version.ToString
            TextBoxBasicDreamScriptName.Text = DreamScript.Name
            ' The author list is cut down to the current author alone, which matches the return
            ' path ignoring the combo when editing.
            ComboBoxBasicDreamScriptAuthor.Items.Clear()
            ComboBoxBasicDreamScriptAuthor.Items.Add(DreamScript.Author.Name)
            ComboBoxBasicDreamScriptAuthor.Text = DreamScript.Author.Name
            TextBoxBasicDreamScriptCategory.Text = DreamScript.Category
            TextBoxBasicDreamScriptText.Text = DreamScript.Text
            CheckBoxUseSSML.Checked = DreamScript.UseSSML
            CheckBoxLocked.Checked = DreamScript.IsLocked
            TextBoxBasicDreamScriptComments.Text = DreamScript.Comments
            ToolStripMenu.Text = "Save " & DreamScript.Name

            ToolStripMenu.Enabled = True
            ' Save As is disabled only when the manager setting and the script's sample flag are
            ' both true.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects AndAlso DreamScript.IsASample Then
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
    ''' For a save to file the name only has to be non-empty. Otherwise it must be non-empty and
    ''' unique in the manager's list, with the pre-edit name passed so that an edited script may
    ''' keep its own name. In either case the name must then contain no invalid filename character.
    ''' </summary>
    Private Sub TextBoxName_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxBasicDreamScriptName.Validating
        Try
            If _ObjectSaveToFile = True Then
                'No need to check for unique name as the object will not be saved to database
                If TextBoxBasicDreamScriptName.Text = "" Then
                    e.Cancel = True
                    Me.ToolTipDreamScript.Hide(Me.TextBoxBasicDreamScriptName)
                    Me.ToolTipDreamScript.Show("Please enter a unique name for the DreamScript", Me.TextBoxBasicDreamScriptName, 1000)
                End If
            Else

                ' Or evaluates both operands, so the uniqueness check runs even when the name is
                ' empty.
                If ManagerObject.ManagerIsDreamScriptNameUnique(TextBoxBasicDreamScriptName.Text, _IsDreamScriptBeingEdited, _StringDreamScriptNameBeforeEdit, ManagerObject.ManagerListOfDreamScripts) = False Or TextBoxBasicDreamScriptName.Text = "" Then
                    e.Cancel = True
                    Me.ToolTipDreamScript.Hide(Me.TextBoxBasicDreamScriptName)
                    Me.ToolTipDreamScript.Show("Please enter a unique name for the DreamScript", Me.TextBoxBasicDreamScriptName, 1000)
                End If

            End If


            Dim InvalidChar As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxBasicDreamScriptName.Text)
            ' A Char compared with Nothing is compared with Chr(0), so a zero result means no
            ' invalid character was found.
            If InvalidChar <> Nothing Then
                e.Cancel = True
                ' Hiding first makes Show display the tip again for 1000 ms even when it is
                ' already showing.
                Me.ToolTipDreamScript.Hide(Me.TextBoxBasicDreamScriptName)
                Me.ToolTipDreamScript.Show("DreamScript name cannot contain '" & InvalidChar & "'", Me.TextBoxBasicDreamScriptName, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Rejects an empty text so that an empty script can be neither saved nor played.
    ''' </summary>
    Private Sub TextBoxText_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxBasicDreamScriptText.Validating
        Try
            If TextBoxBasicDreamScriptText.Text = "" Then
                e.Cancel = True
                Me.ToolTipDreamScript.Hide(Me.TextBoxBasicDreamScriptText)
                Me.ToolTipDreamScript.Show("Please enter some text for the DreamScript", Me.TextBoxBasicDreamScriptText, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' The button caption is the only play state: "Play Text" starts speech and "Stop Play Text"
    ''' cancels it. SpeachComplete resets the caption when the current prompt ends.
    ''' </summary>
    Private Sub ButtonPlayText_Click(sender As Object, e As EventArgs) Handles ButtonPlayText.Click
        Dim ReturnedBoolean As Boolean
        Try
            'if the version is a Trial version, then limit the length of the text
            If ManagerObject.ManagerIsBetaVersion = False AndAlso RegistrationObject.IsApplicationRegistered = False AndAlso Me.TextBoxBasicDreamScriptText.TextLength > ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech Then
                MessageBox.Show("As this is a Trial version, please limit the text to be " & ManagerObject.ManagerMaximumTextLengthForTestingTextToSpeech & " characters", "Limit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'set the button
            If ButtonPlayText.Text = "Play Text" Then
                ButtonPlayText.Text = "Stop Play Text"

                ' If the synthesizer settings are rejected, the caption is put back and nothing is
                ' spoken.
                ReturnedBoolean = SetupSettingsForSpeechSynthesizerObject(BasicDreamScriptSpeechSpeechSynthesizerObject, Nothing, 0, 0, True)

                'if the settings were not valid, then
                If ReturnedBoolean = False Then
                    ButtonPlayText.Text = "Play Text"
                    Exit Sub
                End If

                'cancel any speech that may be currently happening
                BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

                ' Cancelling before storing the new prompt means late completions from cancelled
                ' prompts do not match CurrentPlayTextPrompt and cannot reset the caption of the
                ' new playback.
                If Me.CheckBoxUseSSML.Checked = True Then
                    ' The text box holds only the SSML body; the manager supplies the header and
                    ' footer around it.
                    CurrentPlayTextPrompt = BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakSsmlAsync(ManagerObject.ManagerReturnSSMLHeader() & TextBoxBasicDreamScriptText.Text & ManagerObject.ManagerReturnSSMLFooter())
                Else
                    CurrentPlayTextPrompt = BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakAsync(TextBoxBasicDreamScriptText.Text)

                End If


            ElseIf ButtonPlayText.Text = "Stop Play Text" Then
                ButtonPlayText.Text = "Play Text"
                BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Speech is cancelled first so it does not keep playing after the form closes.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            'cancel any pending speech
            BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Sample scripts that may not be edited are stopped here, before any validation or save.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            If _IsDreamScriptASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("This is a sample DreamScript, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Clearing the flag makes TextBoxName_Validating require a name unique in the
            ' manager's list.
            _ObjectSaveToFile = False

            Dim DreamScript As New DreamScript
            DreamScript = ReturnDreamScriptObjectFromFormControls()

            ' Nothing means validation failed or the lock question was cancelled; the form stays
            ' open for correction.
            If DreamScript Is Nothing = False Then
                If _IsDreamScriptBeingEdited Then
                    ' The edited object is saved under the pre-edit name, so a renamed script is
                    ' matched by its old name.
                    ManagerObject.SaveEditedDreamScript(DreamScript, False, _StringDreamScriptNameBeforeEdit, False)

                    Select Case _SourceForm
                        Case "ListOfDreamScripts"
                            FormListOfDreamScripts.RefreshFilteredList()

                    End Select

                    ' The opening form is matched by the pre-edit name, so a script that is both
                    ' renamed and currently playing is still found. Reloading passes the result of
                    ' Clone rather than the edited instance itself.
                    If FormOpening.IsDreamScriptToBePlayed AndAlso FormOpening.DreamScriptNameToBePlayed = _StringDreamScriptNameBeforeEdit Then
                        If MessageBox.Show("The DreamScipt that you have just edited is currently open for playing. Do you wish to reload this DreamScript?", "DreamScript", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                            FormOpening.LoadBasicDreamScriptObjectDetailsToForm(DreamScript.Clone)
                        End If
                    End If

                Else
                    ' A new script is added to the manager's list, and the list view is then
                    ' reloaded.
                    ManagerObject.ManagerAddDreamScriptToDreamScriptList(DreamScript, False, True)

                    Select Case _SourceForm
                        Case "ListOfDreamScripts"
                            FormListOfDreamScripts.LoadAllDreamScriptsToListView(FormListOfDreamScripts.ListViewListOfDreamScripts)

                    End Select

                End If

                'finally, always update the Listview
                FormListOfDreamScripts.LoadAllDreamScriptsToListView(FormListOfDreamScripts.ListViewListOfDreamScripts)
                'cancel any pending speech
                BasicDreamScriptSpeechSpeechSynthesizerObject.SpeakAsyncCancelAll()
                ' The form closes only after a successful save; the failure paths above leave it
                ' open.
                Me.Close()

            End If


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)


        End Try

    End Sub

    ''' <summary>
    ''' Choosing the "Create..." entry opens the author form, passing "BasicDreamScript" as the
    ''' source identifier.
    ''' </summary>
    Private Sub ComboBoxAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBasicDreamScriptAuthor.SelectedIndexChanged
        Try
            If ComboBoxBasicDreamScriptAuthor.Text = "Create..." Then
                'Open a form to create a new Author object
                FormAuthor.NewAuthor("BasicDreamScript")
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Rejects an empty author and the "Create..." entry, so a real author name must be chosen
    ''' before saving.
    ''' </summary>
    Private Sub ComboBoxAuthor_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxBasicDreamScriptAuthor.Validating
        Try
            With ManagerObject

                If ComboBoxBasicDreamScriptAuthor.Text = "" Or ComboBoxBasicDreamScriptAuthor.Text = "Create..." Then
                    e.Cancel = True
                    Me.ToolTipDreamScript.Hide(Me.ComboBoxBasicDreamScriptAuthor)
                    Me.ToolTipDreamScript.Show("Please select an Author", Me.ComboBoxBasicDreamScriptAuthor, 1000)
                End If

            End With


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Rejects an empty category.
    ''' </summary>
    Private Sub TextBoxCategory_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxBasicDreamScriptCategory.Validating
        Try
            If TextBoxBasicDreamScriptCategory.Text = "" Then
                e.Cancel = True
                Me.ToolTipDreamScript.Hide(Me.TextBoxBasicDreamScriptCategory)
                Me.ToolTipDreamScript.Show("Please enter a category for the DreamScript", Me.TextBoxBasicDreamScriptCategory, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    Private Sub TextBoxBasicDreamScriptName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBasicDreamScriptName.TextChanged
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Setting the flag before validation lets a name that is already used in the list be saved to
    ''' a file. Because the object is filled before the dialog opens, _DreamScript has already
    ''' changed even if the user then cancels the file dialog.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            _ObjectSaveToFile = True

            Dim DreamScript As New DreamScript
            DreamScript = ReturnDreamScriptObjectFromFormControls()

            If DreamScript Is Nothing = False Then
                ' The suggested file name is the script name, which validation has already checked
                ' for invalid filename characters.
                Me.SaveFileDialog.FileName = DreamScript.Name

                Me.SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToDreamScriptFolder
                Me.SaveFileDialog.Filter = ManagerObject.ManagerDreamScriptFilter

                If Me.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The application version is passed along with the file name and the object.
                    ManagerObject.SaveDreamScriptToFile(Me.SaveFileDialog.FileName, DreamScript, Application.ProductVersion)
                End If

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the same TextLength that ButtonPlayText_Click compares against the trial length limit.
    ''' </summary>
    Private Sub TextBoxBasicDreamScriptText_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBasicDreamScriptText.TextChanged
        Try
            Me.ToolStripStatusLabelDreamScriptCharacterCount.Text = "DreamScript Character Count: " & TextBoxBasicDreamScriptText.TextLength

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Version.TryParse needs two to four numeric parts, so "1.0" and "1.2.3" pass but "1" or "abc"
    ''' fail. This check guards the System.Version constructor in
    ''' ReturnDreamScriptObjectFromFormControls.
    ''' </summary>
    Private Sub ComboBoxVersion_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim InputString As String = ComboBoxVersion.Text
        Dim VersionObject As System.Version = Nothing

        If System.Version.TryParse(InputString, VersionObject) = False Then
            e.Cancel = True
            Me.ToolTipDreamScript.Hide(Me.ComboBoxVersion)
            Me.ToolTipDreamScript.Show("Please enter a valid version for the DreamScript", Me.ComboBoxVersion, 1000)
        End If

    End Sub

End Class
