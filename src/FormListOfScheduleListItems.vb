''' <summary>
''' Shows every ScheduleListItem held by the manager in a sortable, filterable ListView and acts on
''' the chosen item in one of three modes: opening it for editing, adding it to the ScheduleList
''' being built, or saving it as a package. A caller picks the mode through one of the LoadListFor
''' methods, which set the three mode flags and then show the form. The Load handler builds the
''' columns, sizes the view and side buttons, and fills the rows from the manager's list. OK and
''' double-click both go through ScheduleListItemListViewItemAction, which reads the mode flags
''' before closing the form. The side buttons and menu items change the manager's list directly and
''' then reload the rows from it, so the ListView is a view over that shared list, not a separate
''' store.
''' </summary>
Public Class FormListOfScheduleListItems
    ''' <summary>
    ''' Mode flags. Each LoadListFor method sets one of them True and the other two False.
    ''' ScheduleListItemListViewItemAction tests them in declaration order. If none is set, OK only
    ''' closes the form.
    ''' </summary>
    Private _ListForOpening As Boolean
    Private _ListForSelectingScheduleListItemForScheduleList As Boolean
    Private _ListForCreatingPackage As Boolean
    ''' <summary>
    ''' Created in Load and bound as the ListView's ItemSorter. ColumnClick changes its column and
    ''' order, then asks the ListView to re-sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Header names looked up in the application settings by LoadColumnHeadersToListView. Their
    ''' order here sets the column order.
    ''' </summary>
    Private ListOfListViewColumns() As String = {"Name", "AuthorName", "Version", "Type", "ItemName", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Kept position-for-position with ListOfListViewColumns: both have eight entries, and "Sample"
    ''' pairs with IsASample. Entries that contain the delimiter carry a second part, which
    ''' LoadListToListView receives together with ListOfListViewItemsDelimiter.
    ''' </summary>
    Private ListOfListViewItems() As String = {"Name", "ScheduleListItemAuthor||Specific", "Version", "Type", "ScheduleListItemItemName||Specific", "IsASample", "DateCreated", "Comments"}
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled by AddListViewSideButtonsToList during Load. Load positions these buttons and reads
    ''' Item(0).Width, so the list must be filled first.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Called once from Load. Calling it again would add each button a second time.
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
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Moves each side button to 10 pixels right of the ListView's computed width and keeps its own
    ''' Y. Example: a ListView at X=12 with columns totalling 600 gives x=622 for every button.
    ''' </summary>
    Public Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView)
        Try
            Dim listviewwidth As Integer = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            Dim x As Integer = ListViewObject.Location.X + listviewwidth + 10

            For Each Control As Button In ListViewSideButtonList
                Dim y As Integer = Control.Location.Y
                Dim point As New System.Drawing.Point(x, y)
                Control.Location = point
            Next

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the single selected row according to the active mode. The row's Text is the item's
    ''' Name, because Name is the first entry in ListOfListViewItems. That name is the key used to
    ''' fetch the item from the manager's list.
    ''' </summary>
    Private Sub ScheduleListItemListViewItemAction()
        Try
            ' Both zero and several selected rows are rejected, because each mode works on exactly
            ' one item.
            If ListViewListOfScheduleListItems.SelectedItems.Count = 0 Or ListViewListOfScheduleListItems.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one ScheduleList Item to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim ScheduleListItemObject As New ScheduleListItem
                ScheduleListItemObject = ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(ListViewListOfScheduleListItems.SelectedItems.Item(0).Text, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, True)

                If _ListForOpening Then
                    ' A locked item triggers Exit Sub, which skips Me.Close, so the list stays
                    ' open and the user can pick another item.
                    If ModuleManager.ManagerObject.IsObjectLocked(ScheduleListItemObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(ScheduleListItemObject, True, False, 0, "")
                    End If

                ElseIf _ListForSelectingScheduleListItemForScheduleList Then
                    ' Uniqueness here is checked against the items already in the ScheduleList on
                    ' FormScheduleList, not against the manager's list. On a clash, a unique name
                    ' is generated from that ScheduleList's names. Only Yes renames the item and
                    ' appends it; No or Cancel adds nothing, but the form still closes below.
                    If ModuleManager.ManagerObject.ManagerIsScheduleListItemNameUnique(ScheduleListItemObject.Name, Nothing, FormScheduleList.ScheduleListObjectScheduleListItemList) = False Then
                        Dim uniquename As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleListItemObject.Name, ModuleManager.ManagerObject.ManagerGetListOfScheduleListItemNamesFromAScheduleListItemList(FormScheduleList.ScheduleListObjectScheduleListItemList), False)
                        If MessageBox.Show("A ScheduleList Item with that name already exists in the ScheduleList List. If you wish to add this ScheduleList Item to the list, it will be renamed to (" & uniquename & "). Do you wish to continue?", "ScheduleList Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ScheduleListItemObject.Name = uniquename
                            FormScheduleList.AddScheduleListItemObjectToScheduleListList(ScheduleListItemObject, "End Of ScheduleList")
                        End If
                    Else
                        FormScheduleList.AddScheduleListItemObjectToScheduleListList(ScheduleListItemObject, "End Of ScheduleList")
                    End If

                ElseIf _ListForCreatingPackage Then
                    ' A package needs the item's sound file, so a missing file ends the action
                    ' with Exit Sub and leaves the form open.
                    If ModuleManager.ManagerObject.CheckScheduleListItemSoundFileName(ScheduleListItemObject) = False Then
                        MessageBox.Show("The Sound Resource file in the ScheduleList Item does not exist. Please fix this before making a package from this ScheduleList Item", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' The dialog starts in the packages folder, suggests the item name as the file
                    ' name, and filters to the package file type. Cancelling the dialog creates
                    ' nothing.
                    SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToPackagesFolder
                    SaveFileDialog.FileName = ScheduleListItemObject.Name
                    SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerPackageFilter
                    If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ModuleManager.ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, ScheduleListItemObject)
                    End If
                End If
                ' Reached after every mode branch that did not Exit Sub. This includes a declined
                ' rename or a cancelled save dialog, so those close the form without acting.
                Me.Close()
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. The sorter is bound before rows load. Headers are loaded before the width is
    ''' computed from them and before the filter combo is filled from them. The side-button list is
    ''' filled before it is positioned and before Item(0).Width is read.
    ''' </summary>
    Private Sub FormScheduleListItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage
            lvwColumnSorter = New ListViewColumnSorter("ListOfScheduleListItems")
            ListViewListOfScheduleListItems.ListViewItemSorter = lvwColumnSorter
            AddListViewSideButtonsToList()
            LoadColumnHeadersToListView(ListViewListOfScheduleListItems)
            ModuleManager.CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfScheduleListItems, ComboBoxFilterColumn)
            ' The ListView is resized to its column widths, so the side buttons sit just past the
            ' last column.
            ListViewListOfScheduleListItems.Width = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfScheduleListItems)
            ModuleManager.CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfScheduleListItems, ListViewSideButtonList)
            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems)
            PopulateDefaultValues()
            ' Form width is the list width plus one side button plus a 45-pixel margin. Example:
            ' 600 + 90 + 45 gives a 735-pixel form.
            Me.Width = ListViewListOfScheduleListItems.Width + ListViewSideButtonList.Item(0).Width + 45
            ModuleManager.CommonActionsObject.SetFormToCenter(Me)
            ModuleManager.CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()

    End Sub

    ''' <summary>
    ''' Builds one header per name from the application settings. Existing columns are cleared
    ''' before AddRange, so repeated calls replace the headers instead of appending duplicates.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            Dim columnheaderlist As New List(Of ColumnHeader)
            For Each columnheadername In ListOfListViewColumns
                Dim columnheader As ColumnHeader
                columnheader = ModuleManager.ApplicationSettingsObject.GetColumnHeaderViaName(columnheadername)
                columnheaderlist.Add(columnheader)
            Next
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(columnheaderlist.ToArray)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three entry points clears the other two flags so only one mode is active, then
    ''' shows the form modelessly. Load runs on the first Show.
    ''' </summary>
    Public Sub LoadListForOpening()
        Try
            _ListForOpening = True
            _ListForSelectingScheduleListItemForScheduleList = False
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mode used when picking an item to append to the ScheduleList open in FormScheduleList.
    ''' </summary>
    Public Sub LoadListForSelectingScheduleListItemForScheduleList()
        Try
            _ListForOpening = False
            _ListForSelectingScheduleListItemForScheduleList = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mode used when saving the chosen item as a package file.
    ''' </summary>
    Public Sub LoadListForCreatingPackage()
        Try
            _ListForOpening = False
            _ListForSelectingScheduleListItemForScheduleList = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the manager's list, which also clears any filter that was applied.
    ''' The count label is read after loading so it matches the rows now shown.
    ''' </summary>
    Public Sub LoadAllScheduleListItemsToListView(ByVal ListView As ListView)
        Try
            ModuleManager.CommonActionsObject.LoadListToListView(Of ScheduleListItem)(ListView, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ' Example: a manager list with 12 items shows "Count: 12".
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfScheduleListItems.Items.Count
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ScheduleListItemListViewItemAction()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by name from the manager's list. The ListView rows stay untouched until the reload
    ''' at the end, so the captured selected indices keep pointing at the right rows throughout the
    ''' loop. Samples are skipped, with one message each, when the manager forbids deleting them.
    ''' The count in the prompt includes those skipped rows.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim SelectedListViewItems = ListViewListOfScheduleListItems.SelectedIndices()

            If MessageBox.Show("Are you sure you wish to remove the " & SelectedListViewItems.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each selectedCell In SelectedListViewItems
                    ' SelectedIndices yields each index as an Object here, so it is converted
                    ' through its string form to an Integer row index.
                    Dim SelectedListViewItem As ListViewItem = ListViewListOfScheduleListItems.Items(CInt(selectedCell.ToString))
                    Dim ScheduleListItemObject As ScheduleListItem = ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(SelectedListViewItem.Text, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, False)
                    If ScheduleListItemObject.IsASample = True AndAlso ModuleManager.ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Deletion goes to the manager by name. The row is removed only by the
                        ' reload after the loop.
                        ModuleManager.ManagerObject.DeleteScheduleListItemObject(SelectedListViewItem.Text, False)
                    End If
                Next
                LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the manager's list, then reloads, which leaves zero rows and "Count: 0".
    ''' </summary>
    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ModuleManager.ManagerObject.ClearScheduleListItemList()
                LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonNewItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonNewItem.Click
        Try
            ' Creation happens in FormScheduleListItem. The string passed tells it which list form
            ' made the request.
            FormScheduleListItem.NewScheduleListItem(False, "ListOfScheduleListItems")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-selection and lock checks as the opening mode, but this list form stays open
    ''' after the editor is loaded.
    ''' </summary>
    Private Sub ButtonEditItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEditItem.Click
        Try
            If ListViewListOfScheduleListItems.SelectedItems.Count < 1 Or ListViewListOfScheduleListItems.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one ScheduleList Item to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim ScheduleListItemObject As New ScheduleListItem
                ScheduleListItemObject = ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(ListViewListOfScheduleListItems.SelectedItems.Item(0).Text, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, True)
                If ModuleManager.ManagerObject.IsObjectLocked(ScheduleListItemObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    FormScheduleListItem.LoadScheduleListItemObjectDetailsToForm(ScheduleListItemObject, True, False, 0, "")

                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a renamed, re-dated item built from the single selected row to the manager's list. The
    ''' new name is generated against every current name in the manager, so it cannot clash. Sample
    ''' items are refused when the manager forbids copying samples; that check runs after the name
    ''' is generated but before anything changes.
    ''' </summary>
    Public Sub copyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of ScheduleListItem))
        Try
            Dim SelectedListViewItem = listviewItemList.SelectedIndices()
            ' Exactly one row is required, because one name drives both the unique-name step and
            ' the lookup.
            If SelectedListViewItem.Count = 0 Or SelectedListViewItem.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim itemName As String

            'Get item name
            For Each itemselected As ListViewItem In listviewItemList.SelectedItems
                itemName = itemselected.Text
            Next

            'List all the names of the items in the list
            Dim itemlist As New List(Of String)
            itemlist.AddRange(ModuleManager.ManagerObject.ManagerGetListOfScheduleListItemNames())

            'Checks for selected item and generates unique name
            Dim selecteditem As String = ""
            For Each item As ListViewItem In listviewItemList.SelectedItems
                selecteditem = item.Text
            Next
            ' The candidate name starts from the selected item's name and is checked against the
            ' full name list gathered above.
            Dim uniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(selecteditem, itemlist, False)

            'Copy individual item and add to list
            Dim thisScheduleListItem As New ScheduleListItem
            thisScheduleListItem = ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(selecteditem, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, True)
            If thisScheduleListItem.IsASample = True AndAlso ModuleManager.ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The added item gets the current time as DateCreated and the new unique name, then
            ' goes into the manager's list.
            thisScheduleListItem.DateCreated = Now()
            thisScheduleListItem.Name = uniqueName
            ModuleManager.ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(thisScheduleListItem, False, True)

            'Load all items after copy
            LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCopyItem.Click
        Try
            copyListItem(ListViewListOfScheduleListItems, ModuleManager.ManagerObject.ManagerListOfScheduleListItems)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the current sort column flips the order. Clicking another column sorts it
    ''' ascending. Example: clicking column 2 twice gives ascending then descending; clicking column
    ''' 3 next gives column 3 ascending.
    ''' </summary>
    Private Sub ListViewListOfScheduleListItems_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfScheduleListItems.ColumnClick
        Try
            If e.Column = lvwColumnSorter.SortColumn Then
                If lvwColumnSorter.Order = SortOrder.Ascending Then
                    lvwColumnSorter.Order = SortOrder.Descending
                Else
                    lvwColumnSorter.Order = SortOrder.Ascending
                End If
            Else
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
            ListViewListOfScheduleListItems.Sort()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row does the same as OK.
    ''' </summary>
    Private Sub ListViewListOfScheduleListItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleListItems.DoubleClick
        Try
            ScheduleListItemListViewItemAction()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfScheduleListItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleListItems.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Writes each selected item to its own XML file in one folder chosen by the user. Nothing
    ''' happens when no row is selected. Locked items are skipped with a message. Only successful
    ''' writes are counted, and Explorer is offered only when at least one file was written.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim SelectedIndex = ListViewListOfScheduleListItems.SelectedIndices
            Dim exportcount As Integer = 0
            If SelectedIndex.Count > 0 Then
                FolderBrowserDialog.SelectedPath = ModuleManager.ManagerObject.ManagerFolderPathToXMLFolder

                If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    For Each selectedCell In SelectedIndex
                        ' Rows are looked up by index, as in the remove handler. Export changes no
                        ' list, so the indices stay valid.
                        Dim SelectedListViewItem As ListViewItem = ListViewListOfScheduleListItems.Items(CInt(selectedCell.ToString))
                        Dim ScheduleListItemObject As ScheduleListItem = ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(SelectedListViewItem.Text, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, True)
                        If ModuleManager.ManagerObject.IsObjectLocked(ScheduleListItemObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                            MessageBox.Show(ScheduleListItemObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The file is named after the item. If Name.xml already exists, the
                            ' shared helper supplies a different file name instead of overwriting.
                            Dim filepath As String = FolderBrowserDialog.SelectedPath & "\" & ScheduleListItemObject.Name & ".xml"
                            If ModuleManager.CommonActionsObject.DoesFileExist(filepath) = True Then
                                filepath = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(filepath)
                            End If
                            ModuleManager.CommonActionsObject.SerializeObjectToXML(filepath, ScheduleListItemObject, GetType(ScheduleListItem))
                            exportcount = exportcount + 1
                        End If
                    Next
                    If exportcount > 0 Then
                        If MessageBox.Show(exportcount & " ScheduleList Items exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            System.Diagnostics.Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' With the filter box ticked, the shown rows are filtered on the chosen column index and text,
    ''' honouring the ignore-case box, and the count label is updated. Unticked, every row is
    ''' reloaded from the manager's list.
    ''' </summary>
    Public Sub RefreshFilteredList()
        Try
            If CheckBoxUseSearchFilter.Checked = True Then
                ModuleManager.CommonActionsObject.FilterListView(ListViewListOfScheduleListItems, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfScheduleListItems.Items.Count
            Else
                LoadAllScheduleListItemsToListView(ListViewListOfScheduleListItems)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonRefresh.Click
        Try
            RefreshFilteredList()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Imports a saved list file into the manager's list. The file is accepted only if it
    ''' deserializes to an object whose runtime type name matches a generic List of
    ''' ScheduleListItem. A Nothing result or any other type shows the same invalid-file message.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToScheduleListItemFolder
            OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Nothing from the deserializer is treated as an invalid file by the Else branch
                ' below.
                Dim rawobject As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                If Not rawobject Is Nothing Then
                    ' The match is on the exact type-name string, so a list of any other element
                    ' type is rejected.
                    If rawobject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleListItem]" Then
                        Dim list As List(Of ScheduleListItem)
                        list = DirectCast(rawobject, List(Of ScheduleListItem))
                        ' Each clashing name is renamed before the item is added. The name list is
                        ' re-read on every pass, so items added earlier in the same import also
                        ' count as taken. Example: two incoming items with the same existing name
                        ' get two different new names.
                        For Each item In list
                            'Logic to change duplicates and update all objects within
                            If Not ModuleManager.ManagerObject.ManagerIsScheduleListItemNameUnique(item.Name, False, "") Then
                                'get list of current items
                                Dim liststring As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfScheduleListItemNames()
                                'calculated and generate unique name
                                Dim calculatedAndUniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(item.Name, liststring, False)
                                'Editing item in list before class is committed
                                item.Name = calculatedAndUniqueName
                            End If
                            'initialising item into individual class
                            ModuleManager.ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(item, False, True)
                        Next
                        ' Uses the filtered refresh, so an active search filter stays applied
                        ' after the import.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleListItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid ScheduleListItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the manager's whole list, not just the selected or filtered rows, to the chosen file
    ''' in the form that OpenToolStripMenuItem reads back.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToScheduleListItemFolder
            SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim statusobject As Object = ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ModuleManager.ManagerObject.ManagerListOfScheduleListItems)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxFilterColumn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFilterColumn.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Reloads samples from the manager's fixed sample-list path after confirmation, with the same
    ''' type check as Open. An incoming item whose name matches an existing sample is skipped, so
    ''' samples are not duplicated. If the name matches a non-sample item, the incoming item is
    ''' renamed and added.
    ''' </summary>
    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            Dim sucessfullocation As String = ModuleManager.ManagerObject.ManagerPathToSampleScheduleListItemList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim rawobject As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(sucessfullocation)
                If Not rawobject Is Nothing Then
                    If rawobject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleListItem]" Then
                        Dim list As List(Of ScheduleListItem)
                        list = DirectCast(rawobject, List(Of ScheduleListItem))
                        For Each item In list
                            If Not ModuleManager.ManagerObject.ManagerIsScheduleListItemNameUnique(item.Name, False, "") Then
                                ' The existing item with the clashing name decides: if it is a
                                ' sample, this incoming item is skipped. Example: an incoming "A"
                                ' with a sample "A" present is dropped, while "A" over a user item
                                ' "A" is added under a generated name.
                                If ModuleManager.ManagerObject.ManagerGetScheduleListItemFromListOfScheduleListItems(item.Name, ModuleManager.ManagerObject.ManagerListOfScheduleListItems, False).IsASample = True Then Continue For
                                'get list of current items
                                Dim liststring As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfScheduleListItemNames()
                                'calculated and generate unique name
                                Dim calculatedAndUniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(item.Name, liststring, False)
                                'Editing item in list before class is committed
                                item.Name = calculatedAndUniqueName
                            End If
                            ' Items with free names and renamed items both reach this line; only
                            ' the Continue For above bypasses it.
                            ModuleManager.ManagerObject.ManagerAddScheduleListItemToScheduleListItemList(item, False, True)
                        Next
                        ' Refreshes through the filter path so an active search filter stays
                        ' applied.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleListItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid ScheduleListItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
