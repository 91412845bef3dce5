''' <summary>
''' Shows the application's DreamScripts in a sortable, filterable list view and runs one of four
''' actions on the selected script, chosen by which LoadListFor* method showed the form: open it for
''' editing, hand it to the player form, add it to the Count Technique list, or save it as a
''' package. The four mode flags are the shared state; each LoadListFor* method sets exactly one of
''' them before showing the form, and DreamScriptListViewItemAction reads them when OK or a
''' double-click fires. The form load wires the sorter, columns, side buttons and rows in a fixed
''' order, because the widths and layout depend on the columns already being in place. Side buttons
''' and menu items edit the manager's master list directly (remove, clear, copy, import, reload
''' samples), export selected scripts to XML or save the whole list to a file, and every change is
''' followed by a reload of the list view from that master list.
''' </summary>
Public Class FormListOfDreamScripts

#Region "Declarations"
    ''' <summary>
    ''' Mode flags read by DreamScriptListViewItemAction. They start False, so if the form is shown
    ''' without a LoadListFor* call, OK and double-click do nothing but close the form.
    ''' </summary>
    Private _ListForOpening, _ListForPlaying, _ListForSelectingCountTechniqueDreamScript, _ListForCreatingPackage As Boolean
    ''' <summary>
    ''' Created in the form load and keyed "ListOfDreamScripts"; the column-click handler changes
    ''' its column and order and then asks the list view to re-sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Column headers, looked up by name in the application settings. Both this array and
    ''' ListOfListViewItems hold seven entries, and they are matched by position, so adding or
    ''' reordering a column means changing both arrays together.
    ''' </summary>
    Private ListOfListViewColumns As String() = New String() {"Name", "AuthorName", "Version", "Category", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Property names used to fill each row, in column order. Only the second entry contains the
    ''' delimiter below, and that delimiter is passed together with this array to
    ''' LoadListToListView.
    ''' </summary>
    Private ListOfListViewItems As String() = New String() {"Name", "DreamScriptAuthor||Specific", "Version", "Category", "IsASample", "DateCreated", "Comments"}
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Buttons placed beside the list view. The form load uses the first entry's width to size the
    ''' form, so the list must already be filled by then.
    ''' </summary>
    Private ListViewSideButtonList As List(Of Button) = New List(Of Button)


#End Region

#Region "List Management"
    ''' <summary>
    ''' Called by the form load before layout. Because it only appends, a second call would put each
    ''' button into the list twice.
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
    ''' Runs the current mode's action on the single selected row. It returns early, leaving the
    ''' form open, when the selection is not exactly one row or when a script is locked in open
    ''' mode. In all other cases it ends by closing the form, even if the user answers No or cancels
    ''' a dialog.
    ''' </summary>
    Private Sub DreamScriptListViewItemAction()
        Try
            ' Zero or several selected rows both stop the action, so the code below can rely on
            ' exactly one selection and read SelectedItems.Item(0).
            If ListViewListOfDreamScripts.SelectedItems.Count = 0 Or ListViewListOfDreamScripts.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one DreamScript to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim SelectedObject As New DreamScript
            ' Scripts are looked up by the row's Text, which is the Name column, so the lookup
            ' depends on names being unique in the manager's list.
            SelectedObject = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ListViewListOfDreamScripts.SelectedItems.Item(0).Text, True)

            ' The flags are tested in a fixed order (opening, playing, count technique, package).
            ' Only the first flag that is True takes effect.
            If _ListForOpening Then
                ' The same lock check as the Edit button. The form stays open after the message so
                ' the user can pick another script.
                If ModuleManager.ManagerObject.IsObjectLocked(SelectedObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                FormBasicDreamScript.LoadBasicDreamScriptObjectDetailsToForm(SelectedObject, True, "")
            ElseIf _ListForPlaying Then
                FormOpening.LoadBasicDreamScriptObjectDetailsToForm(SelectedObject)
            ElseIf _ListForSelectingCountTechniqueDreamScript Then
                ' Uniqueness is checked against the Count Technique form's own list and not the
                ' master list, so a name clash is only about that target list.
                If Not ModuleManager.ManagerObject.ManagerIsDreamScriptNameUnique(SelectedObject.Name, False, "", FormCountTechnique.ListOfDreamScripts) Then
                    ' The suggested name is worked out from the target list's names, so it does
                    ' not clash inside the Count Technique list.
                    Dim NewName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(SelectedObject.Name, ModuleManager.ManagerObject.ManagerGetListOfDreamScriptNamesFromADreamScriptList(FormCountTechnique.ListOfDreamScripts), False)
                    ' Only Yes renames and adds the script. No or Cancel skip the add, but the
                    ' form still closes further down.
                    Dim DialogResult As Boolean = MessageBox.Show("A DreamScript with that name already exists in the Count Technique List. If you wish to add this DreamScript to the list, it will be renamed to (" & NewName & "). Do you wish to continue?", "DreamScript", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                    If DialogResult Then
                        SelectedObject.Name = NewName
                        FormCountTechnique.AddDreamScriptObjectToCountTechniqueList(SelectedObject)
                    End If
                Else
                    FormCountTechnique.AddDreamScriptObjectToCountTechniqueList(SelectedObject)
                End If
            ElseIf _ListForCreatingPackage Then
                ' Opens the save dialog in the packages folder, with the script's name as the
                ' suggested file name and the manager's package filter.
                SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToPackagesFolder
                SaveFileDialog.FileName = SelectedObject.Name
                SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerPackageFilter
                Dim DialogResult As Boolean = SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK
                If DialogResult Then
                    ModuleManager.ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, SelectedObject)
                End If
            End If
            ' Reached after every completed branch, whether or not a dialog was confirmed.
            Me.Close()

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Form Load"
    Private Sub FormListOfDreamScripts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The window title is built from the product name and version followed by the
            ' registration message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & ModuleManager.RegistrationObject.RegistrationMessage
            ' The sorter is attached before any rows are loaded, so every load is sorted by its
            ' current column and order.
            lvwColumnSorter = New ListViewColumnSorter("ListOfDreamScripts")
            ListViewListOfDreamScripts.ListViewItemSorter = lvwColumnSorter
            AddListViewSideButtonsToList()
            ' Columns must exist before the filter combo is filled and before the width is worked
            ' out from the column widths just below.
            LoadColumnHeadersToListView(ListViewListOfDreamScripts)
            ModuleManager.CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfDreamScripts, ComboBoxFilterColumn)
            ListViewListOfDreamScripts.Width = ModuleManager.CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfDreamScripts)
            ' The side buttons are placed after the list view's width is set, so they line up with
            ' its new right edge.
            ModuleManager.CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfDreamScripts, ListViewSideButtonList)
            LoadAllDreamScriptsToListView(ListViewListOfDreamScripts)
            PopulateDefaultValues()
            ' Form width is the list view width plus the first side button's width plus a 45-pixel
            ' margin, e.g. a 600-pixel list view and a 100-pixel button give a 745-pixel form.
            Me.Width = (ListViewListOfDreamScripts.Width + ListViewSideButtonList.Item(0).Width + 45)
            ModuleManager.CommonActionsObject.SetFormToCenter(Me)
            ModuleManager.CommonActionsObject.SetTabOrder(Me)
            ModuleManager.CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each header object comes from the settings by name, in the order of ListOfListViewColumns.
    ''' The existing columns are cleared before the new set is added, so calling this again replaces
    ''' the headers instead of adding more.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ListViewFormControl As ListView)
        Try
            Dim ColumnHeaderList As List(Of ColumnHeader) = New List(Of ColumnHeader)
            For Each ColumnName As String In ListOfListViewColumns
                Dim ColumnHeaderItem As ColumnHeader
                ColumnHeaderItem = ModuleManager.ApplicationSettingsObject.GetColumnHeaderViaName(ColumnName)
                ColumnHeaderList.Add(ColumnHeaderItem)
            Next
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ColumnHeaderList.ToArray)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
    End Sub
#End Region

#Region "Loading (for opening, playing etc)"
    ''' <summary>
    ''' Each of the four LoadListFor* methods sets its own flag and clears the other three, so only
    ''' one mode is active even if the same form instance is shown again in another mode.
    ''' </summary>
    Public Sub LoadListForOpening()
        Try
            _ListForOpening = True
            _ListForPlaying = False
            _ListForSelectingCountTechniqueDreamScript = False
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub LoadListForPlaying()
        Try
            _ListForOpening = False
            _ListForPlaying = True
            _ListForSelectingCountTechniqueDreamScript = False
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Public Sub LoadListForSelectingCountTechniqueDreamScript()
        Try
            _ListForOpening = False
            _ListForPlaying = False
            _ListForSelectingCountTechniqueDreamScript = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Public Sub LoadListForCreatingPackage()
        Try
            _ListForOpening = False
            _ListForPlaying = False
            _ListForSelectingCountTechniqueDreamScript = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
#End Region

#Region "Loading DreamScripts"
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the manager's master list and ignores any active search filter, then
    ''' shows the new row count in the status bar.
    ''' </summary>
    Public Sub LoadAllDreamScriptsToListView(ListView As ListView)
        Try
            ModuleManager.CommonActionsObject.LoadListToListView(Of DreamScript)(ListView, ModuleManager.ManagerObject.ManagerListOfDreamScripts, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ' The count is read back from the list view after loading, so it shows the rows
            ' actually shown.
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfDreamScripts.Items.Count
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            DreamScriptListViewItemAction()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks once for all selected rows, then deletes each one by name unless it is a sample and the
    ''' manager forbids deleting samples. In that case a message is shown for that row and the loop
    ''' goes on with the rest.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim SelectedIndices As ListView.SelectedIndexCollection = ListViewListOfDreamScripts.SelectedIndices
            ' Only Yes goes ahead; No and Cancel both leave the list unchanged.
            Dim Result As Boolean = MessageBox.Show("Are you sure you wish to remove the " & SelectedIndices.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
            If Result Then
                ' Indices are read from the list view, which is rebuilt only after the loop, so
                ' during the loop each index still points to the row that was selected.
                For Each Index In SelectedIndices
                    Dim item As ListViewItem = ListViewListOfDreamScripts.Items(CInt(Index.ToString))
                    Dim SelectedDreamScript As DreamScript = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(item.Text, False)
                    If SelectedDreamScript.IsASample = True AndAlso ModuleManager.ManagerObject.ManagerSampleObjectsCannotBeDeleted = True Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ModuleManager.ManagerObject.DeleteDreamScriptObject(item.Text, False)
                    End If
                Next
                ' A full reload, so any active search filter is dropped after removal.
                LoadAllDreamScriptsToListView(ListViewListOfDreamScripts)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonClearItems_Click(sender As Object, e As EventArgs) Handles ButtonClearItems.Click
        Try
            ' Clears the whole master list after confirmation, not just the rows shown by the
            ' filter.
            Dim Result As Boolean = MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
            If Result Then
                ModuleManager.ManagerObject.ClearDreamScriptList()
                LoadAllDreamScriptsToListView(ListViewListOfDreamScripts)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ButtonNewItem_Click(sender As Object, e As EventArgs) Handles ButtonNewItem.Click
        Try
            ' Starts a new script on the basic DreamScript form, passing "ListOfDreamScripts" as
            ' its argument. This form does not close.
            FormBasicDreamScript.NewBasicDreamScript("ListOfDreamScripts")
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same single-selection rule and lock check as open mode, but the list form stays open after
    ''' loading the script into the edit form.
    ''' </summary>
    Private Sub ButtonEditItem_Click(sender As Object, e As EventArgs) Handles ButtonEditItem.Click
        Try
            If ListViewListOfDreamScripts.SelectedItems.Count < 1 Or ListViewListOfDreamScripts.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one DreamScript to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim SelectedObject As New DreamScript
            SelectedObject = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(ListViewListOfDreamScripts.SelectedItems.Item(0).Text, True)

            If ModuleManager.ManagerObject.IsObjectLocked(SelectedObject, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            FormBasicDreamScript.LoadBasicDreamScriptObjectDetailsToForm(SelectedObject, True, "")

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewListOfDreamScripts, ModuleManager.ManagerObject.ManagerListOfDreamScripts)
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the one selected script under a new unique name with the creation date set to now,
    ''' adds it to the manager's list and reloads the view. A sample is not copied when the manager
    ''' forbids copying samples.
    ''' </summary>
    Public Sub CopyListItem(listviewItemList As ListView, itemArray As List(Of DreamScript))
        Try
            Dim SelectedIndicies As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            ' A zero or multiple selection stops here, so the loops below each run over exactly
            ' one item.
            If SelectedIndicies.Count = 0 Or SelectedIndicies.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim SelectedItemsText As String
            For Each selecteditem As ListViewItem In listviewItemList.SelectedItems
                SelectedItemsText = selecteditem.Text
            Next

            Dim listOfItemNames As New List(Of String)
            ' The unique copy name is worked out against the names in the full list.
            For Each item As DreamScript In itemArray
                listOfItemNames.Add(item.Name)
            Next

            Dim CopyName As String = ""
            For Each item As ListViewItem In listviewItemList.SelectedItems
                CopyName = item.Text
            Next

            ' The unique name is worked out before the sample check, so it is computed even when
            ' the copy is then refused.
            Dim UniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(CopyName, listOfItemNames, False)

            Dim tempDreamScriptObject As New DreamScript
            ' Fetched with True, and then its DateCreated and Name are changed before it is added
            ' as a new entry.
            tempDreamScriptObject = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(CopyName, True)
            If tempDreamScriptObject.IsASample AndAlso ModuleManager.ManagerObject.ManagerSampleFilesCannotBeCopied Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            tempDreamScriptObject.DateCreated = Now
            tempDreamScriptObject.Name = UniqueName
            ' Added to the manager's master list; the view is then reloaded from that list, so the
            ' copy appears without the filter applied.
            ModuleManager.ManagerObject.ManagerAddDreamScriptToDreamScriptList(tempDreamScriptObject, False, True)

            LoadAllDreamScriptsToListView(ListViewListOfDreamScripts)

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the current sort column toggles its order; clicking a different column sorts it
    ''' ascending. For example, two clicks on Version give ascending then descending, and a click on
    ''' Name after that gives Name ascending.
    ''' </summary>
    Private Sub ListViewListOfDreamScripts_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewListOfDreamScripts.ColumnClick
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
            ListViewListOfDreamScripts.Sort()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfDreamScripts_DoubleClick(sender As Object, e As EventArgs) Handles ListViewListOfDreamScripts.DoubleClick
        Try
            DreamScriptListViewItemAction()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ListViewListOfDreamScripts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewListOfDreamScripts.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Exports each selected script to its own XML file in a folder the user picks, starting from
    ''' the manager's XML folder. Locked scripts are reported and skipped, and the user is offered
    ''' an Explorer window only if at least one file was written.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(sender As Object, e As EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim SelectedIndices As ListView.SelectedIndexCollection = ListViewListOfDreamScripts.SelectedIndices
            Dim Count As Integer = 0
            ' With no selection, nothing happens and no dialog is shown.
            If SelectedIndices.Count > 0 Then
                FolderBrowserDialog.SelectedPath = ModuleManager.ManagerObject.ManagerFolderPathToXMLFolder
                If FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    For Each Index In SelectedIndices
                        Dim item As ListViewItem = ListViewListOfDreamScripts.Items(CInt(Index.ToString))
                        Dim SelectedDreamScript As DreamScript = ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(item.Text, True)
                        If ModuleManager.ManagerObject.IsObjectLocked(SelectedDreamScript, False, ModuleManager.ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                            MessageBox.Show(SelectedDreamScript.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' File name is the chosen folder, a backslash, the script name and
                            ' ".xml", so a script named Alpha becomes Alpha.xml in that folder.
                            Dim FileName As String = FolderBrowserDialog.SelectedPath & "\" & SelectedDreamScript.Name & ".xml"
                            If ModuleManager.CommonActionsObject.DoesFileExist(FileName) Then
                                ' An existing file is not overwritten; a unique file name is
                                ' worked out from the clashing path instead.
                                FileName = ModuleManager.CommonActionsObject.CalculateAndReturnUniqueFileName(FileName)
                            End If

                            ModuleManager.CommonActionsObject.SerializeObjectToXML(FileName, SelectedDreamScript, GetType(DreamScript))
                            ' Counts only scripts actually written, so locked ones do not raise
                            ' the number shown in the message.
                            Count = Count + 1
                        End If
                    Next
                    If Count > 0 Then
                        Dim Result As Boolean = MessageBox.Show(Count & " DreamScripts exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                        If Result Then
                            Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Imports a saved DreamScript list from a file and adds each script to the master list,
    ''' renaming any script whose name is already used, then refreshes the view while keeping the
    ''' active filter.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            ' The file name is cleared so the dialog does not suggest the last file chosen.
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToDreamScriptFolder
            OpenFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            Dim Result As Boolean = OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK
            If Result Then
                Dim OpenObject As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                ' A file that does not deserialize and a file of the wrong type both get the same
                ' "not valid" message.
                If Not OpenObject Is Nothing Then
                    ' The type is checked by its full name as a string, so only a generic List of
                    ' DreamScript from the CanLucidDream namespace is accepted.
                    If OpenObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.DreamScript]" Then
                        Dim LoadedListOfDreamScripts As List(Of DreamScript)
                        LoadedListOfDreamScripts = OpenObject
                        For Each SingleDreamScript In LoadedListOfDreamScripts
                            If Not ModuleManager.ManagerObject.ManagerIsDreamScriptNameUnique(SingleDreamScript.Name, False, "", ModuleManager.ManagerObject.ManagerListOfDreamScripts) Then
                                ' The name list is fetched again for each script, so names added
                                ' earlier in this same import are counted when a new unique name
                                ' is worked out.
                                Dim listOfDreamScriptNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfDreamScriptNames
                                Dim NewUniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(SingleDreamScript.Name, listOfDreamScriptNames, False)
                                SingleDreamScript.Name = NewUniqueName
                            End If
                            ' Every script in the file is added, renamed or not; unlike the sample
                            ' reload, nothing here is skipped.
                            ModuleManager.ManagerObject.ManagerAddDreamScriptToDreamScriptList(SingleDreamScript, False, True)
                        Next
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid DreamScript List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid DreamScript List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the user's search filter when refreshing: with the filter box ticked it filters the
    ''' list view by the chosen column, text and case setting and updates the count; otherwise it
    ''' reloads every row, and that reload sets the count itself.
    ''' </summary>
    Public Sub RefreshFilteredList()
        Try
            If CheckBoxUseSearchFilter.Checked Then
                ModuleManager.CommonActionsObject.FilterListView(ListViewListOfDreamScripts, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfDreamScripts.Items.Count
            Else
                LoadAllDreamScriptsToListView(ListViewListOfDreamScripts)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        Try
            RefreshFilteredList()
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the manager's whole master list to the chosen file, including rows hidden by the
    ''' search filter. The value returned by the serializer is not used here.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            ' As in the open handler, the file name is cleared before the dialog is shown.
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ModuleManager.ManagerObject.ManagerFolderPathToDreamScriptFolder
            SaveFileDialog.Filter = ModuleManager.ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim SaveObject As Object = ModuleManager.SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ModuleManager.ManagerObject.ManagerListOfDreamScripts)
            End If
        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the sample list from the manager's fixed sample path with no file dialog, and merges
    ''' it into the current list after confirmation.
    ''' </summary>
    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            Dim pathToDreamScriptFolder As String = ModuleManager.ManagerObject.ManagerPathToSampleDreamScriptList
            Dim Result As Boolean = MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
            If Result = True Then
                ' Uses the same deserializer and type check as the Open menu item, so a missing or
                ' unreadable sample file gets the same "not valid" message.
                Dim OpenObject As Object = ModuleManager.SerializationClassLibraryObject.DeserializeDESObjectFromFile(pathToDreamScriptFolder)
                If Not OpenObject Is Nothing Then
                    ' Reloading adds the samples to the current list and does not replace it. A
                    ' sample whose name a sample already holds is skipped; one whose name another
                    ' script holds is added under a generated unique name.
                    If OpenObject.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.DreamScript]" Then
                        Dim LoadedListOfDreamScripts As List(Of DreamScript)
                        LoadedListOfDreamScripts = OpenObject
                        For Each SingleDreamScript In LoadedListOfDreamScripts
                            If Not ModuleManager.ManagerObject.ManagerIsDreamScriptNameUnique(SingleDreamScript.Name, False, "", ModuleManager.ManagerObject.ManagerListOfDreamScripts) Then
                                ' This lookup uses False as its second argument, as the Remove
                                ' button does, where the open, edit and copy paths use True.
                                If ModuleManager.ManagerObject.ManagerGetDreamScriptFromListOfDreamScripts(SingleDreamScript.Name, False).IsASample = True Then Continue For
                                Dim listOfDreamScriptNames As List(Of String) = ModuleManager.ManagerObject.ManagerGetListOfDreamScriptNames
                                Dim NewUniqueName As String = ModuleManager.CommonActionsObject.CalculateAndGenerateUniqueName(SingleDreamScript.Name, listOfDreamScriptNames, False)
                                SingleDreamScript.Name = NewUniqueName
                            End If
                            ModuleManager.ManagerObject.ManagerAddDreamScriptToDreamScriptList(SingleDreamScript, False, True)
                        Next
                        ' Refreshes through the filter-aware path, so an active search filter
                        ' stays in place after the samples are added.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid DreamScript List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid DreamScript List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ModuleManager.CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub
#End Region

End Class
