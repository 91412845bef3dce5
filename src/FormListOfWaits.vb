Imports System.Collections.Generic
Imports System.IO

Public Class FormListOfWaits

    'Ordered in the order of the column headers on the ListView 
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Internal field names, one per ListView column, passed to the settings object to build each
    ''' header. Position matters: entry i here is shown by entry i of ListOfListViewItems, and both
    ''' arrays hold eight entries.
    ''' </summary>
    Private ListOfListViewColumns() As String = New String() {"Name" _
                                                              , "AuthorName" _
                                                              , "Version" _
                                                              , "WaitSecondsValue" _
                                                              , "Wait24HourValue" _
                                                              , "Sample" _
                                                              , "DateCreated" _
                                                              , "Comments"}

    ''' <summary>
    ''' Names of the values read from each Wait to fill a row, in the same column order as
    ''' ListOfListViewColumns. The second entry contains ListOfListViewItemsDelimiter and is handed
    ''' to the loader together with that delimiter.
    ''' </summary>
    Private ListOfListViewItems() As String = New String() {"Name" _
                                                            , "WaitAuthor||Specific" _
                                                            , "Version" _
                                                            , "SecondsValue" _
                                                            , "StringValue" _
                                                            , "IsASample" _
                                                            , "DateCreated" _
                                                            , "Comments"}

    ''' <summary>
    ''' Passed with ListOfListViewItems to the list loader, which uses it for entries such as
    ''' "WaitAuthor||Specific".
    ''' </summary>
    Private ListOfListViewItemsDelimiter As String = "||" 'This needs to be the same delimiter used in the Wait.vb property

    ''' <summary>
    ''' Buttons that sit to the right of the ListView and are moved as a group when it is resized.
    ''' The form width in Load reads element 0, so this list must be filled before that point.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)

    'The form can only be called from below, so that the purpose of the list is known.
    Private _ListForOpening As Boolean
    ''' <summary>
    ''' At most one of the two flags is True. They are set only by LoadListForOpening and
    ''' LoadListForCreatingPackage. If the form is shown some other way, both stay False and OK or
    ''' double-click just closes the form.
    ''' </summary>
    Private _ListForCreatingPackage As Boolean

    ''' <summary>
    ''' Sets the form to open the chosen Wait in the editor, and clears the package flag so that
    ''' only one branch of WaitListViewItemAction runs.
    ''' </summary>
    Public Sub LoadListForOpening()
        Try

            _ListForOpening = True
            _ListForCreatingPackage = False
            Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form to write the chosen Wait to a package file instead of opening it. The flags
    ''' are set before Show so they are in place before any user action.
    ''' </summary>
    Public Sub LoadListForCreatingPackage()
        Try

            _ListForOpening = False
            _ListForCreatingPackage = True
            Show()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the side-button list used for positioning and for the form width. Load calls this on
    ''' every load and nothing here clears the list first.
    ''' </summary>
    Public Sub AddListViewSideButtonsToList()
        Try

            ListViewSideButtonList.Add(ButtonNewItem)
            ListViewSideButtonList.Add(ButtonEditItem)
            ListViewSideButtonList.Add(ButtonCopyItem)
            ListViewSideButtonList.Add(ButtonRemoveItems)
            ListViewSideButtonList.Add(ButtonClearItems)
            ListViewSideButtonList.Add(ButtonExportToXML)
            ListViewSideButtonList.Add(ButtonReloadSamples)
            ListViewSideButtonList.Add(ButtonReloadSamples)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Moves each side button to one shared horizontal position next to the ListView, leaving each
    ''' button's vertical position unchanged. Example: ListView left edge 12 and summed column
    ''' widths 600 give 12 + 600 + 10 = 622.
    ''' </summary>
    Public Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView)
        Try
            'This pulls the widths of the list view and then adds the widths of the columns together to get the total width of the list view. This is done 
            'on an object by object basis because the width of the columns could change per list view.
            Dim ListViewWidth As Integer = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            ' The ListView's own Width property is not used; the column widths are summed instead,
            ' so the buttons follow the columns even if the control width differs.
            Dim YCoordinate As Integer = ListViewObject.Location.X + ListViewWidth + 10

            'EnumerateListOfButtons'
            For Each ButtonObject As Button In ListViewSideButtonList

                Dim ButtonLocation As New Point(YCoordinate, ButtonObject.Location.Y)
                ButtonObject.Location = ButtonLocation
            Next

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shared action for OK and double-click. It needs exactly one selected row, looks that Wait up
    ''' by the row's first-column text, and then opens it or packages it depending on the mode
    ''' flags.
    ''' </summary>
    Private Sub WaitListViewItemAction()
        Try
            ' Zero or several selected rows both stop the action here, because only
            ' SelectedItems(0) would be used.
            If ListViewListOfWaits.SelectedItems.Count = 0 Or ListViewListOfWaits.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Wait to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            Dim CurrentWaitObject As New Wait
            ' The row's Text is the first column, the Name field, so names are the lookup key
            ' between the ListView and the manager's list.
            CurrentWaitObject = ManagerObject.ManagerGetWaitFromListOfWaits(ListViewListOfWaits.SelectedItems(0).Text, True)

            If _ListForOpening Then

                ' A locked object returns before Close, so the list stays open and the user can
                ' pick another Wait.
                Dim IsLocked As Boolean = ManagerObject.IsObjectLocked(CurrentWaitObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened)
                If IsLocked Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Return
                End If

                FormWait.LoadWaitObjectDetailsToForm(CurrentWaitObject, True, "")

            ElseIf _ListForCreatingPackage Then

                ' The dialog starts in the packages folder and suggests the Wait's name as the
                ' file name.
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                SaveFileDialog.FileName = CurrentWaitObject.Name
                SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter

                ' If the user cancels the save dialog, no package is written, but the form still
                ' closes below.
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then

                    ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, CurrentWaitObject)
                End If

            End If

            ' Reached after opening or packaging, and also when neither mode flag is set.
            Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The setup order matters. The buttons are collected before they are positioned and before
    ''' element 0 is read for the form width. The columns exist before the filter combo is filled
    ''' and before the widths are summed. Rows are loaded before the sorter is attached.
    ''' </summary>
    Private Sub FormListOfWaits_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Set the form name'
            Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            ' Must run before SetListViewSideButtonListLocation and before the form width line,
            ' which indexes element 0.
            AddListViewSideButtonsToList()

            ' Replaces any existing columns, so the summed width below reflects exactly these
            ' eight headers.
            LoadColumnHeadersToListView(ListViewListOfWaits)

            'Set the filter'
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfWaits, ComboBoxFilterColumn)

            'Set the width of the ListView to the width of the columns'
            ListViewListOfWaits.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfWaits)

            'Adjust the location of all the buttons depending on the ListView'
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfWaits, ListViewSideButtonList)

            ' Loads every Wait and updates the count label. The sorter is not attached yet, so
            ' rows appear in the manager list's order.
            LoadAllWaitsToListView(ListViewListOfWaits)

            'This needs to be run after the ListView object and columns have been set up'
            lvwColumnSorter = New ListViewColumnSorter("ListOfWaits")
            ' Assigning ListViewItemSorter makes the ListView sort with this comparer from now on.
            ' ColumnClick then only changes its column and direction.
            ListViewListOfWaits.ListViewItemSorter = lvwColumnSorter

            ' Currently empty; kept as the place in Load where defaults are applied.
            PopulateDefaultValues()

            'Set the width of the form'
            Me.Width = ListViewListOfWaits.Width + ListViewSideButtonList(0).Width + 45
            CommonActionsObject.SetFormToCenter(Me)

            'Tab order'
            CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()

    End Sub

    ''' <summary>
    ''' Builds all headers first and swaps them in with a single AddRange after Clear, so the
    ''' ListView never shows a mix of old and new columns.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)

        Try

            Dim ListOfColumnHeaders As New List(Of ColumnHeader)

            For Each ColumnHeaderName As String In ListOfListViewColumns

                Dim CH As ColumnHeader
                ' The header, including its text and width, comes from the application settings
                ' keyed by the internal name, not from this form.
                CH = ApplicationSettingsObject.GetColumnHeaderViaName(ColumnHeaderName)

                'Add this column header to the list'
                ListOfColumnHeaders.Add(CH)

            Next

            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ListOfColumnHeaders.ToArray)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates the single selected Wait under a new unique name and a fresh creation date, then
    ''' reloads the list.
    ''' </summary>
    Public Sub copyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of Wait))

        Try


            Dim listOfSelectedItems As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices

            'Do not copy instructions if there is no selection'
            If listOfSelectedItems.Count = 0 Or listOfSelectedItems.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            'Get current text items'
            Dim originalWaitName As String
            For Each listitem As ListViewItem In listviewItemList.SelectedItems
                originalWaitName = listitem.Text
            Next

            'Get a list of current names'
            Dim listOfWaitNames As New List(Of String)
            ' The current names are gathered before the new name is generated, so the generated
            ' name cannot clash with an existing Wait.
            listOfWaitNames.AddRange(ManagerObject.ManagerGetListOfWaitNames())

            'Need to get a copy name'
            Dim selectedWaitName As String = ""
            For Each listitem As ListViewItem In listviewItemList.SelectedItems
                selectedWaitName = listitem.Text
            Next
            ' The new name is derived from the selected name and made unique against
            ' listOfWaitNames; the naming scheme itself belongs to CommonActionsObject.
            Dim ValidName As String = CommonActionsObject.CalculateAndGenerateUniqueName(selectedWaitName, listOfWaitNames, False)

            'Get the originating action'
            Dim CurrentWaitAction As New Wait
            CurrentWaitAction = ManagerObject.ManagerGetWaitFromListOfWaits(selectedWaitName, True)

            'Can we copy this object'
            If CurrentWaitAction.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            'Get a new action object'
            CurrentWaitAction.DateCreated = Now()

            CurrentWaitAction.Name = ValidName
            ' The object fetched above, now carrying the new name and date, is added as a new
            ' entry; the ListView is then rebuilt from the manager's list.
            ManagerObject.ManagerAddWaitToWaitList(CurrentWaitAction, False, True)

            LoadAllWaitsToListView(ListViewListOfWaits)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the manager's full list, which drops any active text filter, and
    ''' then refreshes the count label.
    ''' </summary>
    Public Sub LoadAllWaitsToListView(ByVal ListView As ListView)
        Try

            'Load the list to the ListView'
            CommonActionsObject.LoadListToListView(Of Wait)(ListView, ManagerObject.ManagerListOfWaits, ListOfListViewItems, ListOfListViewItemsDelimiter)

            'Set the status bar to the amount of items in the list'
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfWaits.Items.Count

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' OK and double-click share one code path, so they always behave the same.
            WaitListViewItemAction()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try

            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected Wait after one confirmation. Samples are skipped with a message when
    ''' the manager forbids deleting them.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try

            Dim listOfSelectedItems As ListView.SelectedIndexCollection = ListViewListOfWaits.SelectedIndices

            ' The count in the prompt is taken before anything is deleted. Both No and Cancel
            ' leave the list unchanged.
            If MessageBox.Show("Are you sure you wish to remove the " & listOfSelectedItems.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                Dim counter As Object
                For Each counter In listOfSelectedItems

                    ' The selected indices stay valid inside the loop because the ListView is
                    ' reloaded only after the loop ends. Each index still points at the row it was
                    ' selected from.
                    Dim listitem As ListViewItem = ListViewListOfWaits.Items(CInt(counter.ToString()))

                    Dim CurrentWaitObject As Wait = ManagerObject.ManagerGetWaitFromListOfWaits(listitem.Text, True)

                    If CurrentWaitObject.IsASample = True AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        ' A skipped sample does not stop the loop; the remaining selected items
                        ' are still handled, and a message appears for each skipped sample.
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        ManagerObject.DeleteWaitObject(listitem.Text, False)
                    End If

                Next

                LoadAllWaitsToListView(ListViewListOfWaits)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click
        Try

            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' The whole list is cleared in the manager, including samples. The sample-delete
                ' setting is not checked on this path.
                ManagerObject.ClearWaitList()
                LoadAllWaitsToListView(ListViewListOfWaits)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewItem.Click
        Try

            ' The "ListOfWaits" argument is passed through to the Wait form; this list is not
            ' reloaded here.
            FormWait.NewWait("ListOfWaits")

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Like the open mode of WaitListViewItemAction, but this list stays open after the editor is
    ''' loaded.
    ''' </summary>
    Private Sub ButtonEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditItem.Click
        Try
            If ListViewListOfWaits.SelectedItems.Count = 0 Or ListViewListOfWaits.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Wait to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            Dim CurrentWaitObject As New Wait
            CurrentWaitObject = ManagerObject.ManagerGetWaitFromListOfWaits(ListViewListOfWaits.SelectedItems(0).Text, True)

            Dim IsLocked As Boolean = ManagerObject.IsObjectLocked(CurrentWaitObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened)
            If IsLocked Then
                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
            End If

            FormWait.LoadWaitObjectDetailsToForm(CurrentWaitObject, True, "")

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyItem.Click
        Try
            ' Passes the manager's list as the second argument, but copyListItem works from the
            ' selected row and the manager lookups.
            copyListItem(ListViewListOfWaits, ManagerObject.ManagerListOfWaits)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ' Needed for column sorting
    Private Sub ListViewListOfWaits_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfWaits.ColumnClick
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

                ' Set the column number that is to be sorted sort; the default is ascending.
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = Windows.Forms.SortOrder.Ascending

            End If

            ' Perform the sort with these new sort options.
            ListViewListOfWaits.Sort()


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfWaits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfWaits.DoubleClick
        Try

            WaitListViewItemAction()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    Private Sub ListViewListOfWaits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfWaits.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Writes each selected, unlocked Wait as its own XML file in a folder the user picks. Locked
    ''' ones are reported and skipped.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Try

            Dim listOfSelectedItems As ListView.SelectedIndexCollection = ListViewListOfWaits.SelectedIndices

            ' Counts only files actually written, so the final prompt's number leaves out locked
            ' items.
            Dim Counter As Integer = 0

            ' With nothing selected, no folder dialog is shown and nothing happens.
            If listOfSelectedItems.Count > 0 Then

                FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder

                If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then

                    Dim i As Object
                    For Each i In listOfSelectedItems

                        Dim listitem As ListViewItem = ListViewListOfWaits.Items(CInt(i.ToString()))

                        Dim CurrentWaitObject As Wait = ManagerObject.ManagerGetWaitFromListOfWaits(listitem.Text, True)

                        'Do not export if this object is locked'
                        Dim IsLocked As Boolean = ManagerObject.IsObjectLocked(CurrentWaitObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened)
                        If IsLocked Then
                            MessageBox.Show(CurrentWaitObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else

                            'Create the folder path and file name'
                            Dim FolderPathAndFileName As String = FolderBrowserDialog.SelectedPath & "\" & CurrentWaitObject.Name & ".xml"

                            'Do we need to create a new file name?'
                            Dim DoesFileExist As Boolean = CommonActionsObject.DoesFileExist(FolderPathAndFileName)
                            ' An existing file is never overwritten; the path is swapped for a
                            ' unique one returned by CommonActionsObject.
                            If DoesFileExist = True Then
                                FolderPathAndFileName = CommonActionsObject.CalculateAndReturnUniqueFileName(FolderPathAndFileName)
                            End If

                            CommonActionsObject.SerializeObjectToXML(FolderPathAndFileName, CurrentWaitObject, GetType(Wait))
                            Counter += 1

                        End If

                    Next

                    'Open the folder'
                    If Counter > 0 Then
                        ' The offer to open the folder appears only when at least one file was
                        ' written.
                        If MessageBox.Show(Counter & " Waits exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            System.Diagnostics.Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        Try

            RefreshFilteredList()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the view consistent with the search settings. With the filter checkbox on, the
    ''' ListView is filtered on the chosen column and text. With it off, every Wait is reloaded.
    ''' </summary>
    Public Sub RefreshFilteredList()
        Try
            If CheckBoxUseSearchFilter.Checked Then


                ' The column index comes from the combo box filled in Load, so its entries line up
                ' with the ListView's columns.
                CommonActionsObject.FilterListView(ListViewListOfWaits, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)

                'Set the status bar to the amount of items in the list'
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfWaits.Items.Count

            Else
                LoadAllWaitsToListView(ListViewListOfWaits)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Merges Waits from a saved list file into the current list; it does not replace the current
    ''' list. Each Wait whose name is already taken is renamed before it is added.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try

            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToWaitFolder
            OpenFileDialog.Filter = ManagerObject.ManagerListFilter

            If OpenFileDialog.ShowDialog() = DialogResult.OK Then

                'De-serialize the list to a temp list'
                Dim tempObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                If tempObject IsNot Nothing Then

                    ' The full type-name string of the deserialized object is compared, so only a
                    ' generic List of Wait is accepted. Any other type, even one with similar
                    ' contents, is rejected.
                    If tempObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Wait]" Then

                        Dim tempList As List(Of Wait)
                        tempList = tempObject

                        For Each item As Wait In tempList

                            'recheck the name and then rename if needed'
                            If ManagerObject.ManagerIsWaitNameUnique(item.Name, False, "") = False Then
                                ' The name list is fetched inside the loop. Each Wait added in an
                                ' earlier pass is included, so two same-named Waits in one file
                                ' still end up with distinct names.
                                Dim ListOfWaitNames As List(Of String) = ManagerObject.ManagerGetListOfWaitNames
                                Dim ValidName As String = CommonActionsObject.CalculateAndGenerateUniqueName(item.Name, ListOfWaitNames, False)
                                item.Name = ValidName
                            End If

                            'Now add the item to the existing list'
                            ManagerObject.ManagerAddWaitToWaitList(item, False, True)
                        Next

                        ' Uses RefreshFilteredList rather than a plain reload, so an active search
                        ' filter stays applied after the merge.
                        RefreshFilteredList()


                    Else
                        MessageBox.Show("The selected file is not a valid Wait List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If

                Else
                    MessageBox.Show("The selected file is not a valid Wait List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If


            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the manager's whole list, not just the rows currently shown, so an active filter does
    ''' not limit what is written.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try

            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToWaitFolder
            SaveFileDialog.Filter = ManagerObject.ManagerListFilter

            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                Dim result As Object = SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ManagerObject.ManagerListOfWaits)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Merges the Waits from the sample list file. A sample that is already present is skipped
    ''' rather than duplicated.
    ''' </summary>
    Private Sub ButtonReloadSamples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReloadSamples.Click
        Try

            'Load the samples'
            Dim PathToSampleObjectsFile As String = ManagerObject.ManagerPathToSampleWaitList

            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                'De-serialize the list to a temp list'
                Dim tempObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(PathToSampleObjectsFile)

                If tempObject IsNot Nothing Then

                    ' Same type-name check as the Open menu: only a List of Wait is accepted.
                    If tempObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Wait]" Then

                        Dim tempList As List(Of Wait)
                        tempList = tempObject

                        For Each item As Wait In tempList

                            'recheck the name and then rename if needed'
                            If ManagerObject.ManagerIsWaitNameUnique(item.Name, False, "") = False Then
                                ' If a sample of that name already exists, it is left as is and
                                ' this file entry is skipped. A name held by a non-sample Wait
                                ' instead leads to a rename, and the sample is added under the new
                                ' name.
                                If ManagerObject.ManagerGetWaitFromListOfWaits(item.Name, False).IsASample = True Then Continue For
                                Dim ListOfObjectNames As List(Of String) = ManagerObject.ManagerGetListOfWaitNames
                                Dim ValidName As String = CommonActionsObject.CalculateAndGenerateUniqueName(item.Name, ListOfObjectNames, False)
                                item.Name = ValidName
                            End If

                            'Now add the item to the existing list'
                            ManagerObject.ManagerAddWaitToWaitList(item, False, True)
                        Next

                        ' As with Open, the current search filter is kept after the samples are
                        ' merged.
                        RefreshFilteredList()


                    Else
                        MessageBox.Show("The selected file is not a valid Wait List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If

                Else
                    MessageBox.Show("The selected file is not a valid Wait List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
