''' <summary>
''' Lists ScheduleItems from ManagerListOfScheduleItems. The OK button and a double-click do one of
''' three things, chosen by the last LoadListFor... call: open the item, add it to the Schedule in
''' FormSchedule, or build a package from it.
''' </summary>
Public Class FormListOfScheduleItems
    Private _ListForOpening As Boolean
    Private _ListForSelectingScheduleItemForSchedule As Boolean
    Private _ListForCreatingPackage As Boolean

    Private lvwColumnSorter As ListViewColumnSorter

    'Columns and items to display in the ListView
    Private ListOfListViewColumns() As String = {"Name", "AuthorName", "Version", "Type", "ItemName", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Each entry matches the column at the same position in ListOfListViewColumns, so both arrays
    ''' must keep the same length and order. An entry that contains ListOfListViewItemsDelimiter is
    ''' passed as it stands, and LoadListToListView reads the part after the delimiter.
    ''' </summary>
    Private ListOfListViewItems() As String = _
        {"Name", "ScheduleItemAuthor||Specific", "Version", "ItemType", "ScheduleItemItemName||Specific", "IsASample", "DateCreated", "Comments"}
    ''' <summary>
    ''' This must be the same text as the separator written inside the ListOfListViewItems entries,
    ''' or those entries are read as whole names.
    ''' </summary>
    Private ListOfListViewItemsDelimiter As String = "||"

    'Location of buttons on side of ListView (ie add/edit/copy/delete)
    Private ListViewSideButtonList As New List(Of Button)

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Action"


    'Add all buttons on the side of the ListView to a list
    'List is to facilitate the positioning of these buttons when the screen size changes
    Public Sub AddListViewSideButtonsToList()
        ' Index 0 is ButtonNewItem, and its width is used in Load to size the form, so it must
        ' stay first.
        Try
            ListViewSideButtonList.Add(ButtonNewItem)
            ListViewSideButtonList.Add(ButtonEditItem)
            ListViewSideButtonList.Add(ButtonCopyItem)
            ListViewSideButtonList.Add(ButtonRemoveItems)
            ListViewSideButtonList.Add(ButtonClearItems)
            ListViewSideButtonList.Add(ButtonExportToXML)
            ListViewSideButtonList.Add(ButtonReloadSamples)   '#SampleCategory
        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Set the location of the ListViewSideButtonList relative to the controlling entity (in this case a ListView)
    Public Sub SetListViewSideButtonListLocation(ListViewObject As ListView)
        Try
            'Get the location of the left hand side of the buttons
            Dim LocationLeftHandSide As Integer
            Dim WidthOfListView As Integer = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            ' The buttons sit 10 pixels right of the ListView. For example, a ListView at X=12
            ' that is 1062 wide puts them at X=1084.
            LocationLeftHandSide = ListViewObject.Location.X + WidthOfListView + 10

            'Loop through the list of side buttons and configure the location
            For Each ButtonObject As Button In ListViewSideButtonList
                ButtonObject.Location = New Point(LocationLeftHandSide, ButtonObject.Location.Y)
            Next
        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    'Open/select an item from the ScheduleItem ListView based on the option chosen
    Private Sub ScheduleItemListViewItemAction()
        Try

            'Confirm that only one item is selected
            If ListViewListOfScheduleItems.SelectedItems.Count = 0 Or ListViewListOfScheduleItems.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Schedule Item to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Get the selected ScheduleItem
            Dim ScheduleItemObject As New ScheduleItem
            ' Rows are matched to objects by the Name column text, so this lookup relies on item
            ' names being unique in ManagerListOfScheduleItems.
            ScheduleItemObject = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(ListViewListOfScheduleItems.SelectedItems(0).Text, ManagerObject.ManagerListOfScheduleItems, True)

            'Either open the item or save to the list for whichever option was selected
            If _ListForOpening = True Then

                'Cannot open a locked object
                If ManagerObject.IsObjectLocked(ScheduleItemObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                'Load a ScheduleItem object
                FormScheduleItem.LoadScheduleItemDetailsToForm(ScheduleItemObject, True, "ListOfScheduleItems", False, 0)

            ElseIf _ListForSelectingScheduleItemForSchedule = True Then

                'Cannot duplicate a ScheduleItem name in a Schedule
                'Therefore check for duplicate name first and rename if necessary
                If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemObject.Name, FormSchedule.ScheduleObjectScheduleItemList, False, "") = False Then

                    'Retrieve a unique name
                    Dim UniqueName As String
                    ' Uniqueness is checked against the names already in the Schedule, not against
                    ' the manager list.
                    UniqueName = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemObject.Name, ManagerObject.ManagerGetListOfScheduleItemNamesFromAScheduleItemList(FormSchedule.ScheduleObjectScheduleItemList), False)

                    'Confirm that the new (unique) value is acceptable to the person
                    Dim DialogResultObject As DialogResult
                    ' Any answer other than Yes leaves the Schedule unchanged, and the form still
                    ' closes below.
                    DialogResultObject = MessageBox.Show("A Schedule Item with that name already exists in the Schedule List. If you wish to add this Schedule Item to the list, " _
                                                         & "it will be renamed to (" & UniqueName & "). Do you wish to continue?", "Schedule Item", _
                                                                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    'If yes then save the ScheduleItem with this name to the List
                    If DialogResultObject = Windows.Forms.DialogResult.Yes Then

                        'Rename the ScheduleItem
                        ScheduleItemObject.Name = UniqueName

                        'Add to the ScheduleItem list
                        FormSchedule.AddScheduleItemObjectToScheduleItemList(ScheduleItemObject)

                    End If

                    'If the name is unique then add it
                Else

                    'Add to the ScheduleItem list
                    FormSchedule.AddScheduleItemObjectToScheduleItemList(ScheduleItemObject)

                End If

            ElseIf _ListForCreatingPackage = True Then

                'The wave file must exist for the package to be created
                If ManagerObject.CheckScheduleItemSoundFileName(ScheduleItemObject) = False Then
                    ' Exits without closing, so the user can pick another item.
                    MessageBox.Show("The Sound Resource file in the ScheduleItem does not exist. Please fix this before making a package from this ScheduleItem", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                'Show a SaveFileDialog
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                SaveFileDialog.FileName = ScheduleItemObject.Name
                SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter
                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                    'Create the package
                    ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, ScheduleItemObject)

                End If

            End If

            ' This is reached after any mode branch, including a declined rename or a cancelled
            ' save dialog. Only the Exit Sub paths above leave the form open.
            Me.Close()
        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'On load
    Private Sub FormListOfScheduleItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Text = Application.ProductName & " " & Application.ProductVersion & " " & RegistrationObject.RegistrationMessage

            'Load columns to the ListView
            LoadColumnHeadersToListView(ListViewListOfScheduleItems)

            'Load ListView filter values
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfScheduleItems, ComboBoxFilterColumn)

            'Add all buttons on the side of the ListView to a list
            'List is to facilitate the positioning of these buttons when the screen size changes
            AddListViewSideButtonsToList()

            'Resize the width of the ListView
            ListViewListOfScheduleItems.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfScheduleItems)

            'Set the location of the ListViewSideButtonList relative to the controlling entity (in this case a ListView)
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfScheduleItems, ListViewSideButtonList)

            'Load all ScheduleItems
            LoadAllScheduleItemsToListView(ListViewListOfScheduleItems)

            'Load default values
            PopulateDefaultValues()

            'Resize form width based on the contents
            Me.Width = ListViewListOfScheduleItems.Width + ListViewSideButtonList(0).Width + 45

            'Set column order
            lvwColumnSorter = New ListViewColumnSorter("ListOfScheduleItems")
            ' The column click handler uses lvwColumnSorter, so clicks depend on it being set
            ' here.
            ListViewListOfScheduleItems.ListViewItemSorter = lvwColumnSorter

            'Set the form to center
            CommonActionsObject.SetFormToCenter(Me)

            'Set tab order
            CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Load defaults
    Private Sub PopulateDefaultValues()
        Try

            'Populate filter default value
            ComboBoxFilterColumn.Text = "Name"

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Load the ListView headers from the column settings in the form
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            Dim ListOfColumnHeaders As New List(Of ColumnHeader)
            Dim ColumnHeaderObject As New ColumnHeader
            For Each Item In ListOfListViewColumns
                ColumnHeaderObject = New ColumnHeader
                ' Headers come from the application settings by name, so every name in
                ' ListOfListViewColumns must exist there.
                ColumnHeaderObject = ApplicationSettingsObject.GetColumnHeaderViaName(Item)
                ListOfColumnHeaders.Add(ColumnHeaderObject)
            Next

            'Clear all items and import columns and items from caller
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ListOfColumnHeaders.ToArray)
        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    
    'Copy a listview item
    Public Sub CopyListItem(ByVal ListViewItemList As ListView, ByVal itemArray As List(Of ScheduleItem))
        Try
            Dim SelectedListViewItemCollection As ListView.SelectedIndexCollection
            SelectedListViewItemCollection = ListViewItemList.SelectedIndices

            'Confirm that only one item is selected
            If SelectedListViewItemCollection.Count = 0 Or SelectedListViewItemCollection.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Get a list of all ScheduleItem names. This is used to calculate a unique name later
            Dim ScheduleItemNameList As New List(Of String)
            Dim CopyName As String
            For Each SelectedListViewItem As ListViewItem In ListViewItemList.SelectedItems
                CopyName = SelectedListViewItem.Text
            Next

            ' Names are gathered from the manager list, so rows hidden by a search filter are
            ' also checked for uniqueness.
            ScheduleItemNameList.AddRange(ManagerObject.ManagerGetListOfScheduleItemNames())

            'Create unique name based on selected copy object
            Dim SelectedName As String = ""
            ' Only one row can be selected at this point, so this loop yields that row's text.
            For Each Item As ListViewItem In ListViewItemList.SelectedItems
                SelectedName = Item.Text
            Next
            Dim UniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(SelectedName, ScheduleItemNameList, False)

            'Get the selected ScheduleItem object
            Dim ScheduleItemObject As New ScheduleItem
            ScheduleItemObject = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(SelectedName, ManagerObject.ManagerListOfScheduleItems, True)

            'Sample items cannot be copied if sample items cannot be copied setting is set to True
            If ScheduleItemObject.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Set date created
            ScheduleItemObject.DateCreated = Now()

            'Set the object name to the copy object name
            ScheduleItemObject.Name = UniqueName

            'Add the object to the list. Do not overwrite if the object has the same name
            ManagerObject.ManagerAddScheduleItemToScheduleItemList(ScheduleItemObject, False, True)

            'Reload list
            LoadAllScheduleItemsToListView(ListViewListOfScheduleItems)

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "List type to open"

    'Set the list to open mode
    Public Sub LoadListForOpening()
        Try

            ' Exactly one of the three mode flags is set to True. ScheduleItemListViewItemAction
            ' tests them in the order opening, selecting, package. If none is set, no action runs
            ' but the form still closes.
            _ListForOpening = True
            _ListForSelectingScheduleItemForSchedule = False
            _ListForCreatingPackage = False

            ' Show is not modal, so this returns at once and the action happens later on OK or a
            ' double-click.
            Me.Show()

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Set the list to selecting a ScheduleItem to add to a Schedule
    Public Sub LoadListForSelectingScheduleItemForSchedule()
        Try

            _ListForOpening = False
            _ListForSelectingScheduleItemForSchedule = True
            _ListForCreatingPackage = False

            Me.Show()

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Set the list to creating a package from a selected ScheduleItem
    Public Sub LoadListForCreatingPackage()
        Try

            _ListForOpening = False
            _ListForSelectingScheduleItemForSchedule = False
            _ListForCreatingPackage = True

            Me.Show()

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Load List"

    'Load all ScheduleItems to listview
    Public Sub LoadAllScheduleItemsToListView(ByVal ListView As ListView)
        Try

            CommonActionsObject.LoadListToListView(Of ScheduleItem)(ListView, ManagerObject.ManagerListOfScheduleItems, ListOfListViewItems, ListOfListViewItemsDelimiter)

            'Update status bar
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfScheduleItems.Items.Count

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Control clicks"

    'Cancel
    'Close form
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try

            Me.Close()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Open or select
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try

            'Perform act
            ScheduleItemListViewItemAction()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Display add item window
    Private Sub ButtonNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewItem.Click
        Try

            FormScheduleItem.NewScheduleItem(False, "ListOfScheduleItems")

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Display edit item window
    Private Sub ButtonEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditItem.Click
        Try
            'Confirm that only one item is selected
            If ListViewListOfScheduleItems.SelectedItems.Count < 1 Or ListViewListOfScheduleItems.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Schedule Item to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Get the selected ScheduleItem object
            Dim ScheduleItemObject As New ScheduleItem
            ScheduleItemObject = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(ListViewListOfScheduleItems.SelectedItems(0).Text, ManagerObject.ManagerListOfScheduleItems, True)

            'Editing a locked object is not allowed
            If ManagerObject.IsObjectLocked(ScheduleItemObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Load a ScheduleItem object
            FormScheduleItem.LoadScheduleItemDetailsToForm(ScheduleItemObject, True, "ListOfScheduleItems", False, 0)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Remove item(s) from list
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try

            Dim SelectedIndices As ListView.SelectedIndexCollection
            ' SelectedIndices stays valid through the loop because rows are only deleted from the
            ' manager list. The ListView is not reloaded until after the loop.
            SelectedIndices = ListViewListOfScheduleItems.SelectedIndices

            'Confirm deletion
            If MessageBox.Show("Are you sure you wish to remove the " & SelectedIndices.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'Delete the selected items
                Dim ListViewItemObject As ListViewItem
                For Each Index In SelectedIndices

                    'Get the selected ListViewItem object
                    ListViewItemObject = ListViewListOfScheduleItems.Items.Item(CInt(Index.ToString))

                    'Get the selected ScheduleItem object from a ListViewItem object
                    Dim ScheduleItemObject As ScheduleItem
                    ' Unlike the other lookups this passes False as the last argument, and
                    ' IsASample is read straight from the result.
                    ScheduleItemObject = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(ListViewItemObject.Text, ManagerObject.ManagerListOfScheduleItems, False)

                    'Sample items cannot be deleted if sample items cannot be deleted setting is set to True
                    If ScheduleItemObject.IsASample = True AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        ' A protected sample is skipped with a message for that item, and the loop
                        ' goes on with the remaining selected items.
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ManagerObject.DeleteScheduleItemObject(ListViewItemObject.Text, False)
                    End If

                Next

                'Reload list
                LoadAllScheduleItemsToListView(ListViewListOfScheduleItems)

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Clear list
    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click
        Try

            'Confirm deletion
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'Clear list
                ManagerObject.ClearScheduleItemList()

                'Reload list
                LoadAllScheduleItemsToListView(ListViewListOfScheduleItems)

            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Copy an item within the list
    Private Sub ButtonCopyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyItem.Click
        Try

            CopyListItem(ListViewListOfScheduleItems, ManagerObject.ManagerListOfScheduleItems)

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Export selected schedule items in ListView to XML files
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Try

            'Get selected indices
            Dim SelectedIndices As ListView.SelectedIndexCollection
            SelectedIndices = ListViewListOfScheduleItems.SelectedIndices
            ' Only files that were actually written are counted. Locked items are left out of the
            ' count.
            Dim CountOfScheduleItemsSerialized As Integer = 0

            'Confirm that there are any objects to export
            If SelectedIndices.Count > 0 Then

                'Load SelectedPath with the XML folder path
                FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder

                'Export to this path
                If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim ListViewItemObject As ListViewItem
                    For Each Index In SelectedIndices

                        'Get the selected ListViewItem object
                        ListViewItemObject = ListViewListOfScheduleItems.Items.Item(CInt(Index.ToString))

                        'Get the selected ScheduleItem object from a ListViewItem object
                        Dim ScheduleItemObject As ScheduleItem
                        ScheduleItemObject = ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(ListViewItemObject.Text, ManagerObject.ManagerListOfScheduleItems, True)

                        'Item MUST be unlocked to complete this action
                        If ManagerObject.IsObjectLocked(ScheduleItemObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                            MessageBox.Show(ScheduleItemObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else

                            Dim XMLFilePath As String
                            ' The item name is used directly as the file name.
                            XMLFilePath = FolderBrowserDialog.SelectedPath & "\" & ScheduleItemObject.Name & ".xml"

                            'If the XML file exists then give the new file a new name
                            If CommonActionsObject.DoesFileExist(XMLFilePath) = True Then
                                ' An existing file is never overwritten; a unique file name is
                                ' calculated instead.
                                XMLFilePath = CommonActionsObject.CalculateAndReturnUniqueFileName(XMLFilePath)
                            End If

                            'Serialize to XML
                            CommonActionsObject.SerializeObjectToXML(XMLFilePath, ScheduleItemObject, GetType(ScheduleItem))

                            'Increment count
                            CountOfScheduleItemsSerialized = CountOfScheduleItemsSerialized + 1

                        End If

                    Next

                    'If some schedule items were serialized to XML then offer to open the XML folder
                    If CountOfScheduleItemsSerialized > 0 Then
                        If MessageBox.Show(CountOfScheduleItemsSerialized & " Schedule Items exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                            'Launch Windows Explorer
                            Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Sort columns when clicked
    Private Sub ListViewListOfScheduleItems_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfScheduleItems.ColumnClick
        Try

            'Determine whether the column is the same as the last column clicked.
            If e.Column = lvwColumnSorter.SortColumn Then
                '   Reverse the current sort direction for this column.
                If lvwColumnSorter.Order = SortOrder.Ascending Then
                    lvwColumnSorter.Order = SortOrder.Descending
                Else
                    lvwColumnSorter.Order = SortOrder.Ascending
                End If

            Else
                '   Set the column number that is to be sorted; default to ascending.
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = SortOrder.Ascending
            End If

            '   Perform the sort with these new sort options.
            ListViewListOfScheduleItems.Sort()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Refresh filtered list
    Public Sub RefreshFilteredList()
        Try
            ' When the filter is off, the full list is reloaded, so turning the checkbox off and
            ' refreshing clears any earlier filtering.
            If CheckBoxUseSearchFilter.Checked = True Then
                ' The filter column is passed by SelectedIndex, so the combo entries must line up
                ' with the column order that FilterListView expects.
                CommonActionsObject.FilterListView(ListViewListOfScheduleItems, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)

                'Update status bar
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfScheduleItems.Items.Count
            Else
                LoadAllScheduleItemsToListView(ListViewListOfScheduleItems)
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Select change in combobox
    Private Sub ComboBoxFilterColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFilterColumn.SelectedIndexChanged

    End Sub

    'Refresh list
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        Try

            RefreshFilteredList()

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Open list from file
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try

            ' The designer sets FileName to "OpenFileDialog1". Clearing it stops that text from
            ' showing as the proposed name.
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleItemFolder
            OpenFileDialog.Filter = ManagerObject.ManagerListFilter
            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                'Deserialize the list of ScheduleItem items
                Dim ObjectToDeserialize As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)

                'Confirm that the file is valid
                If ObjectToDeserialize IsNot Nothing Then

                    'Confirm that the object type is right
                    If ObjectToDeserialize.GetType().ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleItem]" Then

                        Dim ManagerListOfScheduleItemsToOpen As List(Of ScheduleItem)
                        ManagerListOfScheduleItemsToOpen = CType(ObjectToDeserialize, List(Of ScheduleItem))

                        'Add the list of ScheduleItem items to the ManagerListOfScheduleItems list. Check for duplicate item names
                        For Each ScheduleItemObject In ManagerListOfScheduleItemsToOpen

                            'Check for duplicate name. If duplicate, give a new name
                            If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemObject.Name, ManagerObject.ManagerListOfScheduleItems, False, "") = False Then
                                ' The names are fetched again for each duplicate. Items added
                                ' earlier in this loop are already in the manager list, so two
                                ' clashing items in one file get two different new names.
                                Dim ManagerListOfScheduleItemNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleItemNames()
                                Dim NewUniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemObject.Name, ManagerListOfScheduleItemNames, False)
                                ScheduleItemObject.Name = NewUniqueName
                            End If

                            'Add item to list
                            ManagerObject.ManagerAddScheduleItemToScheduleItemList(ScheduleItemObject, False, True)
                        Next

                        'Refresh the list
                        RefreshFilteredList()

                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox.Show("The selected file is not a valid ScheduleItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Save list to file
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try

            ' Clearing FileName stops the last opened or saved name from being proposed.
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleItemFolder
            SaveFileDialog.Filter = ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim ScheduleItemSerialized As Object = SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ManagerObject.ManagerListOfScheduleItems)

            End If

        Catch ex As Exception

            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    'Double click on item performs an action, ie opens item, selects item etc
    Private Sub ListViewListOfScheduleItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleItems.DoubleClick

        Try

            'Perform act
            ScheduleItemListViewItemAction()

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

    'Item selected
    Private Sub ListViewListOfScheduleItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleItems.SelectedIndexChanged

    End Sub

    'Reload samples #SampleCategory
    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            ' The sample list is always read from this fixed path; no file dialog is shown.
            Dim SampleItemFilePath As String = ManagerObject.ManagerPathToSampleScheduleItemList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Samples are appended, not replaced. A sample whose name a sample already holds
                ' is skipped; one whose name another item holds gets a unique name.
                Dim SampleItem As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(SampleItemFilePath)

                If SampleItem IsNot Nothing Then

                    'Confirm that the object type is right
                    If SampleItem.GetType().ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleItem]" Then

                        Dim ManagerListOfSampleItemstoOpen As List(Of ScheduleItem)
                        ManagerListOfSampleItemstoOpen = CType(SampleItem, List(Of ScheduleItem))

                        'Add the list of ScheduleItem items to the ManagerListOfScheduleItems list. Check for duplicate item names
                        For Each ScheduleItemObject In ManagerListOfSampleItemstoOpen

                            'Check for duplicate name. If duplicate, give a new name
                            If ManagerObject.ManagerIsScheduleItemNameUnique(ScheduleItemObject.Name, ManagerObject.ManagerListOfScheduleItems, False, "") = False Then
                                If ManagerObject.GetScheduleItemObjectFromScheduleItemObjectListViaName(ScheduleItemObject.Name, ManagerObject.ManagerListOfScheduleItems, False).IsASample = True Then Continue For
                                ' As in the open handler, names are fetched per duplicate so
                                ' earlier items from this file count toward uniqueness.
                                Dim ManagerListOfScheduleItemNames As List(Of String) = ManagerObject.ManagerGetListOfScheduleItemNames()
                                Dim NewUniqueName As String = CommonActionsObject.CalculateAndGenerateUniqueName(ScheduleItemObject.Name, ManagerListOfScheduleItemNames, False)
                                ScheduleItemObject.Name = NewUniqueName
                            End If

                            'Add item to list
                            ManagerObject.ManagerAddScheduleItemToScheduleItemList(ScheduleItemObject, False, True)
                        Next

                        'Refresh the list
                        RefreshFilteredList()

                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    MessageBox.Show("The selected file is not a valid ScheduleItem List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

End Class
