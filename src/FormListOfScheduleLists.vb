''' <summary>
''' Lets the user pick one stored ScheduleList from a sortable, filterable ListView and then open it
''' for editing, hand it to FormOpening for playing, or build a package file from it, depending on
''' which LoadListFor* method showed the form. The three mode flags are the state shared between
''' those entry methods and ScheduleListListViewItemAction, which the OK button and a double click
''' both reach. The side buttons manage the stored collection held by ModuleManager.ManagerObject:
''' new, edit, copy, remove, clear, XML export and sample reload, with the ListView reloaded from
''' ManagerListOfScheduleLists after each change made here. The Open and Save menu items read and
''' write the whole collection as one serialized file. Exceptions caught in the methods go to
''' CommonActionsObject.ExceptionHandler rather than propagating.
''' </summary>
Public Class FormListOfScheduleLists

    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    'ATTRIBUTES
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    Private _ListForOpening As Boolean
    ''' <summary>
    ''' Together with _ListForOpening, these flags choose what ScheduleListListViewItemAction does
    ''' with the picked list; each LoadListFor* method sets one True and the other two False, and if
    ''' none is True the action only fetches the list and closes the form.
    ''' </summary>
    Private _ListForPlaying As Boolean
    Private _ListForCreatingPackage As Boolean
    ''' <summary>
    ''' Attached in Load as the ListView's ListViewItemSorter; the ColumnClick handler changes its
    ''' SortColumn and Order and then calls Sort, so the sort state lives here between clicks.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    'ARRAYS
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    Private ListOfListViewColumns() As String = {"Name", "AuthorName", "Version", "StartDateTime", "ItemCount", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Entry i of this array gives the source for column i named in ListOfListViewColumns, so both
    ''' arrays must keep the same length and order. Plain entries match ScheduleList members such as
    ''' Name, IsASample and DateCreated; the entries holding ListOfListViewItemsDelimiter are
    ''' passed, together with that delimiter, to LoadListToListView, which interprets them.
    ''' </summary>
    Private ListOfListViewItems() As String = {"Name", "ScheduleListAuthor||Specific", "Version", "ScheduleListStartTime||Specific", "ScheduleListItemCount||Specific", "IsASample", "DateCreated", "Comments"}
    ''' <summary>
    ''' The separator that appears inside the Specific entries of ListOfListViewItems; it travels
    ''' with that array on every call to LoadListToListView.
    ''' </summary>
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled by AddListViewSideButtonsToList; Load reads its first entry for the form width and
    ''' hands the whole list to the shared side-button placement, so it has to be filled before
    ''' either of those steps.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    'METHODS
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    Public Sub AddListViewSideButtonsToList()
        ' Each call appends all seven buttons, so the list only holds each button once as long as
        ' this runs once; Load calls it a single time, before the list is read.
        Try
            'Define the Side Buttons
            ListViewSideButtonList.Add(Me.ButtonNewItem)
            ListViewSideButtonList.Add(Me.ButtonEditItem)
            ListViewSideButtonList.Add(Me.ButtonCopyItem)
            ListViewSideButtonList.Add(Me.ButtonRemoveItems)
            ListViewSideButtonList.Add(Me.ButtonClearItems)
            ListViewSideButtonList.Add(Me.ButtonExportToXML)
            ListViewSideButtonList.Add(Me.ButtonReloadSamples)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    'Move side buttons depending on ListViewWidth
    Public Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView)

        ' Lines every side button up in one column just right of the ListView's computed width,
        ' keeping each button's own Y. Example: a ListView at X 12 whose columns add up to 600
        ' puts each button's left edge at 12 + 600 + 10 = 622. Load uses the CommonActionsObject
        ' method of the same name rather than this one.
        Try
            Dim ListViewWidth As Integer = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            Dim sideButtonLocationLeft As Integer = ListViewObject.Location.X + ListViewWidth + 10

            For Each sidebutton As Button In ListViewSideButtonList
                Dim sideButtonLocation As Point = New Point(sideButtonLocationLeft, sidebutton.Location.Y)
                sidebutton.Location = sideButtonLocation
            Next

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Requires exactly one selected item and fetches the stored ScheduleList by that item's text.
    ''' A locked list in opening mode, or missing sound files in package mode, stops with a message
    ''' and leaves the form open so the user can choose again; every other path, including a
    ''' cancelled save dialog, ends by closing the form.
    ''' </summary>
    Private Sub ScheduleListListViewItemAction()

        Try
            If Me.ListViewListOfScheduleLists.SelectedItems.Count = 0 Or Me.ListViewListOfScheduleLists.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one ScheduleList to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim scheduleListObject As New ScheduleList
                ' The lookup goes by the item's Text, the Name column, so it depends on names
                ' being unique in the stored collection; copying, importing and sample reloading
                ' on this form all generate a new name when one is taken.
                scheduleListObject = ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(Me.ListViewListOfScheduleLists.SelectedItems(0).Text, True)
                If Me._ListForOpening = True Then
                    ' The manager's ManagerLockedObjectsCannotBeOpened setting is passed in with
                    ' the object, so whether a locked list is refused is settled inside
                    ' IsObjectLocked.
                    If ModuleManager.ManagerObject.IsObjectLocked(scheduleListObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        FormScheduleList.LoadScheduleListObjectDetailsToForm(scheduleListObject, True, "")
                    End If
                ElseIf Me._ListForPlaying = True Then
                    ' Playing mode makes no lock check, unlike opening mode, and passes the list
                    ' straight to FormOpening.
                    FormOpening.LoadScheduleListObjectDetailsToForm(scheduleListObject)
                ElseIf Me._ListForCreatingPackage = True Then
                    ' A package is offered only when CheckScheduleListSoundFileNames returns True;
                    ' the save dialog then starts in the packages folder, proposes the list's name
                    ' as the file name and uses the manager's package filter.
                    If ModuleManager.ManagerObject.CheckScheduleListSoundFileNames(scheduleListObject) = False Then
                        MessageBox.Show("Some of the Sound Resource files in the ScheduleList do not exist. Please fix this before making a package from this ScheduleList", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Me.SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToPackagesFolder
                        Me.SaveFileDialog.FileName = scheduleListObject.Name
                        Me.SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerPackageFilter
                        If Me.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ModuleManager.ManagerObject.CreatePackageFromObject(Me.SaveFileDialog.FileName, scheduleListObject)
                        End If
                    End If
                End If
                ' Reached after whichever mode branch ran, unless one of the Exit Sub paths above
                ' left first.
                Me.Close()
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' The title is the product name, the product version and the registration message joined
    ''' together. The order of steps matters: the sorter is attached before items are loaded, the
    ''' side buttons are collected before they are laid out or measured, and the headers are loaded
    ''' before the ListView width is computed from its columns.
    ''' </summary>
    Private Sub FormListOfScheduleLists_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage

            'Declare the ListSorter Object, passing the Listname in the constructor and it will initialize the ListView according to the saved ColumnOrder, ColumnWidths columnDisplayIndexes sort column and direction
            lvwColumnSorter = New ListViewColumnSorter("ListOfScheduleLists")
            ListViewListOfScheduleLists.ListViewItemSorter = lvwColumnSorter
            PopulateDefaultValues()
            AddListViewSideButtonsToList()
            LoadColumnHeadersToListView(Me.ListViewListOfScheduleLists)
            ModuleManager.CommonActionsObject.SetFilterListViewFilterValues(Me.ListViewListOfScheduleLists, Me.ComboBoxFilterColumn)
            ' The ListView is resized to the sum its columns give, so the side buttons placed next
            ' can sit just right of it.
            Me.ListViewListOfScheduleLists.Width = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(Me.ListViewListOfScheduleLists)

            ModuleManager.CommonActionsObject.SetListViewSideButtonListLocation(Me.ListViewListOfScheduleLists, Me.ListViewSideButtonList)
            LoadAllScheduleListsToListView(Me.ListViewListOfScheduleLists)

            ' Example: a ListView 600 wide and a first side button 100 wide give a form 600 + 100
            ' + 45 = 745 wide. Reading index 0 relies on AddListViewSideButtonsToList having
            ' filled the list earlier in this handler.
            Me.Width = Me.ListViewListOfScheduleLists.Width + Me.ListViewSideButtonList(0).Width + 45
            ModuleManager.CommonActionsObject.SetFormToCenter(Me)
            ModuleManager.CommonActionsObject.SetTabOrder(Me)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub PopulateDefaultValues()

    End Sub
    ''' <summary>
    ''' Builds the headers in the order of ListOfListViewColumns, taking each one from
    ''' ApplicationSettingsObject.GetColumnHeaderViaName, then clears the control's columns and adds
    ''' them all in one AddRange, so column i lines up with entry i of ListOfListViewItems.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)

        Try
            Dim ListOfColumnHeaders As New List(Of ColumnHeader)
            Dim ColumnHeader As ColumnHeader
            For Each column As String In Me.ListOfListViewColumns
                ColumnHeader = New ColumnHeader
                ColumnHeader = ModuleManager.ApplicationSettingsObject.GetColumnHeaderViaName(column)
                ListOfColumnHeaders.Add(ColumnHeader)
            Next
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ListOfColumnHeaders.ToArray)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' Copies exactly one selected list: it fetches the stored ScheduleList by the selected item's
    ''' text and, unless it is a sample and ManagerSampleFilesCannotBeCopied is set, stamps it with
    ''' the current time and the generated name, adds it to the manager's collection and reloads the
    ''' ListView.
    ''' </summary>
    Public Sub copyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of ScheduleList))

        Try
            Dim selectedIndices As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            ' Zero or several selected items both end here with a message and nothing copied.
            If selectedIndices.Count = 0 Or selectedIndices.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim selectedListViewItem As ListViewItem
                Dim selcetedListViewSearchString As String
                For Each selectedListViewItem In listviewItemList.SelectedItems
                    selcetedListViewSearchString = selectedListViewItem.Text
                Next

                'Now we can populate a list with all the NAMES of the items in the List
                Dim listViewAllItemNamersList As New List(Of String)

                listViewAllItemNamersList.AddRange(ModuleManager.ManagerObject.ManagerGetListOfScheduleListNames())

                Dim selectedItemName As String = ""
                Dim selectedListViewItemInLoop As ListViewItem
                For Each selectedListViewItemInLoop In listviewItemList.SelectedItems
                    selectedItemName = selectedListViewItemInLoop.Text
                Next
                ' The new name is checked against the names of all stored lists.
                Dim newItem As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(selectedItemName, listViewAllItemNamersList, False)
                Dim scheduleListObject As New ScheduleList
                scheduleListObject = ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(selectedItemName, True)

                'Samples may be protected from copying so doing a test here
                If scheduleListObject.IsASample = True And ModuleManager.ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                    MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                Else
                    'Name must be unique
                    scheduleListObject.DateCreated = Now
                    ' The sample check above runs before these two assignments, so a refused copy
                    ' leaves the fetched object's name and date as they were.
                    scheduleListObject.Name = newItem
                    ModuleManager.ManagerObject.ManagerAddScheduleListToScheduleListList(scheduleListObject, False, True)
                    LoadAllScheduleListsToListView(Me.ListViewListOfScheduleLists)
                End If

            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Each LoadListFor* method sets its own flag True and clears the other two before showing the
    ''' form, so one mode is active when the user confirms a choice.
    ''' </summary>
    Public Sub LoadListForOpening()

        Try
            Me._ListForOpening = True
            Me._ListForPlaying = False
            Me._ListForCreatingPackage = False
            Me.Show()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Public Sub LoadListForPlaying()
        Try
            Me._ListForOpening = False
            Me._ListForPlaying = True
            Me._ListForCreatingPackage = False
            Me.Show()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Public Sub LoadListForCreatingPackage()

        Try
            Me._ListForOpening = False
            Me._ListForPlaying = False
            Me._ListForCreatingPackage = True
            Me.Show()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reloads the given ListView from the whole ManagerListOfScheduleLists, mapping cells through
    ''' ListOfListViewItems and the delimiter; the count label is then read from
    ''' ListViewListOfScheduleLists, which is the control every caller on this form passes in.
    ''' </summary>
    Public Sub LoadAllScheduleListsToListView(ByVal ListView As ListView)

        Try
            'Load all the objects
            ModuleManager.CommonActionsObject.LoadListToListView(Of ScheduleList)(ListView, ModuleManager.ManagerObject.ManagerListOfScheduleLists, Me.ListOfListViewItems, Me.ListOfListViewItemsDelimiter)
            Me.ToolStripStatusLabelListViewCount.Text = "Count: " & Me.ListViewListOfScheduleLists.Items.Count

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    'EVENTS
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    '******************************************************************************************************************************************
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Try
            Me.Close()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Try
            ScheduleListListViewItemAction()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Asks once for the whole selection, showing the selected count in the prompt; with nothing
    ''' selected the count shown is 0 and Yes only reloads the list. Each item is fetched by its
    ''' text; a sample is kept with a message when ManagerSampleObjectsCannotBeDeleted is set, and
    ''' any other item is deleted by name. The ListView is reloaded once, after every selected item
    ''' has been handled.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click

        Try
            'Get the list of selected indexes
            Dim selectedIndices As ListView.SelectedIndexCollection = ListViewListOfScheduleLists.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & selectedIndices.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                For Each Index In selectedIndices
                    ' The loop variable is untyped, so the index is turned into an Integer through
                    ' its string form before indexing Items.
                    Dim itemSelected As ListViewItem = ListViewListOfScheduleLists.Items(CInt(Index.ToString))
                    Dim scheduleListObject As ScheduleList = ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(itemSelected.Text, False)
                    'Samples may be protected from deletions so doing a test here
                    If scheduleListObject.IsASample = True And ModuleManager.ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ModuleManager.ManagerObject.DeleteScheduleListObject(itemSelected.Text, False)
                    End If
                Next
                LoadAllScheduleListsToListView(Me.ListViewListOfScheduleLists)
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click

        Try
            ' Only Yes clears; No and Cancel both leave the stored collection as it is. After
            ' ClearScheduleListList the ListView is reloaded from whatever the manager's list then
            ' holds.
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ModuleManager.ManagerObject.ClearScheduleListList()
                LoadAllScheduleListsToListView(Me.ListViewListOfScheduleLists)
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub ButtonNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewItem.Click

        Try
            ' The new list is created through FormScheduleList; this handler does not reload the
            ' ListView itself.
            FormScheduleList.NewScheduleList("ListOfScheduleLists")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub ButtonEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditItem.Click

        Try

            ' Edit applies the same single-selection and lock rules as opening mode in
            ' ScheduleListListViewItemAction, but this form stays open afterwards.
            If Me.ListViewListOfScheduleLists.SelectedItems.Count < 1 Or Me.ListViewListOfScheduleLists.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one ScheduleList to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim scheduleListObject As New ScheduleList
                scheduleListObject = ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(Me.ListViewListOfScheduleLists.SelectedItems(0).Text, True)
                If ModuleManager.ManagerObject.IsObjectLocked(scheduleListObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    FormScheduleList.LoadScheduleListObjectDetailsToForm(scheduleListObject, True, "")
                End If
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    Private Sub ButtonCopyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyItem.Click

        Try
            copyListItem(Me.ListViewListOfScheduleLists, ModuleManager.ManagerObject.ManagerListOfScheduleLists)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Example: clicking column 3 sorts it ascending, clicking it again flips it to descending and
    ''' a third click returns to ascending; clicking a different column restarts at ascending on
    ''' that column.
    ''' </summary>
    Private Sub ListViewListOfScheduleLists_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfScheduleLists.ColumnClick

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
            Me.ListViewListOfScheduleLists.Sort()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Runs the same action as the OK button, so a double click follows the current mode flag.
    ''' </summary>
    Private Sub ListViewListOfScheduleLists_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleLists.DoubleClick

        Try
            ScheduleListListViewItemAction()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ListViewListOfScheduleLists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfScheduleLists.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Exports each selected list to its own XML file in a folder the user picks, with the dialog
    ''' starting at ManagerFolderPathToXMLFolder. With nothing selected the handler does nothing and
    ''' shows no message.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click

        Try
            'Export Object(s) to XML
            Dim selectedIndices As ListView.SelectedIndexCollection = Me.ListViewListOfScheduleLists.SelectedIndices
            Dim counter As Integer = 0
            If selectedIndices.Count > 0 Then
                Me.FolderBrowserDialog.SelectedPath = ModuleManager.ManagerObject.ManagerFolderPathToXMLFolder
                If Me.FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    For Each Index In selectedIndices
                        Dim itemSelected As ListViewItem = Me.ListViewListOfScheduleLists.Items(CInt(Index.ToString))
                        Dim scheduleListObject As ScheduleList = ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(itemSelected.Text, True)
                        ' Unlike the opening checks this passes True, and the message covers
                        ' contained items too; a locked list is reported and skipped while the
                        ' remaining selections still export.
                        If ModuleManager.ManagerObject.IsObjectLocked(scheduleListObject, True, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                            MessageBox.Show(scheduleListObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' Example: a list named Night becomes Night.xml inside the chosen
                            ' folder; when that file already exists,
                            ' CalculateAndReturnUniqueFileName supplies a different path to
                            ' serialize to instead.
                            Dim FilePathToXML As String = Me.FolderBrowserDialog.SelectedPath & "\" & scheduleListObject.Name & ".xml"
                            'Duplicate file name must be catered for
                            If ModuleManager.CommonActionsObject.DoesFileExist(FilePathToXML) = True Then
                                FilePathToXML = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(FilePathToXML)
                            End If
                            ModuleManager.CommonActionsObject.SerializeObjectToXML(FilePathToXML, scheduleListObject, GetType(ScheduleList))
                            ' Only files actually written are counted, so locked lists are left
                            ' out of the total.
                            counter += 1
                        End If
                    Next
                    ' The browse prompt appears only when at least one file was written; Yes opens
                    ' Explorer at the chosen folder.
                    If counter > 0 Then
                        If MessageBox.Show(counter & " ScheduleLists exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            System.Diagnostics.Process.Start("explorer.exe", Me.FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' With the filter checkbox on, FilterListView receives the chosen column index, the search
    ''' text and the ignore-case flag, and only the count label is updated here; with it off the
    ''' full collection is reloaded. The Refresh button, the Open item and sample reload all end
    ''' here, so the checkbox decides which of the two paths they take.
    ''' </summary>
    Public Sub RefreshFilteredList()

        Try
            If Me.CheckBoxUseSearchFilter.Checked = True Then
                ModuleManager.CommonActionsObject.FilterListView(Me.ListViewListOfScheduleLists, Me.ComboBoxFilterColumn.SelectedIndex, Me.TextBoxSearchFilter.Text, Me.CheckBoxSearchFilterIgnoreCase.Checked)
                Me.ToolStripStatusLabelListViewCount.Text = "Count: " & Me.ListViewListOfScheduleLists.Items.Count
            Else
                LoadAllScheduleListsToListView(Me.ListViewListOfScheduleLists)
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click

        Try
            RefreshFilteredList()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Imports lists from a serialized file chosen in the ScheduleList folder and adds each one to
    ''' the stored collection, renaming any whose name is already taken before it is added.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click

        Try
            Me.OpenFileDialog.FileName = ""
            Me.OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToScheduleListFolder
            Me.OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            If Me.OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A result of Nothing and a result of the wrong type both end in the same
                ' invalid-file message.
                Dim ListToDeserialise As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(Me.OpenFileDialog.FileName)
                If Not ListToDeserialise Is Nothing Then
                    ' The type is matched by its full runtime name string, so only a generic List
                    ' of ScheduleList from this exact namespace is accepted; a single ScheduleList
                    ' or an array of them is rejected.
                    If ListToDeserialise.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleList]" Then
                        Dim ListOfScheduleListsToDeserialise As New List(Of ScheduleList)
                        ListOfScheduleListsToDeserialise = ListToDeserialise

                        'Loop over the list to deserialise and check name uniqueness as appropriate
                        For Each scheduleListItem As ScheduleList In ListOfScheduleListsToDeserialise
                            If ModuleManager.ManagerObject.ManagerIsScheduleListNameUnique(scheduleListItem.Name, False, "") = False Then
                                ' The name list is fetched on every pass, after the previous items
                                ' from the same file have already been added.
                                Dim ScheduleListListOfUniqueNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfScheduleListNames()
                                Dim uniqueScheduleListName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(scheduleListItem.Name, ScheduleListListOfUniqueNames, False)
                                scheduleListItem.Name = uniqueScheduleListName
                            End If
                            ' Every item in the file is added, whether it kept its name or was
                            ' renamed above.
                            ModuleManager.ManagerObject.ManagerAddScheduleListToScheduleListList(scheduleListItem, False, True)
                        Next
                        RefreshFilteredList()

                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleList List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid ScheduleList List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the entire ManagerListOfScheduleLists, not only the rows a filter is showing, to the
    ''' chosen file in the ScheduleList folder using the manager's list filter.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click

        Try
            Me.SaveFileDialog.FileName = ""
            Me.SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToScheduleListFolder
            Me.SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            If Me.SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim ObjectAfterSerialisation As Object = ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(Me.SaveFileDialog.FileName, ModuleManager.ManagerObject.ManagerListOfScheduleLists)
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub
    Private Sub ComboBoxFilterColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFilterColumn.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Reads the sample file at ManagerPathToSampleScheduleListList only after the user confirms,
    ''' then applies the same Nothing and type checks as the Open item before adding anything.
    ''' </summary>
    Private Sub ButtonReloadSamples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReloadSamples.Click

        Try
            Dim samplepath As String = ModuleManager.ManagerObject.ManagerPathToSampleScheduleListList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim ListToDeserialise As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(samplepath)
                If Not ListToDeserialise Is Nothing Then
                    If ListToDeserialise.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.ScheduleList]" Then
                        Dim ListOfScheduleListsToDeserialise As List(Of ScheduleList)
                        ListOfScheduleListsToDeserialise = ListToDeserialise

                        'Loop over the list to deserialise and check name uniqueness as appropriate
                        For Each scheduleListItem As ScheduleList In ListOfScheduleListsToDeserialise
                            ' Existing entries are kept. A reloaded sample whose name a sample
                            ' already holds is skipped; one whose name another list holds is added
                            ' under a generated name rather than replacing the existing entry.
                            If ModuleManager.ManagerObject.ManagerIsScheduleListNameUnique(scheduleListItem.Name, False, "") = False Then
                                If ModuleManager.ManagerObject.ManagerGetScheduleListFromListOfScheduleLists(scheduleListItem.Name, False).IsASample = True Then Continue For
                                Dim ScheduleListListOfUniqueNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfScheduleListNames()
                                Dim uniqueScheduleListName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(scheduleListItem.Name, ScheduleListListOfUniqueNames, False)
                                scheduleListItem.Name = uniqueScheduleListName
                            End If
                            ModuleManager.ManagerObject.ManagerAddScheduleListToScheduleListList(scheduleListItem, False, True)
                        Next
                        ' Both the added samples and the renamed ones become visible through the
                        ' same refresh path the Open item uses.
                        RefreshFilteredList()

                    Else
                        MessageBox.Show("The selected file is not a valid ScheduleList List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid ScheduleList List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub
End Class
