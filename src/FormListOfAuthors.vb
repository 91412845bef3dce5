''' <summary>
''' A form that shows the manager's author list in a ListView and lets the user add, edit, copy,
''' remove, clear, export, save, open and reload sample authors. Load builds the columns from
''' settings, sizes the list and the side buttons, fills the rows and attaches a column sorter. The
''' two public LoadList methods set a mode flag before showing the form, and OK or double-click then
''' either opens the chosen author in FormAuthor or writes it out as a package. Each action that
''' changes authors goes through ManagerObject and then reloads the rows with
''' LoadAllAuthorsToListView, which also updates the count label.
''' </summary>
Public Class FormListOfAuthors

    ''' <summary>
    ''' Header names looked up in the application settings, one ListView column each. Entry i here
    ''' pairs with entry i of ListOfListViewItems (for example "WebAddress" with "WebsiteAddress"),
    ''' so both arrays must keep the same length and order.
    ''' </summary>
    Private ListOfListViewColumns As String() = {"Name", "Version", "Email", "WebAddress", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Author property names whose values fill each row, in column order; "Name" must stay first
    ''' because the handlers read lvi.Text to find the author.
    ''' </summary>
    Private ListOfListViewItems As String() = {"Name", "Version", "Email", "WebsiteAddress", "IsASample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Passed together with the property names to LoadListToListView.
    ''' </summary>
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled by AddListViewSideButtonsToList; positioned beside the list on load, and its first
    ''' button's width goes into the form width.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)
    ''' <summary>
    ''' Created in Load; ColumnClick reads it, so it must exist before the user can click a header.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Mode flags set by the two public LoadList methods. If the form is shown any other way, both
    ''' stay False and OK only closes the form.
    ''' </summary>
    Private _ListForCreatingPackage As Boolean
    Private _ListForOpening As Boolean

    ''' <summary>
    ''' The order of adding sets the order used for layout, and ButtonNewItem, added first, is the
    ''' button whose width Load adds to the form width. Nothing clears the list, so calling this
    ''' again appends the same buttons a second time.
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
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: columns must exist before the width is worked out from their widths, and
    ''' the button list must be filled before it is positioned and before element 0 is read for the
    ''' form width.
    ''' </summary>
    Private Sub FormListOfAuthors_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            AddListViewSideButtonsToList()
            LoadColumnHeadersToListView(ListViewListOfAuthors)
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfAuthors, ComboBoxFilterColumn)
            ListViewListOfAuthors.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfAuthors)
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfAuthors, ListViewSideButtonList)
            LoadAllAuthorsToListView(ListViewListOfAuthors)
            ' The form is as wide as the list plus one side button plus a 45 pixel margin; for
            ' example a 600 pixel list and a 100 pixel button give a 745 pixel form.
            Me.Width = ListViewListOfAuthors.Width + ListViewSideButtonList(0).Width + 45
            ' The sorter is attached after the rows are loaded, so the first fill keeps the
            ' manager's order until a header is clicked.
            lvwColumnSorter = New ListViewColumnSorter("ListOfAuthors")
            ListViewListOfAuthors.ListViewItemSorter = lvwColumnSorter
            PopulateDefaultValues()
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form to open the chosen author in FormAuthor. Show is modeless, so this returns at
    ''' once and the choice is handled later in AuthorListViewItemAction.
    ''' </summary>
    Public Sub LoadListForOpening()
        Try
            _ListForOpening = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the form to write the chosen author to a package file instead of opening it.
    ''' </summary>
    Public Sub LoadListForCreatingpackage()
        Try
            _ListForOpening = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
    End Sub

    ''' <summary>
    ''' Copies the single selected author under a new unique name with the current time as
    ''' DateCreated, then reloads the rows. Samples are refused when the manager forbids copying
    ''' them.
    ''' </summary>
    Public Sub copyListItem(listviewItemList As ListView, itemArray As List(Of Author))
        Try
            Dim NewName As String
            Dim lse As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices()
            ' Zero selections and more than one are both refused; only exactly one item goes on.
            If lse.Count = 0 Or lse.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim SelectedItemName As String
            For Each lvi As ListViewItem In listviewItemList.SelectedItems
                SelectedItemName = lvi.Text
            Next
            Dim ListItemNames As New List(Of String)
            ' Names come from the manager's whole list, not from the visible rows, so the new name
            ' is unique even when a filter hides some authors.
            ListItemNames.AddRange(ManagerObject.ManagerGetListOfAuthorNames())
            Dim current_name As String = ""
            For Each lvi As ListViewItem In listviewItemList.SelectedItems
                current_name = lvi.Text
            Next
            NewName = CommonActionsObject.CalculateAndGenerateUniqueName(current_name, ListItemNames, False)
            Dim obj As New Author
            obj = ManagerObject.ManagerGetAuthorFromListOfAuthors(current_name, True)
            ' The sample check comes after the name is worked out but before anything is added, so
            ' a refused copy leaves the list unchanged.
            If obj.IsASample = True AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied = True Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            obj.DateCreated = Now
            obj.Name = NewName
            ManagerObject.ManagerAddAuthorToAuthorList(obj, False, True)
            LoadAllAuthorsToListView(ListViewListOfAuthors)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the given ListView from the manager's full author list and ignores any search filter.
    ''' The count label always reads ListViewListOfAuthors.
    ''' </summary>
    Public Sub LoadAllAuthorsToListView(ListView As ListView)
        Try
            CommonActionsObject.LoadListToListView(Of Author)(ListView, ManagerObject.ManagerListOfAuthors, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfAuthors.Items.Count
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one header for each entry of ListOfListViewColumns, in that order, from the settings.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ListViewFormControl As ListView)
        Try
            Dim ColumnHeader As ColumnHeader
            Dim ColumnHeaderList As New List(Of ColumnHeader)
            For Each ColumnText As String In ListOfListViewColumns
                ColumnHeader = New ColumnHeader
                ColumnHeader = ApplicationSettingsObject.GetColumnHeaderViaName(ColumnText)
                ColumnHeaderList.Add(ColumnHeader)
            Next
            ' Clearing first means that calling this again replaces the columns instead of adding
            ' a second set.
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ColumnHeaderList.ToArray)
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

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            AuthorListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the column that is already sorted flips its direction; clicking another column
    ''' sorts that one ascending. For example, column 2 ascending clicked again becomes column 2
    ''' descending, and clicking column 3 then gives column 3 ascending.
    ''' </summary>
    Private Sub ListViewListOfAuthors_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfAuthors.ColumnClick
        Try
            If (e.Column = lvwColumnSorter.SortColumn) Then
                If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                    lvwColumnSorter.Order = SortOrder.Descending
                Else
                    lvwColumnSorter.Order = SortOrder.Ascending
                End If
            Else
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
            Me.ListViewListOfAuthors.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfAuthors_DoubleClick(sender As Object, e As EventArgs) Handles ListViewListOfAuthors.DoubleClick
        Try
            AuthorListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Handles OK and double-click in the mode set by the LoadList methods. Exactly one row must be
    ''' selected. A locked author in open mode stops the action and keeps the form open. In every
    ''' other path the form closes, including when the package save dialog is cancelled.
    ''' </summary>
    Private Sub AuthorListViewItemAction()
        Try
            If ListViewListOfAuthors.SelectedItems.Count = 0 Or ListViewListOfAuthors.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one " & "Author" & " to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim obj As New Author
            obj = ManagerObject.ManagerGetAuthorFromListOfAuthors(ListViewListOfAuthors.SelectedItems(0).Text, True)
            If _ListForOpening = True Then
                If ManagerObject.IsObjectLocked(obj, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                FormAuthor.LoadAuthorObjectDetailsToForm(obj, True, "")
            ElseIf _ListForCreatingPackage = True Then
                ' The dialog starts in the packages folder with the author's name as the proposed
                ' file name.
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                SaveFileDialog.FileName = obj.Name
                SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                    ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, obj)
                End If
            End If
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfAuthors_MouseClick(sender As Object, e As MouseEventArgs) Handles ListViewListOfAuthors.MouseClick
        Try
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected authors straight from the manager's list by matching names. There is no
    ''' sample check and the author combo boxes are not refreshed. The rows are reloaded even when
    ''' the user answers No or Cancel.
    ''' </summary>
    Private Sub ToolStripMenuItemRemove_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRemove.Click
        Try
            Dim lvi As ListViewItem
            Dim obj As Object
            ' The selected indices stay valid inside the loop because the ListView itself is only
            ' changed by the reload after it.
            Dim lse As ListView.SelectedIndexCollection = ListViewListOfAuthors.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & lse.Count & " selected items?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                For Each obj In lse
                    lvi = ListViewListOfAuthors.Items(CInt(obj.ToString))
                    Dim IndexInList As Integer
                    ' If no author has the row's text, FindIndex gives -1 and RemoveAt throws,
                    ' which ends in the Catch below.
                    IndexInList = ManagerObject.ManagerListOfAuthors.FindIndex(Function(item) item.Name = lvi.Text)
                    ManagerObject.ManagerListOfAuthors.RemoveAt(IndexInList)
                Next
            End If
            LoadAllAuthorsToListView(ListViewListOfAuthors)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each selected author through the manager. Samples are skipped with a message when
    ''' the manager forbids deleting them, and the rest are still deleted. The combo boxes and the
    ''' rows refresh only after a Yes answer.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim lvi As ListViewItem
            Dim obj As Object
            Dim lse As ListView.SelectedIndexCollection = ListViewListOfAuthors.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & lse.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each obj In lse
                    lvi = ListViewListOfAuthors.Items(CInt(obj.ToString))
                    Dim IndexInAuthorList As Integer = ManagerObject.ManagerGetIndexOfAuthorInAuthorList(lvi.Text)
                    Dim CurrentAuthorObject As Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(lvi.Text, False)
                    If CurrentAuthorObject.IsASample = True AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ManagerObject.DeleteAuthorObject(lvi.Text, False)
                    End If
                Next
                ManagerObject.RefreshAllAuthorComboBoxItems()
                LoadAllAuthorsToListView(ListViewListOfAuthors)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes answer, empties the whole author list through the manager, then refreshes the
    ''' combo boxes and the rows.
    ''' </summary>
    Private Sub ButtonClearItems_Click(sender As Object, e As EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ManagerObject.ClearAuthorList()
                ManagerObject.RefreshAllAuthorComboBoxItems()
                LoadAllAuthorsToListView(ListViewListOfAuthors)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The "ListOfAuthors" argument is the same caller key passed when editing.
    ''' </summary>
    Private Sub ButtonNewItem_Click(sender As Object, e As EventArgs) Handles ButtonNewItem.Click
        Try
            FormAuthor.NewAuthor("ListOfAuthors")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as opening in AuthorListViewItemAction, except that this form stays open and
    ''' FormAuthor gets the "ListOfAuthors" key.
    ''' </summary>
    Private Sub ButtonEditItem_Click(sender As Object, e As EventArgs) Handles ButtonEditItem.Click
        Try
            If ListViewListOfAuthors.SelectedItems.Count < 1 Or ListViewListOfAuthors.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one " & "Author" & " to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim obj As New Author
            obj = ManagerObject.ManagerGetAuthorFromListOfAuthors(ListViewListOfAuthors.SelectedItems(0).Text, True)
            If ManagerObject.IsObjectLocked(obj, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            FormAuthor.LoadAuthorObjectDetailsToForm(obj, True, "ListOfAuthors")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            copyListItem(ListViewListOfAuthors, ManagerObject.ManagerListOfAuthors)
            ' The combo boxes refresh even when copyListItem refused the copy and added nothing.
            ManagerObject.RefreshAllAuthorComboBoxItems()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each selected, unlocked author to its own XML file in a folder the user picks. Locked
    ''' authors get a message each and are skipped. The closing prompt appears only if at least one
    ''' file was written.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(sender As Object, e As EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim lvi As ListViewItem
            Dim lse As ListView.SelectedIndexCollection = ListViewListOfAuthors.SelectedIndices
            Dim NewFilePath As String
            Dim Counter As Integer = 0
            If lse.Count > 0 Then
                FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder
                If FolderBrowserDialog.ShowDialog = DialogResult.OK Then
                    For Each objs As Object In lse
                        lvi = ListViewListOfAuthors.Items(CInt(objs.ToString))
                        Dim obj As Author = ManagerObject.ManagerGetAuthorFromListOfAuthors(lvi.Text, True)
                        If ManagerObject.IsObjectLocked(obj, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) = True Then
                            MessageBox.Show(obj.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' For example, folder C:\Out and author name A1 give C:\Out\A1.xml. An
                            ' existing file of that name is not overwritten;
                            ' CalculateAndReturnUniqueFileName supplies another path.
                            NewFilePath = FolderBrowserDialog.SelectedPath & "\" & obj.Name & ".xml"
                            If CommonActionsObject.DoesFileExist(NewFilePath) = True Then
                                NewFilePath = CommonActionsObject.CalculateAndReturnUniqueFileName(NewFilePath)
                            End If
                            CommonActionsObject.SerializeObjectToXML(NewFilePath, obj, GetType(Author))
                            Counter = Counter + 1
                        End If
                    Next
                    If Counter > 0 Then
                        If MessageBox.Show(Counter & " Authors exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            ' Opens the chosen folder in Windows Explorer.
                            Diagnostics.Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        Try
            RefreshFilteredList()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfAuthors_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewListOfAuthors.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Adds the authors from a list file to the current list. It does not replace the current list,
    ''' and names that clash are renamed. The file is rejected unless it deserializes to a List(Of
    ''' Author).
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToAuthorFolder
            OpenFileDialog.Filter = ManagerObject.ManagerListFilter
            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim NewObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                If Not NewObject Is Nothing Then
                    ' The type check compares the full runtime type name, so a list of any other
                    ' element type, or any other object, is reported as invalid.
                    If NewObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Author]" Then
                        Dim NewAuthorList As List(Of Author)
                        NewAuthorList = NewObject

                        For Each obj As Author In NewAuthorList
                            ' The name list is read again for each author, so authors added
                            ' earlier in this loop count as taken. Two imported authors with the
                            ' same name therefore both get in, the second one under a new name.
                            If ManagerObject.ManagerIsAuthorNameUnique(obj.Name, False, "", ManagerObject.ManagerListOfAuthors) = False Then
                                Dim listOfAuthorNames As List(Of String) = ManagerObject.ManagerGetListOfAuthorNames()
                                Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(obj.Name, listOfAuthorNames, False)
                                obj.Name = NewName
                            End If
                            ManagerObject.ManagerAddAuthorToAuthorList(obj, False, True)
                        Next
                        ' Refreshing through the filter keeps the current search applied to the
                        ' new rows.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Author List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Author List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the manager's entire author list, not only the selected or filtered rows, to the
    ''' chosen file.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToAuthorFolder
            SaveFileDialog.Filter = ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim Serialized As Object
                Serialized = SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ManagerObject.ManagerListOfAuthors)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' When the filter box is ticked, only the rows that match the chosen column and text are
    ''' shown; otherwise every author is reloaded. The count label is updated in both branches, in
    ''' the second one by LoadAllAuthorsToListView.
    ''' </summary>
    Public Sub RefreshFilteredList()
        Try
            If CheckBoxUseSearchFilter.Checked = True Then
                CommonActionsObject.FilterListView(ListViewListOfAuthors, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfAuthors.Items.Count
            Else
                LoadAllAuthorsToListView(ListViewListOfAuthors)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Merges the sample list file into the current list after confirmation. A sample whose name is
    ''' already held by a sample is skipped. One whose name is held by a non-sample author is added
    ''' under a new unique name.
    ''' </summary>
    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            Dim FolderPath As String = ManagerObject.ManagerPathToSampleAuthorList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim NewObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(FolderPath)
                If Not NewObject Is Nothing Then
                    If NewObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Author]" Then
                        Dim NewAuthorList As List(Of Author)
                        NewAuthorList = NewObject

                        For Each obj As Author In NewAuthorList
                            If ManagerObject.ManagerIsAuthorNameUnique(obj.Name, False, "", ManagerObject.ManagerListOfAuthors) = False Then
                                ' This lookup runs only after the name was found not to be unique,
                                ' so it finds the author that already holds the name, and that
                                ' author's sample flag decides whether the incoming one is
                                ' skipped.
                                If ManagerObject.ManagerGetAuthorFromListOfAuthors(obj.Name, False).IsASample = True Then Continue For
                                Dim listOfAuthorNames As List(Of String) = ManagerObject.ManagerGetListOfAuthorNames()
                                Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(obj.Name, listOfAuthorNames, False)
                                obj.Name = NewName
                            End If
                            ManagerObject.ManagerAddAuthorToAuthorList(obj, False, True)
                        Next
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Author List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Author List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
