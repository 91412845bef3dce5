Imports System.ComponentModel
''' <summary>
''' Edits one ScheduleList. The form works on its own copy of the item list, and writes it back into
''' the ScheduleList object only when ReturnScheduleListFromFormControls succeeds. NewScheduleList
''' or LoadScheduleListObjectDetailsToForm must run before the form is shown, because they set the
''' mode fields that the save, Save As and validation code read later.
''' </summary>
Public Class FormScheduleList
    ''' <summary>
    ''' ReturnScheduleListFromFormControls writes the edits into this object and returns it. When a
    ''' list is loaded for editing, this field holds the caller's own object, so the caller sees the
    ''' changes.
    ''' </summary>
    Private _ScheduleList As New ScheduleList()
    Private _IsScheduleListBeingEdited As Boolean = False
    ''' <summary>
    ''' Holds the name at load time. The name check passes it to the uniqueness test,
    ''' SaveEditedScheduleList uses it to find the stored list, and ButtonOK_Click compares it with
    ''' the list now open for playing.
    ''' </summary>
    Private _StringScheduleListNameBeforeEdit As String
    ''' <summary>
    ''' Author captured at load. An edit keeps this author instead of reading the combo box, which
    ''' in edit mode only holds this one name.
    ''' </summary>
    Private _ScheduleListAuthor As Author
    Private _SourceForm As String
    Private _IsScheduleListASample As Boolean
    ''' <summary>
    ''' Creation date captured at load, so saving an edit keeps the original creation date while
    ''' DateModified moves on.
    ''' </summary>
    Private _ScheduleListDateCreated As Date
    ''' <summary>
    ''' Switches TextBoxScheduleListName_Validating between two modes. When True (Save As), the name
    ''' only needs to be non-empty. When False (OK), it must also be unique among stored
    ''' ScheduleLists.
    ''' </summary>
    Private _ObjectSaveToFile As Boolean
    Private _IsLocked As Boolean


    Private Sub FormScheduleList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The title joins the product name, the product version and the registration message,
            ' with no separator before the message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)

            ' Validation starts switched off so that moving focus between controls never raises
            ' the Validating tooltips. It is switched on only while
            ' ReturnScheduleListFromFormControls runs ValidateChildren.
            Call Me.SetAllControlValidation(False)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private _ScheduleListObjectScheduleListItemList As New List(Of ScheduleListItem)
    ''' <summary>
    ''' Working list of items shown in the list view. The add, edit, remove, copy and clear handlers
    ''' change this list. ReturnScheduleListFromFormControls copies it into ItemList, so the
    ''' ScheduleList's own ItemList stays unchanged until a save.
    ''' </summary>
    Public Property ScheduleListObjectScheduleListItemList() As List(Of ScheduleListItem)
        Get
            Return _ScheduleListObjectScheduleListItemList
        End Get
        Set(value As List(Of ScheduleListItem))
            _ScheduleListObjectScheduleListItemList = value
        End Set
    End Property
    ''' <summary>
    ''' Prepares the form for a new ScheduleList. It loads the authors into the combo box, starts
    ''' with an empty item list and clears the edit and sample flags. Because the edit flag is
    ''' False, a later save stamps a fresh creation date and takes the author from the combo box.
    ''' </summary>
    Public Sub NewScheduleList(ByVal SourceForm As String)
        Try

            ManagerObject.ManagerLoadAuthorsToComboBox(ComboBoxScheduleListAuthor, "")
            _ScheduleListObjectScheduleListItemList = New List(Of ScheduleListItem)

            _SourceForm = SourceForm
            _IsScheduleListASample = False
            _IsScheduleListBeingEdited = False
            Call PopulateDefaultValues()
            Call Me.SetAllControlValidation(False)
            Me.Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The default name is only a starting value. The name check still rejects it on OK if a stored
    ''' ScheduleList already has that name.
    ''' </summary>
    Private Sub PopulateDefaultValues()
        Try
            TextBoxScheduleListName.Text = "ScheduleListName"

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces an item at a known index and lets it move at the same time. Removal comes first, so
    ''' the insert position is looked up in the shortened list. For example, with [A,B,C], editing B
    ''' (index 1) to sit before C gives [A,C]; C is at 1, so the result is [A,B',C]. Passing "End Of
    ''' ScheduleList" appends the item at the end.
    ''' </summary>
    Public Sub EditScheduleListItemInScheduleListList(ByVal ScheduleListItem As ScheduleListItem, ByVal IndexOfScheduleListItemInScheduleListIemList As Integer, ByVal StringNameOfBeforeScheduleListItem As String)
        Try
            ScheduleListObjectScheduleListItemList.RemoveAt(IndexOfScheduleListItemInScheduleListIemList)
            Dim iAddPosition As Integer
            ' "End Of ScheduleList" is a marker value, not an item name; it maps to Count, which
            ' is the append position.
            If StringNameOfBeforeScheduleListItem = "End Of ScheduleList" Then
                iAddPosition = ScheduleListObjectScheduleListItemList.Count
            Else
                iAddPosition = ManagerObject.ManagerGetIndexOfScheduleListItemInScheduleListItemList(StringNameOfBeforeScheduleListItem, ScheduleListObjectScheduleListItemList)
            End If
            ScheduleListObjectScheduleListItemList.Insert(iAddPosition, ScheduleListItem)
            ' The list view is rebuilt from the list after every change, so row numbers always
            ' match list indices.
            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Loads an existing ScheduleList into the controls. A sample only triggers a notice here;
    ''' ButtonOK_Click is where the save is actually blocked. The argument object itself is kept in
    ''' _ScheduleList, while its items are copied into a new working list.
    ''' </summary>
    Public Sub LoadScheduleListObjectDetailsToForm(ByVal ScheduleList As ScheduleList, ByVal IsBeingEdited As Boolean, ByVal SourceForm As String)
        Try
            If ScheduleList.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited Then MessageBox.Show("As this is a sample ScheduleList, any changes cannot be saved", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Validation is turned off before controls are filled in, so setting text and radio
            ' buttons does not raise Validating handlers.
            Call SetAllControlValidation(False)

            _ScheduleList = ScheduleList
            _IsScheduleListBeingEdited = IsBeingEdited
            _StringScheduleListNameBeforeEdit = ScheduleList.Name
            _SourceForm = SourceForm
            _IsScheduleListASample = ScheduleList.IsASample
            _ScheduleListDateCreated = ScheduleList.DateCreated
            _IsLocked = ScheduleList.IsLocked
            ' A new list is filled with AddRange, so adding or removing items on the form does not
            ' change ScheduleList.ItemList before a save.
            ScheduleListObjectScheduleListItemList = New List(Of ScheduleListItem)
            _ScheduleListAuthor = ScheduleList.Author
            ComboBoxVersion.Text = ScheduleList.Version.ToString()
            ScheduleListObjectScheduleListItemList.AddRange(ScheduleList.ItemList)

            ComboBoxScheduleListAuthor.Items.Clear()
            ' In edit mode the combo box holds only the current author, because an edit keeps
            ' _ScheduleListAuthor whatever the combo box shows.
            ComboBoxScheduleListAuthor.Items.Add(ScheduleList.Author.Name)
            ComboBoxScheduleListAuthor.Text = ScheduleList.Author.Name
            TextBoxScheduleListName.Text = ScheduleList.Name
            ' Checking either radio button makes RadioButtonSelectStartTime raise CheckedChanged,
            ' which enables or disables the date, time and Start Now controls to match.
            If ScheduleList.IsStartTimeDerivedFromPlayButton Then
                RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True

            Else
                RadioButtonSelectStartTime.Checked = True
                DateTimePickerStartDate.Value = New Date(ScheduleList.StartTime.Year, ScheduleList.StartTime.Month, ScheduleList.StartTime.Day, ScheduleList.StartTime.Hour, ScheduleList.StartTime.Minute, ScheduleList.StartTime.Second)
                DateTimePickerStartTime.Value = New Date(ScheduleList.StartTime.Year, ScheduleList.StartTime.Month, ScheduleList.StartTime.Day, ScheduleList.StartTime.Hour, ScheduleList.StartTime.Minute, ScheduleList.StartTime.Second)
            End If


            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
            CheckBoxLocked.Checked = ScheduleList.IsLocked
            TextBoxScheduleListComments.Text = ScheduleList.Comments
            ' Save As is turned off for samples only when the manager setting asks for it;
            ' otherwise it is turned back on, so a setting left over from a previous load does not
            ' carry over.
            If ManagerObject.ManagerSaveAsMenuIsDisabledFromSampleObjects AndAlso ScheduleList.IsASample Then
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
    ''' Sets CausesValidation on the form's direct child controls only. The Controls collection does
    ''' not include controls nested inside containers, so those keep their own setting.
    ''' </summary>
    Public Sub SetAllControlValidation(ByVal BooleanValueToSet As Boolean)
        Try

            For Each ctl As Control In Me.Controls
                ctl.CausesValidation = BooleanValueToSet
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list view rows from the given list. Each row holds the zero-based index, the
    ''' name, the type, and a target name that depends on the type. A type not listed in the Select
    ''' Case gets only the first three columns.
    ''' </summary>
    Public Sub LoadAllScheduleListItemsToListView(ByVal ListView As ListView, ByVal ScheduleListItemList As List(Of ScheduleListItem))
        Try
            ' One string list is reused for every row and cleared before each row is built.
            Dim listviewitemtext As New List(Of String)
            ' Clearing before BeginUpdate means the emptied view may repaint once before the new
            ' rows are added.
            ListView.Items.Clear()
            ListView.BeginUpdate()
            For i = 0 To ScheduleListItemList.Count - 1
                listviewitemtext.Clear()
                ' The index is stored as text, so column 0 shows the list position; CopyListItem
                ' reads the name from column 1.
                listviewitemtext.Add(i)
                listviewitemtext.Add(ScheduleListItemList(i).Name)
                listviewitemtext.Add(ScheduleListItemList(i).Type)
                Select Case ScheduleListItemList(i).Type
                    Case "DreamScript"
                        listviewitemtext.Add(ScheduleListItemList(i).DreamScript.Name)
                    Case "Sound"
                        listviewitemtext.Add(ScheduleListItemList(i).Sound.Name)
                    Case "Wait"
                        listviewitemtext.Add(ScheduleListItemList(i).Wait.Name)
                    ' Loop and Stop items show the name of the item they refer to.
                    ' ButtonRemoveItems_Click checks these names before deleting an item.
                    Case "Loop"
                        listviewitemtext.Add(ScheduleListItemList(i).LoopScheduleListItemName)
                    Case "Stop ScheduleList Item"
                        listviewitemtext.Add(ScheduleListItemList(i).StopScheduleListItemName)
                End Select
                CommonActionsObject.LoadListViewItemsToListView(ListView, listviewitemtext)
            Next
            ListView.EndUpdate()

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
    ''' Runs validation and, if it passes, writes the control values into _ScheduleList and returns
    ''' that object. It returns Nothing if validation fails, if the user cancels the lock question,
    ''' or if an exception occurs. Every path that returns turns validation back off first.
    ''' </summary>
    Public Function ReturnScheduleListFromFormControls() As ScheduleList
        Try
            Dim ScheduleList As ScheduleList
            ' Validation must be on before ValidateChildren so that the name, author and version
            ' Validating handlers take part.
            Call Me.SetAllControlValidation(True)

            ' ValidateChildren returns False when any Validating handler sets e.Cancel. That
            ' handler's tooltip then tells the user what to fix.
            If Me.ValidateChildren Then
                ScheduleList = _ScheduleList
                ScheduleList.Name = TextBoxScheduleListName.Text
                ScheduleList.Comments = TextBoxScheduleListComments.Text
                ScheduleList.IsCreatedFromBetaVersion = ManagerObject.ManagerIsBetaVersion
                ' Only reached after validation succeeds; ComboBoxVersion_Validating accepts only
                ' text that Version.TryParse can read.
                ScheduleList.Version = New Version(ComboBoxVersion.Text)


                ' A global setting can force every saved object to be a sample. Otherwise the flag
                ' recorded at load is kept, and a new list is never a sample.
                If ManagerObject.ManagerAllObjectsAreSampleObjects Then ScheduleList.IsASample = True Else ScheduleList.IsASample = _IsScheduleListASample

                If CheckBoxLocked.Checked = True Then
                    ' Answering No leaves IsLocked as it was on the object; only Yes sets it, and
                    ' Cancel abandons the whole save.
                    Dim lockAnswer As DialogResult = MessageBox.Show("You have selected to lock this object. If this object is locked, it cannot be edited. Are you sure you wish to lock this object?", "Locked", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If lockAnswer = Windows.Forms.DialogResult.Yes Then
                        ScheduleList.IsLocked = True
                    ElseIf lockAnswer = Windows.Forms.DialogResult.Cancel Then
                        Call Me.SetAllControlValidation(False)
                        Return Nothing
                    End If
                Else
                    ScheduleList.IsLocked = False
                End If
                ScheduleList.DateModified = Now()
                ' An edit keeps the creation date and author captured at load. A new list gets the
                ' current time and the author looked up from the combo box text.
                If _IsScheduleListBeingEdited Then
                    ScheduleList.DateCreated = _ScheduleListDateCreated
                    ScheduleList.Author = _ScheduleListAuthor
                Else
                    ScheduleList.DateCreated = Now()
                    ScheduleList.Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(ComboBoxScheduleListAuthor.Text, True)
                End If

                If RadioButtonStartTimeWhenPlayButtonIsPressed.Checked Then
                    ' When the list starts from the Play button, Date.MinValue fills the start
                    ' time because that time is not used.
                    ScheduleList.StartTime = Date.MinValue
                    ScheduleList.IsStartTimeDerivedFromPlayButton = True
                Else
                    ScheduleList.IsStartTimeDerivedFromPlayButton = False
                    ' Combines the day from the date picker with the time from the time picker.
                    ' For example, if the time picker shows 14:30:00, the list starts at 14:30 on
                    ' the day chosen in the date picker.
                    ScheduleList.StartTime = DateTimePickerStartDate.Value.Date + DateTimePickerStartTime.Value.TimeOfDay
                End If
                ScheduleList.IsEndTimeDerivedFromAfterScheduleListHasFinishedPlaying = True
                ' A fresh list is assigned and filled, so later changes to the working list do not
                ' alter the ItemList of the returned object.
                ScheduleList.ItemList = New List(Of ScheduleListItem)
                ScheduleList.ItemList.AddRange(ScheduleListObjectScheduleListItemList)
                Call Me.SetAllControlValidation(False)
                Return ScheduleList

            Else
                Call Me.SetAllControlValidation(False)
                Return Nothing
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves and closes. Samples are refused first when the manager setting forbids editing them.
    ''' Setting _ObjectSaveToFile to False makes the name check require uniqueness among stored
    ''' ScheduleLists. If validation fails, the form stays open.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            If _IsScheduleListASample AndAlso ManagerObject.ManagerSampleFilesCannotBeEdited Then
                MessageBox.Show("This is a sample ScheduleList, and cannot be edited", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _ObjectSaveToFile = False
            Dim ScheduleList As New ScheduleList()
            ScheduleList = ReturnScheduleListFromFormControls()

            If ScheduleList IsNot Nothing Then
                If _IsScheduleListBeingEdited Then
                    ' The edited list is stored under the name it had at load, which lets a rename
                    ' find the existing entry.
                    ManagerObject.SaveEditedScheduleList(ScheduleList, False, _StringScheduleListNameBeforeEdit, True)
                    TextBoxScheduleListName.Text = _StringScheduleListNameBeforeEdit
                    ' The list form's filtered view is refreshed only when it opened this form;
                    ' the full list view below is reloaded in every case.
                    Select Case _SourceForm
                        Case "ListOfScheduleLists"
                            FormListOfScheduleLists.RefreshFilteredList()
                    End Select
                    ' The old name is compared because the list now open for playing was opened
                    ' under that name. Passing a clone gives the player its own copy of the saved
                    ' list.
                    If FormOpening.IsScheduleListToBePlayed AndAlso FormOpening.ScheduleListNameToBePlayed = _StringScheduleListNameBeforeEdit Then
                        If MessageBox.Show("The ScheduleList that you have just edited is currently open for playing. Do you wish to reload this ScheduleList?", "ScheduleList", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            FormOpening.LoadScheduleListObjectDetailsToForm(ScheduleList.Clone())
                        End If
                    End If
                Else
                    ' A new list is added to the manager's collection. The uniqueness check during
                    ' validation already rejected names that are taken.
                    ManagerObject.ManagerAddScheduleListToScheduleListList(ScheduleList, False, True)
                    Select Case _SourceForm
                        Case "ListOfScheduleLists"
                            FormListOfScheduleLists.RefreshFilteredList()
                    End Select
                End If
                FormListOfScheduleLists.LoadAllScheduleListsToListView(FormListOfScheduleLists.ListViewListOfScheduleLists)
                Me.Close()

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts an item before the named item, or appends it when given "End Of ScheduleList". The
    ''' list view is then rebuilt from the list.
    ''' </summary>
    Public Sub AddScheduleListItemObjectToScheduleListList(ByVal ScheduleListItem As ScheduleListItem, ByVal StringNameOfBeforeScheduleListItem As String)
        Try
            Dim iAddPosition As Integer
            If StringNameOfBeforeScheduleListItem = "End Of ScheduleList" Then
                iAddPosition = ScheduleListObjectScheduleListItemList.Count
            Else
                iAddPosition = ManagerObject.ManagerGetIndexOfScheduleListItemInScheduleListItemList(StringNameOfBeforeScheduleListItem, ScheduleListObjectScheduleListItemList)
            End If
            ScheduleListObjectScheduleListItemList.Insert(iAddPosition, ScheduleListItem)
            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the list to a file of the user's choice. Setting _ObjectSaveToFile to True makes the
    ''' name check require only a non-empty name. Note that ReturnScheduleListFromFormControls still
    ''' writes the values into _ScheduleList, even if the file dialog is then cancelled.
    ''' </summary>
    Private Sub ToolStripMenuSaveAs_Click(sender As Object, e As EventArgs) Handles ToolStripMenuSaveAs.Click
        Try
            _ObjectSaveToFile = True
            Dim ScheduleList As New ScheduleList()
            ScheduleList = ReturnScheduleListFromFormControls()
            If ScheduleList IsNot Nothing Then

                SaveFileDialog.FileName = ScheduleList.Name
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleListFolder
                SaveFileDialog.Filter = ManagerObject.ManagerScheduleListFilter
                ' The running product version is passed along with the file name and the
                ' ScheduleList.
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then ManagerObject.SaveScheduleListToFile(SaveFileDialog.FileName, ScheduleList, Application.ProductVersion)

            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Both branches reject an empty name; only the OK path also checks uniqueness. The
    ''' invalid-character check runs last, so its tooltip replaces any earlier one. Hide is called
    ''' before each Show so that a repeated failure shows the tooltip again.
    ''' </summary>
    Private Sub TextBoxScheduleListName_Validating(sender As Object, e As CancelEventArgs) Handles TextBoxScheduleListName.Validating
        Try
            ' ***** Check for invalid characters for a Windows filename *****
            Dim CharacterInvalid As Char = CommonActionsObject.GetInvalidFilenameCharactersFromString(TextBoxScheduleListName.Text)

            If _ObjectSaveToFile Then
                If TextBoxScheduleListName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleList.Hide(TextBoxScheduleListName)
                    ToolTipScheduleList.Show("Please enter a unique name for the ScheduleList", TextBoxScheduleListName, 1000)
                End If
            Else
                ' The edit flag and the name from load let the unique-name test treat an unchanged
                ' name on an edited list differently from a clash with another list. Or evaluates
                ' both sides every time.
                If Not ManagerObject.ManagerIsScheduleListNameUnique(TextBoxScheduleListName.Text, _IsScheduleListBeingEdited, _StringScheduleListNameBeforeEdit) Or TextBoxScheduleListName.Text = "" Then
                    e.Cancel = True
                    ToolTipScheduleList.Hide(TextBoxScheduleListName)
                    ToolTipScheduleList.Show("Please enter a unique name for the ScheduleList", TextBoxScheduleListName, 1000)
                End If
            End If

            ' Comparing a Char with Nothing compares it with the default character, so any other
            ' returned value counts as an invalid character found in the name.
            If CharacterInvalid <> Nothing Then
                e.Cancel = True
                ToolTipScheduleList.Hide(TextBoxScheduleListName)
                ToolTipScheduleList.Show("ScheduleList name cannot contain '" & CharacterInvalid & "'", TextBoxScheduleListName, 1000)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The date and time pickers and Start Now are usable only when an explicit start time is
    ''' chosen. In a radio group, checking either button changes this button's state and raises this
    ''' handler.
    ''' </summary>
    Private Sub RadioButtonSelectStartTime_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSelectStartTime.CheckedChanged
        Try
            DateTimePickerStartDate.Enabled = RadioButtonSelectStartTime.Checked
            DateTimePickerStartTime.Enabled = RadioButtonSelectStartTime.Checked
            ButtonStartNow.Enabled = RadioButtonSelectStartTime.Checked
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Offers two sources. Yes opens the list of existing items to pick one for this ScheduleList.
    ''' No deserializes an item file and adds it here. Cancel does nothing. For a file, the user
    ''' also chooses whether to add the item to the global list of items as well.
    ''' </summary>
    Private Sub ButtonAddScheduleListItem_Click(sender As Object, e As EventArgs) Handles ButtonAddScheduleListItem.Click
        Try
            Dim answer As DialogResult = MessageBox.Show("Do you wish to open a ScheduleList Item from the current list of ScheduleList Items?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If answer = Windows.Forms.DialogResult.Yes Then
                FormListOfScheduleListItems.LoadListForSelectingScheduleListItemForScheduleList()
            ElseIf answer = Windows.Forms.DialogResult.No Then

                OpenFileDialog.FileName = ""
                OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleListItemFolder
                OpenFileDialog.Filter = ManagerObject.ManagerScheduleListItemFilter
                If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim objects As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                    If objects IsNot Nothing Then
                        ' The check is on the runtime type name, so any other deserialized object
                        ' is rejected with the same message as a failed load.
                        If objects.GetType().Name = "ScheduleListItem" Then
                            ' Two separate clones are made: the first may go into the global list
                            ' and the second into this ScheduleList, so renaming one does not
                            ' rename the other.
                            Dim LoadedScheduleListItemObject As ScheduleListItem = CType(objects, ScheduleListItem).Clone
                            Dim ObjectScheduleListItem As ScheduleListItem = CType(objects, ScheduleListItem).Clone

                            Dim AddMessageBoxResult As DialogResult = MessageBox.Show("Do you wish to add this ScheduleList Item to the current list of ScheduleList Items?", "Add", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                                Exit Sub
                            End If
                            If AddMessageBoxResult = Windows.Forms.DialogResult.Yes Then
                                ' This rename only affects the copy added to the global list. It
                                ' is checked against global names, so the copy added here keeps
                                ' the original name unless it clashes inside this ScheduleList.
                                If Not ManagerObject.ManagerIsScheduleListItemNameUnique(LoadedScheduleListItemObject.Name, False, "") Then
                                    Dim listNameOfScheduleListItems As List(Of String) = ManagerObject.ManagerGetListOfScheduleListItemNames()
                                    Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(LoadedScheduleListItemObject.Name, listNameOfScheduleListItems, False)
                                    If MessageBox.Show("The ScheduleList Item you are opening has the same name as a ScheduleList Item in your current list. If you wish to add this ScheduleList Item to your current list, it will be renamed to '" & UniqueName & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        LoadedScheduleListItemObject.Name = UniqueName
                                    Else
                                        Exit Sub
                                    End If
                                End If
                                ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(LoadedScheduleListItemObject, False, True)

                                ' Name clashes inside this ScheduleList are checked separately
                                ' from the global list. A clash leads to a generated unique name
                                ' offered to the user, and the item is appended at the end of the
                                ' list.
                                If Not ManagerObject.ManagerIsScheduleListItemNameUnique(ObjectScheduleListItem.Name, "", ScheduleListObjectScheduleListItemList) Then
                                    Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ObjectScheduleListItem.Name, ManagerObject.ManagerGetListOfScheduleListItemNamesFromAScheduleListItemList(ScheduleListObjectScheduleListItemList), False)
                                    If MessageBox.Show("A ScheduleList Item with that name already exists in the ScheduleList List. If you wish to add this ScheduleList Item to the list, it will be renamed to (" & UniqueName & "). Do you wish to continue?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        ObjectScheduleListItem.Name = UniqueName
                                        AddScheduleListItemObjectToScheduleListList(ObjectScheduleListItem, "End Of ScheduleList")
                                    Else
                                        Exit Sub
                                    End If
                                Else
                                    AddScheduleListItemObjectToScheduleListList(ObjectScheduleListItem, "End Of ScheduleList")
                                End If
                            Else
                                ' Same local clash check as above, for the case where the item is
                                ' added only to this ScheduleList and not to the global list.
                                If Not ManagerObject.ManagerIsScheduleListItemNameUnique(ObjectScheduleListItem.Name, Nothing, ScheduleListObjectScheduleListItemList) Then
                                    Dim uniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ObjectScheduleListItem.Name, ManagerObject.ManagerGetListOfScheduleListItemNamesFromAScheduleListItemList(ScheduleListObjectScheduleListItemList), False)
                                    If MessageBox.Show("A ScheduleList Item with that name already exists in the ScheduleList List. If you wish to add this ScheduleList Item to the list, it will be renamed to (" & uniqueName & "). Do you wish to continue?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        ObjectScheduleListItem.Name = uniqueName
                                        AddScheduleListItemObjectToScheduleListList(ObjectScheduleListItem, "End Of ScheduleList")
                                    Else
                                        Exit Sub
                                    End If
                                Else
                                    AddScheduleListItemObjectToScheduleListList(ObjectScheduleListItem, "End Of ScheduleList")
                                End If
                            End If
                        Else
                            MessageBox.Show("The selected file is not a valid ScheduleList Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleList Item file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub TextBoxScheduleListName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxScheduleListName.TextChanged
        Try

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one selected row is required. Locked items are refused according to the manager
    ''' setting. A clone is handed to the item form together with the row index and this form's
    ''' name, so the entry in the list stays unchanged while it is edited elsewhere.
    ''' </summary>
    Private Sub ButtonEditItem_Click(sender As Object, e As EventArgs) Handles ButtonEditItem.Click
        Try
            Dim indices As ListView.SelectedIndexCollection = ListViewListOfScheduleListItems.SelectedIndices
            If indices.Count = 0 Or indices.Count > 1 Then
                MessageBox.Show("Please select one ScheduleList Item to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For Each index As Object In indices
                ' The index is converted to a string and used as the list index, relying on the
                ' language's implicit conversion back to Integer.
                Dim ActualObject As ScheduleListItem = ScheduleListObjectScheduleListItemList(index.ToString())
                If ManagerObject.IsObjectLocked(ActualObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(ScheduleListObjectScheduleListItemList(index.ToString()).Clone(), True, True, index.ToString(), "FormScheduleList")
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Names are collected before anything is removed, because removing items shifts the selected
    ''' indices. Each name is then removed in reverse order of selection.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim indices As ListView.SelectedIndexCollection = ListViewListOfScheduleListItems.SelectedIndices
            Dim selectedNames As New List(Of String)
            For Each selectedIndex As Integer In indices
                selectedNames.Add(ScheduleListObjectScheduleListItemList(selectedIndex).Name)
            Next

            Dim iLoopScheduleListCount As Integer = 0
            Dim iStopScheduleListCount As Integer = 0
            If MessageBox.Show("Are you sure you wish to remove the " & indices.Count & " selected items?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For index = selectedNames.Count - 1 To 0 Step -1
                    Dim itemName As String = selectedNames(index)

                    ' Counts Loop and Stop items that point at this item by name. Removing the
                    ' item alone would leave those items pointing at a name that no longer exists.
                    iLoopScheduleListCount = ManagerObject.ManagerIsScheduleListItemReferencedAsALoopScheduleListItem(itemName, ScheduleListObjectScheduleListItemList)
                    iStopScheduleListCount = ManagerObject.ManagerIsScheduleListItemReferencedAsAStopScheduleListItem(itemName, ScheduleListObjectScheduleListItemList)
                    If iLoopScheduleListCount > 0 Or iStopScheduleListCount > 0 Then
                        ' Only Yes removes the item along with the items referring to it. No or
                        ' Cancel keeps this item and moves on to the next selected name.
                        If MessageBox.Show(itemName & " is referenced by " & iLoopScheduleListCount & " loop item(s) and " & iStopScheduleListCount & " Stop ScheduleList Item(s). If you continue, these item(s) will be removed. Do you wish to continue?", "Referenced", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If iLoopScheduleListCount > 0 Then ManagerObject.ManagerRemoveLoopScheduleListItemsReferencingAScheduleListItem(itemName, ScheduleListObjectScheduleListItemList)
                            If iStopScheduleListCount > 0 Then ManagerObject.ManagerRemoveStopScheduleListItemsReferencingAScheduleListItem(itemName, ScheduleListObjectScheduleListItemList)
                            ManagerObject.ManagerRemoveScheduleListItemsInScheduleListItemList(itemName, ScheduleListObjectScheduleListItemList)
                        End If
                    Else
                        ManagerObject.ManagerRemoveScheduleListItemsInScheduleListItemList(itemName, ScheduleListObjectScheduleListItemList)
                    End If

                Next
                ' The view is rebuilt once after all removals, which also renumbers the index
                ' column.
                LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonClearItems_Click(sender As Object, e As EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the ScheduleList Item list?", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' Only the working list is emptied; the ScheduleList's ItemList changes only when
                ' a save copies this list into it.
                ScheduleListObjectScheduleListItemList.Clear()
                LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub RadioButtonStartTimeWhenPlayButtonIsPressed_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonStartTimeWhenPlayButtonIsPressed.CheckedChanged

    End Sub

    Private Sub ButtonCreateItem_Click(sender As Object, e As EventArgs) Handles ButtonCreateItem.Click
        Try
            ' Opens the item form for a new item with an empty string argument. This form only
            ' refreshes its own list when an item is added through the public methods above.
            FormScheduleListItem.NewScheduleListItem(True, "")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' "Create..." is an action entry in the combo box, not an author, so it is rejected together
    ''' with an empty choice.
    ''' </summary>
    Private Sub ComboBoxScheduleListAuthor_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxScheduleListAuthor.Validating
        Try
            With ManagerObject
                If ComboBoxScheduleListAuthor.Text = "" Or ComboBoxScheduleListAuthor.Text = "Create..." Then
                    e.Cancel = True
                    ToolTipScheduleList.Hide(ComboBoxScheduleListAuthor)
                    ToolTipScheduleList.Show("Please select an Author", ComboBoxScheduleListAuthor, 1000)
                End If
            End With
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxScheduleListAuthor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxScheduleListAuthor.SelectedIndexChanged
        Try
            ' Choosing "Create..." opens the author form for a new author, with "ScheduleList" as
            ' the argument.
            If ComboBoxScheduleListAuthor.Text = "Create..." Then
                FormAuthor.NewAuthor("ScheduleList")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Appends a copy of the single selected item under a unique name. The new name is computed
    ''' against the names in column 1 of the view, which match the list because the view is always
    ''' rebuilt from it. The lookup uses the form's own list, not the itemArray argument.
    ''' </summary>
    Public Sub CopyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of ScheduleListItem))
        Try

            Dim indices As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            ' Or evaluates both counts; anything other than one selected row shows the message.
            If indices.Count = 0 Or indices.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim CopyItemList As New List(Of String)
            Dim objectScheduleListItem As New ScheduleListItem()

            For Each Item As ListViewItem In listviewItemList.Items
                CopyItemList.Add(Item.SubItems(1).Text)
            Next
            Dim CopyItemName As String = ""
            ' With exactly one row selected, this loop runs once and picks up that row's name.
            For Each Item As ListViewItem In listviewItemList.SelectedItems
                CopyItemName = Item.SubItems(1).Text
            Next

            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(CopyItemName, CopyItemList, False)
            objectScheduleListItem = New ScheduleListItem()
            objectScheduleListItem = ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(CopyItemName, ScheduleListObjectScheduleListItemList, True)
            ' Samples may not be copied when the manager setting forbids it; otherwise the copy is
            ' marked as not a sample and gets the current time as its creation date.
            If objectScheduleListItem.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                objectScheduleListItem.IsASample = False
            End If
            objectScheduleListItem.DateCreated = Now()
            objectScheduleListItem.Name = UniqueName
            ScheduleListObjectScheduleListItemList.Add(objectScheduleListItem)
            Call LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems, ScheduleListObjectScheduleListItemList)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonStartNow_Click(sender As Object, e As EventArgs) Handles ButtonStartNow.Click
        Try
            DateTimePickerStartDate.Value = Now()
            DateTimePickerStartTime.Value = Now()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Version.TryParse needs at least major and minor parts, so "1.0" passes while "1" or "v1"
    ''' fail. Passing this check means New Version in ReturnScheduleListFromFormControls is given
    ''' readable text.
    ''' </summary>
    Private Sub ComboBoxVersion_Validating(sender As Object, e As CancelEventArgs) Handles ComboBoxVersion.Validating
        Dim Entered As String = ComboBoxVersion.Text
        Dim tempVersion As Version = Nothing
        Dim VersionIsValid As Boolean = System.Version.TryParse(Entered, tempVersion)

        If VersionIsValid = False Then
            e.Cancel = True
            ToolTipScheduleList.Hide(ComboBoxVersion)
            ToolTipScheduleList.Show("Please enter a valid version for the ScheduleList", ComboBoxVersion, 1000)
        End If
    End Sub
End Class
