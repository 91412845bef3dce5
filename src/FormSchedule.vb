''' <summary>
''' Edits one Schedule: its name, author, version, lock flag and comments, plus a working list of
''' Schedule Items shown in a sortable ListView. NewItem or LoadDetailsToForm fills the fields and
''' the working list, then shows the form. The item buttons change only that working list and redraw
''' the ListView through LoadAllScheduleItemsToListView, whose first column stores each row's list
''' index so a selection still maps to the right item after sorting. ReturnScheduleFromFormControls
''' switches validation on, runs the Validating handlers and writes the controls and the list into
''' _Schedule. OK hands that Schedule to ManagerObject to add it, or to replace the entry with the
''' pre-edit name, while Save As writes it to a file. _ObjectSaveToFile is set just before the
''' Schedule is built and tells the name check whether the name must also be unique.
''' </summary>
Public Class FormSchedule
    ''' <summary>
    ''' The Schedule being edited; after LoadDetailsToForm this is the same instance the caller
    ''' passed in, and ReturnScheduleFromFormControls writes the control values straight into it.
    ''' </summary>
    Private _Schedule As New Schedule
    ''' <summary>
    ''' True when an existing Schedule was loaded; this decides whether the name check excludes the
    ''' old name and whether the creation date and author are kept rather than taken from the form.
    ''' </summary>
    Private _IsBeingEdited As Boolean
    ''' <summary>
    ''' Name at load time: the key ButtonOK uses to find and replace the Schedule in the manager's
    ''' list, and the name the uniqueness check ignores so an unchanged name still passes.
    ''' </summary>
    Private _NameBeforeBeingEdited As String
    ''' <summary>
    ''' Author, sample flag and creation date captured at load so an edit keeps them whatever the
    ''' controls show.
    ''' </summary>
    Private _Author As Author
    Private _IsASample As Boolean
    Private _DateCreated As Date
    Private _Wait As Wait
    Private _ItemToPlayType As String
    Private _ItemDreamScript As DreamScript
    Private _ItemSound As Sound
    Private _ItemScheduleList As ScheduleList
    ''' <summary>
    ''' Name of the calling form; ButtonOK refreshes FormListOfSchedules only when this is
    ''' "ListOfSchedules".
    ''' </summary>
    Private _SourceForm As String
    ''' <summary>
    ''' Set to True by Save As and False by OK just before the Schedule is built; when True,
    ''' TextBoxName_Validating only requires a non-empty name and skips the uniqueness check against
    ''' the manager's list.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    Private _IsLocked As Boolean
    ''' <summary>
    ''' Working copy of the Schedule's items that the buttons change; it is copied into
    ''' _Schedule.ScheduleItemList only when a Schedule is built, so Cancel leaves the stored
    ''' Schedule's list alone.
    ''' </summary>
    Private _ScheduleObjectScheduleItemList As New List(Of ScheduleItem)
    ''' <summary>
    ''' Keyed "FormSchedule"; ListViewListOfScheduleItems_ColumnClick uses its column and order to
    ''' reorder rows.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub FormSchedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            'Create an instance of a ListView column sorter and assign it to the ListView control.
            lvwColumnSorter = New ListViewColumnSorter("FormSchedule")
            ' Rows are reordered only by this sorter, and column 0 keeps each row's list index, so
            ' sorting never changes which item a row refers to.
            Me.ListViewListOfScheduleItems.ListViewItemSorter = lvwColumnSorter
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
            ' With CausesValidation off, moving focus between controls does not fire the
            ' Validating handlers, so the user is not blocked while typing; they run only when a
            ' Schedule is built.
            SetAllControlValidation(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Property ScheduleObjectScheduleItemList As List(Of ScheduleItem)
        Get
            Return _ScheduleObjectScheduleItemList
        End Get
        Set(value As List(Of ScheduleItem))
            _ScheduleObjectScheduleItemList = value
        End Set
    End Property

    ''' <summary>
    ''' Resets the form for a brand new Schedule: a fresh Schedule object, an empty item list, the
    ''' author list reloaded and the default name, then shows the form.
    ''' </summary>
    Public Sub NewItem(ByVal SourceForm As String)
        Try
            _IsBeingEdited = False
            _IsASample = False
            _SourceForm = SourceForm
            _Schedule = New Schedule
            Me.ScheduleObjectScheduleItemList = New List(Of ScheduleItem)
            Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxAuthor, "")
            SetAllControlValidation(False)
            PopulateDefaultValues()
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when validation fails, when the user cancels the lock question, or when an
    ''' exception is handled; otherwise it returns _Schedule filled from the controls. Callers test
    ''' for Nothing and do nothing further in that case.
    ''' </summary>
    Public Function ReturnScheduleFromFormControls() As Schedule
        Try
            SetAllControlValidation(True)
            ' ValidateChildren returns False if any Validating handler set e.Cancel, for example
            ' an empty or duplicate name, the "Create..." author entry or an unreadable version.
            If Me.ValidateChildren = True Then
                With _Schedule
                    .Name = TextBoxName.Text
                    ' When editing, the stored creation date and author are kept; for a new
                    ' Schedule the date is now and the author is looked up by the combo box text.
                    If _IsBeingEdited = True Then
                        .DateCreated = _DateCreated
                        .Author = _Author
                    Else
                        .DateCreated = Now()
                        .Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxAuthor.Text, True)
                    End If
                    ' The version text is checked by ComboBoxVersion_Validating; if it still
                    ' cannot be parsed, this constructor throws and the Catch returns Nothing.
                    .Version = New Version(ComboBoxVersion.Text)
                    .DateModified = Now()
                    ' Lock answers: Yes sets the flag, Cancel aborts the whole build with
                    ' validation switched off again, and No leaves IsLocked at whatever value
                    ' _Schedule already had.
                    If CheckBoxLocked.Checked = True Then
                        Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If lockAnswer = vbYes Then
                            .IsLocked = True
                        ElseIf lockAnswer = vbCancel Then
                            SetAllControlValidation(False)
                            Return Nothing
                        Else
                            'Do nothing
                        End If
                    Else
                        .IsLocked = False
                    End If

                    ' The global sample setting forces the flag on; otherwise the flag loaded with
                    ' the Schedule is kept, which NewItem sets to False.
                    If ManagerObject.ManagerAllObjectsAreSampleObjects = True Then
                        .IsASample = True
                    Else
                        .IsASample = _IsASample
                    End If
                    ' Clear then AddRange puts the working entries into the Schedule's own list,
                    ' so the two lists stay separate List objects holding the same item
                    ' references.
                    .ScheduleItemList.Clear()
                    .ScheduleItemList.AddRange(Me.ScheduleObjectScheduleItemList)
                    .Comments = TextBoxComments.Text
                    .IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                End With
                ' Validation is switched back off on the success path as well, so later focus
                ' changes are not blocked.
                SetAllControlValidation(False)
                Return _Schedule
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
    ''' Loads an existing Schedule into the controls and the working list, then shows the form. For
    ''' a sample Schedule it still loads after the notice; ButtonOK is what refuses to save it.
    ''' </summary>
    Public Sub LoadDetailsToForm(ByVal Schedule As Schedule, ByVal IsBeingEdited As Boolean, ByVal SourceForm As String)
        Try
            SetAllControlValidation(False)
            If Schedule.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("As this is a sample Schedule, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            _Schedule = Schedule
            _IsBeingEdited = IsBeingEdited
            _NameBeforeBeingEdited = Schedule.Name
            _Author = Schedule.Author
            _IsASample = Schedule.IsASample
            _DateCreated = Schedule.DateCreated
            ComboBoxVersion.Text = Schedule.Version.ToString
            TextBoxName.Text = Schedule.Name
            _IsLocked = Schedule.IsLocked
            CheckBoxLocked.Checked = Schedule.IsLocked
            ' The author box holds only the current author, so the author cannot be switched while
            ' editing; ReturnScheduleFromFormControls uses _Author in that case anyway.
            ComboBoxAuthor.Items.Clear()
            ComboBoxAuthor.Items.Add(_Author.Name)
            ComboBoxAuthor.Text = _Author.Name
            _SourceForm = SourceForm
            ' The working list is refilled from the Schedule's list rather than replaced by it, so
            ' removing or adding items here does not touch Schedule.ScheduleItemList until a
            ' Schedule is built.
            Me.ScheduleObjectScheduleItemList.Clear()
            Me.ScheduleObjectScheduleItemList.AddRange(Schedule.ScheduleItemList)
            TextBoxComments.Text = Schedule.Comments

            ' Save As is turned off for samples only when the manager setting asks for it; it is
            ' turned back on for every other load because the same form instance is reused.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects = True AndAlso _IsASample = True Then
                ToolStripMenuSaveAs.Enabled = False
            Else
                ToolStripMenuSaveAs.Enabled = True
            End If
            Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the single selected item under a new unique name and appends it to the working list.
    ''' The name is read from column 1, which LoadAllScheduleItemsToListView fills with the item
    ''' name.
    ''' </summary>
    Public Sub CopyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of ScheduleItem))
        Try

            Dim listviewselected As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices

            ' Exactly one row must be selected; zero or several only show the message.
            If listviewselected.Count = 0 Or listviewselected.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim StartingName As String
            For Each eachItem As ListViewItem In listviewItemList.SelectedItems
                StartingName = eachItem.SubItems(1).Text
            Next
            Dim listOfItemNames As New List(Of String)
            Dim NewItem As New ScheduleItem

            ' Every row name is collected so the generated name clashes with none of the items
            ' already in this Schedule.
            For Each eachItem As ListViewItem In listviewItemList.Items
                listOfItemNames.Add(eachItem.SubItems(1).Text)
            Next

            Dim CurrentStartingPage As String = ""
            For Each eachItem As ListViewItem In listviewItemList.SelectedItems
                CurrentStartingPage = eachItem.SubItems(1).Text
            Next
            Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(CurrentStartingPage, listOfItemNames, False)
            NewItem = New ScheduleItem
            ' The source item is found in the working list by its name, which the uniqueness
            ' checks elsewhere keep distinct within this list.
            NewItem = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(CurrentStartingPage, Me.ScheduleObjectScheduleItemList, True)

            If NewItem.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The copy is marked as not a sample, with a new creation date and the generated name,
            ' before it is appended at the end so existing row indexes stay valid.
            NewItem.IsASample = False
            NewItem.DateCreated = Now()
            NewItem.Name = NewName

            Me.ScheduleObjectScheduleItemList.Add(NewItem)
            Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the placeholder name a new Schedule starts with.
    ''' </summary>
    Private Sub PopulateDefaultValues()
        Try
            TextBoxName.Text = "ScheduleName"
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loops only over the form's direct child controls, not controls nested inside containers.
    ''' </summary>
    Private Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        Try
            For Each ctrl As Control In Me.Controls
                ctrl.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the entry at the given list index in place; RemoveAt then Insert at the same
    ''' position keeps every other item's index, which rows store in column 0.
    ''' </summary>
    Public Sub EditScheduleItemInScheduleList(ByVal ScheduleItem As ScheduleItem, ByVal IndexOfScheduleItemInScheduleItemList As Integer)
        Try
            Me.ScheduleObjectScheduleItemList.RemoveAt(IndexOfScheduleItemInScheduleItemList)
            Me.ScheduleObjectScheduleItemList.Insert(IndexOfScheduleItemInScheduleItemList, ScheduleItem)
            Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels focus loss or the build when the name is unacceptable. For a file save only
    ''' emptiness is checked; otherwise the name must also be unique in the manager's Schedule list,
    ''' where an edit ignores its own old name so keeping it passes.
    ''' </summary>
    Private Sub TextBoxName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBoxName.Validating
        Try
            If _ObjectSaveToFile = True Then
                If TextBoxName.Text = "" Then
                    e.Cancel = True
                    ToolTipSchedule.Hide(TextBoxName)
                    ToolTipSchedule.Show("Please enter a unique name for the Schedule", TextBoxName, 1000)
                End If
            Else
                If _IsBeingEdited = True Then
                    If ManagerObject.ManagerIsScheduleNameUnique(TextBoxName.Text, ManagerObject.ManagerListOfSchedules, _NameBeforeBeingEdited) = False Or TextBoxName.Text = "" Then
                        e.Cancel = True
                        ToolTipSchedule.Hide(TextBoxName)
                        ToolTipSchedule.Show("Please enter a unique name for the Schedule", TextBoxName, 1000)
                    End If
                Else
                    If ManagerObject.ManagerIsScheduleNameUnique(TextBoxName.Text, ManagerObject.ManagerListOfSchedules, "") = False Or TextBoxName.Text = "" Then
                        e.Cancel = True
                        ToolTipSchedule.Hide(TextBoxName)
                        ToolTipSchedule.Show("Please enter a unique name for the Schedule", TextBoxName, 1000)
                    End If
                End If
            End If
            ' The invalid-character check runs on every path, including Save As, because the name
            ' becomes a file name. A Char compared with Nothing is the zero character, so any
            ' other returned character cancels.
            Dim InvalidCharacter As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxName.Text)
            If InvalidCharacter <> Nothing Then
                e.Cancel = True
                ToolTipSchedule.Hide(TextBoxName)
                ToolTipSchedule.Show("Schedule name cannot contain '" & InvalidCharacter & "'", TextBoxName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the list in list order. Columns are: list index, name, start time,
    ''' end time or "N/A", item type, then the script or sound name only for those two types. For
    ''' example, an item at index 2 of type "Sound" with no end time gives "2", its name, its start,
    ''' "N/A", "Sound" and the sound's name; any other type gives a five-column row.
    ''' </summary>
    Public Sub LoadAllScheduleItemsToListView(ByVal ListView As ListView, ByVal ScheduleList As List(Of ScheduleItem))
        Try
            Dim LoadItemsToListViewList As New List(Of String)
            ListView.Items.Clear()
            ListView.BeginUpdate()
            For ScheduleItemCounter As Integer = 0 To ScheduleList.Count - 1

                LoadItemsToListViewList.Clear()
                ' The list index is stored as text in column 0; edit and remove read it back with
                ' CInt so they work on the correct item whatever order the rows are sorted in.
                LoadItemsToListViewList.Add(ScheduleItemCounter)
                LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).Name)
                LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).StartTime)
                If ScheduleList(ScheduleItemCounter).EndTimeIsSet = True Then
                    LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).EndTime)
                Else
                    LoadItemsToListViewList.Add("N/A")
                End If
                LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).ItemType)
                Select Case ScheduleList(ScheduleItemCounter).ItemType
                    Case "DreamScript"
                        LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).ItemDreamScript.Name)
                    Case "Sound"
                        LoadItemsToListViewList.Add(ScheduleList(ScheduleItemCounter).ItemSound.Name)
                End Select
                CommonActionsObject.LoadListViewItemsToListView(ListView, LoadItemsToListViewList)
            Next
            ListView.EndUpdate()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves into the manager's list and closes the form. If the Schedule cannot be built, the form
    ''' stays open for correction.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            If _IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited = True Then
                MessageBox.Show("This is a sample Schedule, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Setting this to False makes the name check demand uniqueness in the manager's list,
            ' unlike Save As.
            _ObjectSaveToFile = False
            Dim Schedule As New Schedule
            Schedule = ReturnScheduleFromFormControls()
            If Schedule Is Nothing = False Then
                If _IsBeingEdited = True Then
                    ' The replacement is located by the pre-edit name, so renaming during the edit
                    ' still replaces the correct entry.
                    ManagerObject.EditScheduleObjectInScheduleObjectList(_NameBeforeBeingEdited, Schedule, ManagerObject.ManagerListOfSchedules)

                    Select Case _SourceForm
                        Case "ListOfSchedules"
                            FormListOfSchedules.RefreshFilteredList()

                    End Select

                    ' If FormOpening is set to play this Schedule under its old name, the user may
                    ' reload it there; a clone is passed so later edits here do not change what is
                    ' loaded.
                    If FormOpening.IsScheduleToBePlayed = True AndAlso FormOpening.ScheduleNameToBePlayed = _NameBeforeBeingEdited Then
                        If MessageBox.Show("The Schedule that you have just edited is currently open for playing. Do you wish to reload this Schedule?", "Schedule", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                            FormOpening.LoadScheduleObjectDetailsToForm(Schedule.Clone)
                        End If
                    End If
                Else
                    'Adds the new Schedule to the end of the list
                    ManagerObject.ManagerAddScheduleToScheduleList(Schedule, False, True)
                    Select Case _SourceForm
                        Case "ListOfSchedules"
                            FormListOfSchedules.RefreshFilteredList()

                    End Select
                End If
                ' The Schedule list view is refreshed on both the add and edit paths, whatever
                ' form opened this one.
                FormListOfSchedules.LoadAllSchedulesToListView(FormListOfSchedules.ListViewListOfSchedules)
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Inserting at Count appends the item, so the indexes of existing rows stay unchanged.
    ''' </summary>
    Public Sub AddScheduleItemObjectToScheduleItemList(ByVal ScheduleItem As ScheduleItem)
        Try
            Dim ItemCount As Integer = Me.ScheduleObjectScheduleItemList.Count
            Me.ScheduleObjectScheduleItemList.Insert(ItemCount, ScheduleItem)
            Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCreateItem_Click(sender As Object, e As EventArgs) Handles ButtonCreateItem.Click
        Try
            ' Opens FormScheduleItem for a new item and passes this form's name as its source.
            FormScheduleItem.NewScheduleItem(True, "FormSchedule")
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
    ''' Rejects an empty author and the "Create..." entry, which is a command rather than an author.
    ''' </summary>
    Private Sub ComboBoxAuthor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxAuthor.Validating
        Try
            With ManagerObject
                If ComboBoxAuthor.Text = "" Or ComboBoxAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipSchedule.Hide(ComboBoxAuthor)
                    ToolTipSchedule.Show("Please select an Author", ComboBoxAuthor, 1000)
                End If
            End With

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxAuthor.SelectedIndexChanged
        Try
            ' Choosing "Create..." opens FormAuthor to make a new author, with "Schedule" as the
            ' source.
            If ComboBoxAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("Schedule")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Yes picks an item from the global Schedule Item list, No loads one from a file, Cancel does
    ''' nothing. Two clones of a loaded file go one to the global list and one to this Schedule, so
    ''' the two entries are separate objects.
    ''' </summary>
    Private Sub ButtonAddItem_Click(sender As Object, e As EventArgs) Handles ButtonAddItem.Click
        Try
            Dim response As DialogResult = MessageBox.Show("Do you wish to open a Schedule Item from the current list of Schedule Items?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If response = DialogResult.Yes Then 'Open Schedule Item from the list
                FormListOfScheduleItems.LoadListForSelectingScheduleItemForSchedule()

            ElseIf response = DialogResult.No Then 'Open Schedule Item from a file
                OpenFileDialog.FileName = ""
                OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleItemFolder
                OpenFileDialog.Filter = ManagerObject.ManagerScheduleItemFilter
                If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                    Dim ScheduleItemObjectFromFile As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    If ScheduleItemObjectFromFile Is Nothing = False Then
                        ' Only an object whose runtime type name is ScheduleItem is accepted;
                        ' anything else, or a failed read giving Nothing, gets the invalid-file
                        ' message.
                        If ScheduleItemObjectFromFile.GetType.Name = "ScheduleItem" Then
                            Dim ScheduleItemFromFileForList As ScheduleItem = CType(ScheduleItemObjectFromFile, ScheduleItem).Clone
                            Dim ScheduleItemFromFileForForm As ScheduleItem = CType(ScheduleItemObjectFromFile, ScheduleItem).Clone

                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this Schedule Item to the current list of Schedule Items?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If AddMessageBoxResult = DialogResult.Cancel Then
                                Exit Sub
                            End If
                            ' Yes adds the item to both the global list and this Schedule, and No
                            ' adds it only to this Schedule; each list gets its own uniqueness
                            ' check and rename offer.
                            If AddMessageBoxResult = DialogResult.Yes Then
                                'Check if the Schedule Item object's name is unique in the Schedule Item list. If not, ask to rename. If Yes, add to Schedule Item list
                                If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemFromFileForList.Name, ManagerObject.ManagerListOfScheduleItems, False, "") = False Then
                                    Dim listOfSchedulesItemNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(ManagerObject.ManagerListOfScheduleItems)
                                    Dim UniqueNewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemFromFileForList.Name, listOfSchedulesItemNames, False)

                                    If MessageBox.Show("The Schedule Item you are opening has the same name as a Schedule Item in your current list. If you wish to add this Schedule Item to your current list, it will be renamed to '" & UniqueNewName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                                        ScheduleItemFromFileForList.Name = UniqueNewName
                                    Else
                                        ' Declining the rename here stops before the item is added
                                        ' to either list.
                                        Exit Sub
                                    End If
                                End If

                                'Adds the new Schedule Item to the end of the list so as not to affect indexing
                                ManagerObject.ManagerAddScheduleItemToScheduleItemList(ScheduleItemFromFileForList, False, True)


                                'Check if the Schedule Item object's name is unique in the Schedule's item list. If not, ask to rename. If Yes, add to the Schedule's item list
                                If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemFromFileForForm.Name, Me.ScheduleObjectScheduleItemList, False, "") = False Then
                                    ' A name clash inside this Schedule is checked separately;
                                    ' declining this rename exits after the item has already been
                                    ' added to the global list.
                                    Dim OptionalGeneratedUniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemFromFileForForm.Name, ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(Me.ScheduleObjectScheduleItemList), False)
                                    If MessageBox.Show("A Schedule Item with that name already exists in the Schedule List. If you wish to add this Schedule Item to the list, it will be renamed to (" & OptionalGeneratedUniqueName & "). Do you wish to continue?", "Schedule Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                                        ScheduleItemFromFileForForm.Name = OptionalGeneratedUniqueName
                                        Me.AddScheduleItemObjectToScheduleItemList(ScheduleItemFromFileForForm)
                                    Else
                                        Exit Sub
                                    End If
                                Else
                                    Me.AddScheduleItemObjectToScheduleItemList(ScheduleItemFromFileForForm)
                                End If
                            Else
                                'Check if the Schedule Item object's name is unique in the Schedule's item list. If not, ask to rename. If Yes, add to the Schedule's item list
                                If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemFromFileForForm.Name, Me.ScheduleObjectScheduleItemList, False, "") = False Then
                                    Dim OptionalGeneratedUniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemFromFileForForm.Name, ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(Me.ScheduleObjectScheduleItemList), False)
                                    If MessageBox.Show("A Schedule Item with that name already exists in the Schedule List. If you wish to add this Schedule Item to the list, it will be renamed to (" & OptionalGeneratedUniqueName & "). Do you wish to continue?", "Schedule Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                                        ScheduleItemFromFileForForm.Name = OptionalGeneratedUniqueName
                                        Me.AddScheduleItemObjectToScheduleItemList(ScheduleItemFromFileForForm)
                                    Else
                                        Exit Sub
                                    End If
                                Else
                                    Me.AddScheduleItemObjectToScheduleItemList(ScheduleItemFromFileForForm)
                                End If
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid Schedule Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid Schedule Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the one selected item in FormScheduleItem as a clone along with its list index, so the
    ''' working entry changes only when an item is passed back, for example through
    ''' EditScheduleItemInScheduleList.
    ''' </summary>
    Private Sub ButtonEditItem_Click(sender As Object, e As EventArgs) Handles ButtonEditItem.Click
        Try

            Dim listviewselected As ListView.SelectedIndexCollection = ListViewListOfScheduleItems.SelectedIndices

            ' Zero or several selected rows only show the message.
            If listviewselected.Count = 0 Or listviewselected.Count > 1 Then
                MessageBox.Show("Please select one Schedule Item to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For Each Item In listviewselected
                'Column 0 holds the index in the list; the row differs after a column sort
                Dim ListIndex As Integer = CInt(ListViewListOfScheduleItems.Items(Item).Text)
                ' Locked items are refused when the manager's setting says locked objects cannot
                ' be opened.
                If ManagerObject.IsObjectLocked(Me.ScheduleObjectScheduleItemList(ListIndex), False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                FormScheduleItem.LoadScheduleItemDetailsToForm(Me.ScheduleObjectScheduleItemList(ListIndex).Clone(), True, "FormSchedule", True, ListIndex)
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes all selected rows from the working list after one confirmation; with nothing
    ''' selected, Yes removes nothing and only redraws.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim lvic As ListView.SelectedIndexCollection = ListViewListOfScheduleItems.SelectedIndices
            Dim counter As Integer = 0
            If MessageBox.Show("Are you sure you wish to remove the " & lvic.Count & " selected items?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                Dim ListIndices As New List(Of Integer)
                For Each RowIndex As Integer In lvic
                    'Column 0 holds the index in the list; the row differs after a column sort
                    ListIndices.Add(CInt(ListViewListOfScheduleItems.Items(RowIndex).Text))
                Next
                ' Indexes are sorted ascending and removed from the highest down, so each removal
                ' does not shift an index still waiting; for example list indexes 4, 1 and 3
                ' become 1, 3, 4 and are removed as 4, 3, 1.
                ListIndices.Sort()
                For x As Integer = ListIndices.Count - 1 To 0 Step -1
                    ManagerObject.RemoveScheduleItemObjectFromScheduleItemObjectListViaIndex(ListIndices(x), Me.ScheduleObjectScheduleItemList)
                Next
                ' The redraw renumbers column 0 from 0, matching the list after removal.
                Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the working list; the stored Schedule keeps its items until OK or Save As builds
    ''' a new one.
    ''' </summary>
    Private Sub ButtonClearItems_Click(sender As Object, e As EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the Schedule Item list?", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = vbYes Then
                Me.ScheduleObjectScheduleItemList.Clear()
                Me.LoadAllScheduleItemsToListView(Me.ListViewListOfScheduleItems, Me.ScheduleObjectScheduleItemList)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Schedule and writes it to a chosen file with the product version; it neither
    ''' closes the form nor changes the manager's Schedule list. Building still stamps DateModified
    ''' and may ask about locking.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            ' True relaxes the name check to non-empty plus valid file-name characters, so a name
            ' already used in the manager's list can still be saved to a file.
            _ObjectSaveToFile = True
            Dim Schedule As New Schedule
            Schedule = ReturnScheduleFromFormControls()
            If Schedule Is Nothing = False Then
                SaveFileDialog.FileName = Schedule.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
                SaveFileDialog.Filter = ManagerObject.ManagerScheduleFilter
                If SaveFileDialog.ShowDialog = DialogResult.OK Then
                    ManagerObject.SaveScheduleToFile(SaveFileDialog.FileName, Schedule, Application.ProductVersion)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Version.TryParse needs two to four numeric parts: "1.0" or "1.0.2" pass, while "1" or "abc"
    ''' cancel and show the tooltip.
    ''' </summary>
    Private Sub ComboBoxVersion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim VersionToCheck As String = ComboBoxVersion.Text

        Dim VersionPassed As Version = Nothing
        If Version.TryParse(VersionToCheck, VersionPassed) = False Then
            e.Cancel = True
            ToolTipSchedule.Hide(ComboBoxVersion)
            ToolTipSchedule.Show("Please enter a valid version for the Schedule", ComboBoxVersion, 1000)
        End If

    End Sub


    Private Sub ListViewListOfScheduleItems_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewListOfScheduleItems.ColumnClick
        Try
            ' Determine whether the column is the same as the last column clicked.
            If e.Column = lvwColumnSorter.SortColumn Then
                ' Reverse the current sort direction for this column.
                If lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending Then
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
            Me.ListViewListOfScheduleItems.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens on selection change; edit, copy and remove read the selection when their
    ''' buttons are clicked.
    ''' </summary>
    Private Sub ListViewListOfScheduleItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewListOfScheduleItems.SelectedIndexChanged

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' The comments text is read only when a Schedule is built, so typing here changes nothing
    ''' until OK or Save As.
    ''' </summary>
    Private Sub TextBoxComments_TextChanged(sender As Object, e As EventArgs) Handles TextBoxComments.TextChanged

    End Sub
End Class
