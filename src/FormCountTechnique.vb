' Provides the editor window for a CountTechnique: it creates a new one, or edits or copies an
' existing one, along with its ordered list of DreamScripts. NewObject or LoadObjectDetailsToForm
' fills the fields and the controls, and both show the form. ReturnObjectFromFormControls turns
' validation on, checks the controls and writes them back into the held _CountTechnique instance.
' ButtonOK_Click stores that instance in the manager's list, and the Save As menu writes it to a
' file. The DreamScript list lives in _ListOfDreamScripts, and after every change
' LoadAllDreamScriptsToListView redraws it, so the list view rows and the list indexes stay in the
' same order.
Imports System.Windows.Forms

''' <summary>
''' Holds the state of one edit session; _ObjectSaveToFile tells the name validator which save path
''' started validation.
''' </summary>
Public Class FormCountTechnique

    ''' <summary>
    ''' The instance that ReturnObjectFromFormControls fills and returns; LoadObjectDetailsToForm
    ''' replaces it with the object being edited.
    ''' </summary>
    Private _CountTechnique As New CountTechnique
    ''' <summary>
    ''' Chooses between editing the manager's list entry and adding a new entry on OK, and whether
    ''' DateCreated and Author are kept or newly set.
    ''' </summary>
    Private _IsBeingEdited As Boolean = False
    ''' <summary>
    ''' The name the object had when loaded, used as the lookup key for the edit and as the name
    ''' excluded from the uniqueness check, so keeping the same name is allowed.
    ''' </summary>
    Private _NameBeforeEdit As String
    ''' <summary>
    ''' Together with _Author, copied at load time so that an edited object keeps its original
    ''' creation date and author whatever the controls now show.
    ''' </summary>
    Private _DateCreated As Date
    Private _Author As New Author
    Private _SourceForm As String
    Private _IsASample As Boolean
    Private _IsLocked As Boolean
    ''' <summary>
    ''' Set True by Save As and False by OK just before validation runs, so TextBoxName_Validating
    ''' knows which name rules to apply.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    ''' <summary>
    ''' Index i of this list matches row i of ListViewDreamScripts, because the list view is always
    ''' rebuilt from this list in order; removal by index depends on that.
    ''' </summary>
    Private _ListOfDreamScripts As New List(Of DreamScript)
    ''' <summary>
    ''' Replacing the list through this property does not redraw the list view; the new list appears
    ''' on the next LoadAllDreamScriptsToListView call.
    ''' </summary>
    Public Property ListOfDreamScripts() As List(Of DreamScript)
        Get
            Return _ListOfDreamScripts
        End Get
        Set(ByVal value As List(Of DreamScript))
            _ListOfDreamScripts = value
        End Set
    End Property
    ''' <summary>
    ''' Toggles CausesValidation for the form's direct child controls only, since Form.Controls does
    ''' not include controls nested inside containers. Validation stays off while the user moves
    ''' around the form and is turned on only for a save.
    ''' </summary>
    Public Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)

        Try
            For Each eachControl As Control In Controls
                eachControl.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Starter values for a new object, e.g. counting 1 up to 100 with an interval of 5, which pass
    ''' ValidateStartAndEndCountAndPlayInterval as they stand.
    ''' </summary>
    Private Sub PopulateDefaultValues()

        Try
            TextBoxName.Text = "CountTechniqueName"
            TextBoxStartCount.Text = "1"
            TextBoxEndCount.Text = "100"
            CheckBoxAscending.Checked = True
            TextBoxPlayInterval.Text = "5"
            CheckBoxRandomizeDreamScript.Checked = False
            CheckBoxLocked.Checked = False
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the given DreamScript to the end of the working list and redraws the list view, so
    ''' the new item shows as the last row.
    ''' </summary>
    Public Sub AddDreamScriptObjectToCountTechniqueList(ByVal DreamScript As DreamScript)
        Try
            _ListOfDreamScripts.Add(DreamScript)
            LoadAllDreamScriptsToListView(ListViewDreamScripts)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads all of Dream Script Objects into the listview
    ''' </summary>
    ''' <param name="ListViewObject">Listview object to populate</param>
    Private Sub LoadAllDreamScriptsToListView(ByVal ListViewObject As ListView)
        ' Clears the view before refilling it, so the rows never duplicate, and each row shows
        ' only the DreamScript name.
        Try
            ListViewObject.Items.Clear()
            'Populate the listbox with the Dream Script objects
            For Each DreamScriptObject As DreamScript In _ListOfDreamScripts
                ListViewObject.Items.Add(DreamScriptObject.Name)
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copy a listview item
    ''' </summary>
    ''' <param name="listviewItemList">Listview object to process</param>
    ''' <remarks></remarks>
    Public Sub CopyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of DreamScript))

        Try
            Dim SelectionCount As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            ' Rejects both no selection and a multi-selection with the same message, so the loops
            ' below always see exactly one selected item.
            If SelectionCount.Count = 0 Or SelectionCount.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim selectedItemName As String
            For Each i As ListViewItem In listviewItemList.SelectedItems
                selectedItemName = i.Text
            Next

            ' The names already shown in the list view are the set the new name must avoid.
            Dim listOfExistingNames As New List(Of String)
            For Each j As ListViewItem In listviewItemList.Items
                listOfExistingNames.Add(j.Text)
            Next

            'Get the currently selected item name
            Dim currentSelectionName As String = ""
            For Each k As ListViewItem In listviewItemList.SelectedItems
                currentSelectionName = k.Text
            Next

            'Calculate a unique name for the copied item
            Dim newItemName As String = CommonActionsObject.CalculateAndGenerateUniqueName(currentSelectionName, listOfExistingNames, False)

            'Using the selected item name, get the object from the collection of objects
            Dim DreamScriptCopy As New DreamScript
            ' The object is found by name in the working list and cloned, so renaming and redating
            ' the copy leaves the original entry alone.
            DreamScriptCopy = ManagerObject.GetDreamScriptObjectFromDreamScriptObjectListViaName(currentSelectionName, _ListOfDreamScripts).Clone

            'Check if object is a sample object
            If DreamScriptCopy.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Set the new date created, and object name
            DreamScriptCopy.DateCreated = Now
            DreamScriptCopy.Name = newItemName

            'Add the object to the collection of objects
            ManagerObject.AddDreamScriptObjectToDreamScriptObjectList(DreamScriptCopy, _ListOfDreamScripts)

            'Load the listview
            LoadAllDreamScriptsToListView(ListViewDreamScripts)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Switching validation off on load lets the user move focus freely; the field checks run only
    ''' when a save calls ReturnObjectFromFormControls.
    ''' </summary>
    Private Sub FormCountTechnique_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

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
    ''' Resets every per-edit field and starts a new CountTechnique and an empty DreamScript list,
    ''' so nothing from an earlier edit in this reused form instance carries over. It fills the
    ''' author and wait combo boxes without the "&lt;Current Wait&gt;" choice, then shows the form.
    ''' </summary>
    Public Sub NewObject(ByVal SourceForm As String)

        Try
            _IsBeingEdited = False
            _NameBeforeEdit = ""
            _IsASample = False
            _IsLocked = False
            _SourceForm = SourceForm
            _CountTechnique = New CountTechnique
            _ListOfDreamScripts = New List(Of DreamScript)
            LoadAllDreamScriptsToListView(ListViewDreamScripts)
            PopulateDefaultValues()
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            ManagerObject.ManagerAddAllWaitsFromListToComboBox(ComboBoxWait, "", False, "")
            SetAllControlValidation(False)
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the filled object, or Nothing when validation fails or the user cancels the lock
    ''' prompt; callers must check for Nothing before saving. Validation is switched on only for
    ''' this call and switched off again on each normal return path.
    ''' </summary>
    Public Function ReturnObjectFromFormControls() As CountTechnique

        Try
            SetAllControlValidation(True)
            ' ValidateChildren fires the Validating handlers, e.g. the name, author, version and
            ' wait checks; the count and interval check runs only when all of those pass.
            If ValidateChildren() = True AndAlso ValidateStartAndEndCountAndPlayInterval() = True Then
                ' This fills the held instance in place. NewObject gives the form a fresh
                ' instance, so a new object does not reuse one loaded for editing.
                With _CountTechnique
                    .Name = TextBoxName.Text
                    .DateModified = Now.ToUniversalTime
                    ' ComboBoxVersion_Validating has already confirmed with Version.TryParse that
                    ' this text parses, so the constructor is not reached with bad text.
                    .Version = New Version(ComboBoxVersion.Text)
                    .Comments = TextBoxComments.Text
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                    ' These numbers passed the Integer checks after group separators were removed,
                    ' e.g. "1,000" became 1000 in a culture that uses a comma.
                    .StartCount = CLng(TextBoxStartCount.Text)
                    .EndCount = CLng(TextBoxEndCount.Text)
                    .CountAscending = CheckBoxAscending.Checked
                    .DreamScriptCountInterval = CLng(TextBoxPlayInterval.Text)
                    .RandomizeDreamScript = CheckBoxRandomizeDreamScript.Checked
                    ' The manager's global setting takes precedence, so the object is marked as a
                    ' sample even if the loaded object was not.
                    If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                        .IsASample = True
                    Else
                        .IsASample = _IsASample
                    End If
                    'Check if object lock state has been changed. If true, and locked is checked, show warning
                    If CheckBoxLocked.Checked = True Then
                        ' Answering No leaves IsLocked at the value the held object already had.
                        ' Cancel returns Nothing, so nothing is saved and the form stays open.
                        Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If (lockAnswer = System.Windows.Forms.DialogResult.Yes) Then
                            .IsLocked = True
                        ElseIf lockAnswer = System.Windows.Forms.DialogResult.Cancel Then
                            SetAllControlValidation(False)
                            Return Nothing
                        Else

                        End If
                    Else
                        .IsLocked = False
                    End If
                    'In the case where no changes are needed to the wait state
                    If ComboBoxWait.Text = "<Current Wait>" Then
                        .WaitBetweenCount = _CountTechnique.WaitBetweenCount
                    Else
                        .WaitBetweenCount = ManagerObject.ManagerGetWaitFromListOfWaits(ComboBoxWait.Text, True)
                    End If
                    .ListOfDreamScript = _ListOfDreamScripts
                    ' When editing, the creation date and author saved at load time are written
                    ' back, so the author combo box only displays the author. A new object gets
                    ' the current time and the author chosen in the combo box.
                    If _IsBeingEdited = True Then
                        .DateCreated = _DateCreated
                        .Author = _Author
                    Else
                        .DateCreated = Now
                        .Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                    End If
                End With
                SetAllControlValidation(False)
                Return _CountTechnique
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
    ''' Loads an existing object for editing, or for viewing when IsBeingEdited is False, and shows
    ''' the form. The held instance is the passed object itself, so the later writes in
    ''' ReturnObjectFromFormControls change that instance.
    ''' </summary>
    Public Sub LoadObjectDetailsToForm(ByVal CountTechnique As CountTechnique, ByVal IsBeingEdited As Boolean, ByVal SourceForm As String)

        Try
            ' A sample object is still loaded and shown here; ButtonOK_Click is where the save is
            ' blocked.
            If CountTechnique.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample " & CountTechnique.GetType.Name & ", any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            _CountTechnique = CountTechnique
            _IsBeingEdited = IsBeingEdited
            If _IsBeingEdited = True Then
                _NameBeforeEdit = CountTechnique.Name
            End If
            _SourceForm = SourceForm
            _IsASample = CountTechnique.IsASample
            _DateCreated = CountTechnique.DateCreated
            _Author = CountTechnique.Author
            _IsLocked = CountTechnique.IsLocked
            'Versioning
            ComboBoxVersion.Text = CountTechnique.Version.ToString
            TextBoxName.Text = CountTechnique.Name
            ' Only the object's current author is offered, matching the rule that an edited object
            ' keeps its original author.
            ComboBoxAuthor.Items.Clear()
            ComboBoxAuthor.Items.Add(CountTechnique.Author.Name)
            ComboBoxAuthor.Text = CountTechnique.Author.Name
            CheckBoxLocked.Checked = CountTechnique.IsLocked
            'Count Technique
            TextBoxStartCount.Text = CountTechnique.StartCount.ToString
            TextBoxEndCount.Text = CountTechnique.EndCount.ToString
            CheckBoxAscending.Checked = CountTechnique.CountAscending
            ' The arguments add and preselect "<Current Wait>", which lets the user keep the
            ' stored wait without choosing it again.
            ManagerObject.ManagerAddAllWaitsFromListToComboBox(ComboBoxWait, "<Current Wait>", True, "<Current Wait>")
            _ListOfDreamScripts = CountTechnique.ListOfDreamScript
            LoadAllDreamScriptsToListView(ListViewDreamScripts)
            TextBoxPlayInterval.Text = CountTechnique.DreamScriptCountInterval.ToString
            CheckBoxRandomizeDreamScript.Checked = CountTechnique.RandomizeDreamScript
            TextBoxComments.Text = CountTechnique.Comments


            ' The menu caption names the object being edited; Save As stays available unless the
            ' manager disables it for samples.
            ToolStripMenu.Text = "Save " & CountTechnique.Name
            ToolStripMenu.Enabled = True
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso CountTechnique.IsASample = True Then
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
    ''' On a save to file, only a non-empty name is required. On OK, the name must also be unique
    ''' among the manager's count techniques, ignoring _NameBeforeEdit, so an unchanged name passes.
    ''' Either path then rejects characters that are not allowed in file names.
    ''' </summary>
    Private Sub TextBoxName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxName.Validating
        Try
            If _ObjectSaveToFile = True Then
                'Save object control logic

                'Check if name text box is empty
                If TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipCountTechnique.Hide(TextBoxName)
                    ToolTipCountTechnique.Show("Please enter a unique name for the " & _CountTechnique.GetType.Name, TextBoxName, 1000)
                End If
            Else
                ' Uses Or, so both conditions are evaluated, and either a duplicate name or an
                ' empty name cancels validation.
                If ManagerObject.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(TextBoxName.Text, ManagerObject.ListOfCountTechniqueObjects, _NameBeforeEdit) = False Or TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipCountTechnique.Hide(TextBoxName)
                    ToolTipCountTechnique.Show("Please enter a unique name for the " & _CountTechnique.GetType.Name, TextBoxName, 1000)
                End If
            End If

            'Check for invalid filename characters
            Dim invalidFileCharacter As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxName.Text)
            ' The default Char value is treated as "no invalid character found"; any other value
            ' is shown in the tooltip.
            If invalidFileCharacter <> Nothing Then
                e.Cancel = True
                ToolTipCountTechnique.Hide(TextBoxName)
                ToolTipCountTechnique.Show(_CountTechnique.GetType.Name & " name cannot contain '" & invalidFileCharacter & "'", TextBoxName, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the object into the manager's in-memory list: it replaces the entry stored under
    ''' _NameBeforeEdit when editing, and appends a new entry otherwise. It then refreshes the
    ''' calling list form and closes this form.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        Try
            ' A sample object under the "cannot be edited" setting is rejected before any
            ' validation runs.
            If _IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample " & _CountTechnique.GetType.Name & ", and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Selects the name rules for saving into the list, including the uniqueness check.
            _ObjectSaveToFile = False

            Dim CountTechnique As New CountTechnique
            ' Nothing here means validation failed or the user cancelled the lock prompt, so the
            ' form stays open for correction.
            CountTechnique = ReturnObjectFromFormControls()

            If CountTechnique IsNot Nothing Then
                If _IsBeingEdited = True Then
                    ManagerObject.EditCountTechniqueObjectInCountTechniqueObjectList(_NameBeforeEdit, CountTechnique, ManagerObject.ListOfCountTechniqueObjects)
                    ' If the opening form is set to play this technique under its old name, the
                    ' user may reload it; the reload passes a Clone of the saved object rather
                    ' than the instance now held in the manager list.
                    If My.Forms.FormOpening.IsCountTechniqueToBePlayed = True AndAlso My.Forms.FormOpening.CountTechniqueNameToBePlayed = _NameBeforeEdit Then
                        If MessageBox.Show("The Count Technique that you have just edited is currently open for playing. Do you wish to reload this Count Technique?", "Count Technique", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            My.Forms.FormOpening.LoadCountTechniqueObjectDetailsToForm(CountTechnique.Clone)
                        End If
                    End If
                    ' Only the list form, identified by the source string given at open time, is
                    ' refreshed; any other source string leads to no refresh.
                    Select Case _SourceForm
                        Case "FormListOfCountTechniques"
                            My.Forms.FormListOfCountTechniques.RefreshFilteredList()
                    End Select
                Else
                    ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(CountTechnique, ManagerObject.ListOfCountTechniqueObjects)
                    Select Case _SourceForm
                        Case "FormListOfCountTechniques"
                            My.Forms.FormListOfCountTechniques.RefreshFilteredList()
                    End Select
                End If
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged

        Try
            ' Picking the "Create..." entry opens the author editor; ComboBoxAuthor_Validating
            ' stops that entry from being saved as the author.
            If ComboBoxAuthor.Text = "Create..." Then
                My.Forms.FormAuthor.NewAuthor("FormCountTechnique")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                e.Cancel = True
                ToolTipCountTechnique.Hide(ComboBoxAuthor)
                ToolTipCountTechnique.Show("Please select an Author", ComboBoxAuthor, 1000)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the validated object to a file chosen by the user, with only the non-empty name rule
    ''' applied. It does not add the object to the manager's list and does not close the form.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As System.EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            _ObjectSaveToFile = True
            Dim CountTechnique As New CountTechnique
            CountTechnique = ReturnObjectFromFormControls()
            If CountTechnique IsNot Nothing Then
                ' The object's name is the suggested file name, which the invalid file name
                ' character check in TextBoxName_Validating allows.
                SaveFileDialog.FileName = CountTechnique.Name
                SaveFileDialog.InitialDirectory = ManagerObject.FolderPathToCountTechniqueFolder
                SaveFileDialog.Filter = ManagerObject.CountTechniqueFileExtensionFilter
                If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ManagerObject.SaveCountTechniqueToFile(SaveFileDialog.FileName, CountTechnique, Application.ProductVersion)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ComboBoxVersion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVersion.Validating

        Dim versionControlString As String = ComboBoxVersion.Text
        Dim versionControl As Version = Nothing

        If Version.TryParse(versionControlString, versionControl) = False Then
            e.Cancel = True
            ToolTipCountTechnique.Hide(ComboBoxVersion)
            ToolTipCountTechnique.Show("Please enter a valid version for the " & _CountTechnique.GetType.Name, ComboBoxVersion, 1000)
        End If

    End Sub

    ''' <summary>
    ''' Checks that the start and end counts match the count direction and that the interval is not
    ''' negative, and shows a tooltip on the first field that fails. Ascending needs start &lt;=
    ''' end, e.g. 1 to 100; descending needs end &lt;= start, e.g. 100 to 1. Equal values pass in
    ''' either direction.
    ''' </summary>
    Private Function ValidateStartAndEndCountAndPlayInterval() As Boolean

        Dim StartRange As Integer
        Dim EndRange As Integer
        Dim DreamScriptCountInterval As Integer

        ' Group separators are removed first, so "1,000" parses as 1000; values outside the
        ' Integer range fail here.
        If Integer.TryParse(TextBoxStartCount.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), StartRange) = False Then
            ToolTipCountTechnique.Hide(TextBoxStartCount)
            ToolTipCountTechnique.Show("Please enter a valid integer.", TextBoxStartCount, 1000)
            Return False
        End If
        If Integer.TryParse(TextBoxEndCount.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), EndRange) = False Then
            ToolTipCountTechnique.Hide(TextBoxEndCount)
            ToolTipCountTechnique.Show("Please enter a valid integer.", TextBoxEndCount, 1000)
            Return False
        End If
        If CheckBoxAscending.Checked = True Then
            If StartRange > EndRange Then
                ToolTipCountTechnique.Hide(TextBoxStartCount)
                ToolTipCountTechnique.Show("Please enter a Start count that is not larger than the End count.", TextBoxStartCount, 1000)
                Return False
            End If
        Else
            If EndRange > StartRange Then
                ToolTipCountTechnique.Hide(TextBoxEndCount)
                ToolTipCountTechnique.Show("Please enter an End count that is not larger than the Start count.", TextBoxEndCount, 1000)
                Return False
            End If
        End If
        If Integer.TryParse(TextBoxPlayInterval.Text.Replace(My.Application.Culture.NumberFormat.NumberGroupSeparator, String.Empty), DreamScriptCountInterval) = False Then
            ToolTipCountTechnique.Hide(TextBoxPlayInterval)
            ToolTipCountTechnique.Show("Please enter a valid integer.", TextBoxPlayInterval, 1000)
            Return False
        End If
        ' Zero passes this check; only negative intervals are rejected.
        If DreamScriptCountInterval < 0 Then
            ToolTipCountTechnique.Hide(TextBoxPlayInterval)
            ToolTipCountTechnique.Show("Please enter an integer larger than 0.", TextBoxPlayInterval, 1000)
            Return False
        End If
        Return True
    End Function

    Private Sub ButtonAddItem_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAddItem.Click

        Try

            ' Opens the DreamScript list form in selection mode.
            My.Forms.FormListOfDreamScripts.LoadListForSelectingCountTechniqueDreamScript()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(sender As Object, e As System.EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewDreamScripts, _ListOfDreamScripts)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonRemoveItems_Click(sender As Object, e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try
            ' These are the selected rows' indexes, which equal indexes in _ListOfDreamScripts
            ' because the view is built from the list in order.
            Dim SelectionCount As ListView.SelectedIndexCollection = ListViewDreamScripts.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & SelectionCount.Count & " selected items?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' Removes from the last selected index down to the first, so earlier removals do
                ' not shift indexes still waiting to be removed. For example, with rows 1 and 3
                ' selected, row 3 is removed before row 1.
                For dreamScriptCounter As Integer = SelectionCount.Count - 1 To 0 Step -1
                    ManagerObject.RemoveDreamScriptObjectFromDreamScriptObjectListViaIndex(SelectionCount(dreamScriptCounter), _ListOfDreamScripts)
                Next
                ' The view is rebuilt only after all removals; until then the SelectedIndices
                ' collection still refers to the old rows.
                LoadAllDreamScriptsToListView(ListViewDreamScripts)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonClearItems_Click(sender As Object, e As System.EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the DreamScript list?", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' Empties the working list in place, and the view is rebuilt right after to match
                ' it.
                _ListOfDreamScripts.Clear()
                LoadAllDreamScriptsToListView(ListViewDreamScripts)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Only an empty wait is rejected here; any other text, including "&lt;Current Wait&gt;",
    ''' passes and is resolved in ReturnObjectFromFormControls.
    ''' </summary>
    Private Sub ComboBoxWait_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxWait.Validating
        Try
            If ComboBoxWait.Text = "" Then
                e.Cancel = True
                ToolTipCountTechnique.Hide(ComboBoxWait)
                ToolTipCountTechnique.Show("Please select a Wait for the Count Technique", ComboBoxWait, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxPlayInterval_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxPlayInterval.TextChanged

    End Sub

    Private Sub TextBoxName_TextChanged(sender As Object, e As System.EventArgs) Handles TextBoxName.TextChanged

    End Sub
End Class
