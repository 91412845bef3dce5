''' <summary>
''' Lists every schedule the manager object holds and lets the user create, edit, copy, remove,
''' clear, export, import and reload sample schedules, or act on one chosen schedule in one of three
''' modes. A caller picks the mode through LoadListForOpening, LoadListForPlaying or
''' LoadListForCreatingPackage; each sets all three mode flags, with one true, before showing the
''' form. OK or a double-click then routes the single selected row through
''' ScheduleListViewItemAction, which reads those flags. The Load handler builds columns, sizes the
''' list view and places the side buttons before filling rows. The copy, remove, clear, import and
''' sample handlers end by reloading or refreshing the view, and each handler sends exceptions to
''' the shared exception handler instead of letting them escape.
''' </summary>
Public Class FormListOfSchedules

    ''' <summary>
    ''' Mode flags, set together by the three LoadListFor methods. If none of those has been called,
    ''' all three stay False, and ScheduleListViewItemAction matches no branch and only closes the
    ''' form.
    ''' </summary>
    Private _ListForOpening As Boolean
    Private _ListForPlaying As Boolean
    Private _ListForCreatingPackage As Boolean

    ''' <summary>
    ''' Created in the Load handler with the key "ListOfSchedules". Its SortColumn and Order persist
    ''' for the form's lifetime, so each column click builds on the previous sort state.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Each name is looked up in the application settings to get a ready-made header. Both arrays
    ''' hold seven entries in matching order, so keep them in step when adding or moving a column.
    ''' </summary>
    Private ListOfListViewColumns() As String = {"Name", "AuthorName", "Version", "ItemCount", "Sample", "DateCreated", "Comments"}
    ''' <summary>
    ''' Names the value shown in each column. Two entries carry a second part after the "||"
    ''' delimiter, and that delimiter is passed along with the array to LoadListToListView.
    ''' </summary>
    Private ListOfListViewItems() As String = {"Name", "ScheduleAuthor||Specific", "Version", "ScheduleItemCount||Specific", "IsASample", "DateCreated", "Comments"}

    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled once by AddListViewSideButtonsToList during Load. Load later reads element 0 for the
    ''' form width, so the list must be filled before that step. A second call would add every
    ''' button again.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)

    ''' <summary>
    ''' Adds seven buttons, with ButtonNewItem first, so its width is the one used when Load sizes
    ''' the form.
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
    ''' Moves each button to the column just right of the list view, keeping its own Y. The X is the
    ''' view's left edge plus its summed column widths plus a 10 pixel gap. For example, a view at X
    ''' 12 with columns totalling 600 puts every button at X 622.
    ''' </summary>
    Public Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView)
        Try
            Dim tempWidth As Integer = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            Dim tempXPosition As Integer = ListViewObject.Location.X + tempWidth + 10

            For Each btn As Button In ListViewSideButtonList
                Dim DrawLocation As New Point(tempXPosition, btn.Location.Y)
                btn.Location = DrawLocation
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Creating a schedule is handed to FormSchedule with the source tag "ListOfSchedules"; this
    ''' handler does not reload the list itself.
    ''' </summary>
    Private Sub ButtonNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewItem.Click
        Try
            FormSchedule.NewItem("ListOfSchedules")
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The row count shown in the status label always reads ListViewListOfSchedules, whatever
    ''' control is passed; every caller in this form passes that control.
    ''' </summary>
    Public Sub LoadAllSchedulesToListView(ByVal ListView As ListView)
        Try
            CommonActionsObject.LoadListToListView(ListView, ManagerObject.ManagerListOfSchedules, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ToolStripStatusLabelListViewCount.Text = "Count: " & CStr(ListViewListOfSchedules.Items.Count)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' All headers are collected before the existing columns are cleared. If a settings lookup
    ''' throws partway through the loop, the view keeps its old columns instead of being left with a
    ''' partial set.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            Dim TempColumnHeader As ColumnHeader
            Dim TempColumnHeaderList As New List(Of ColumnHeader)
            For Each strCol As String In ListOfListViewColumns
                TempColumnHeader = New ColumnHeader
                ' The header returned by the settings replaces the freshly created one from the
                ' line above.
                TempColumnHeader = ApplicationSettingsObject.GetColumnHeaderViaName(strCol)
                TempColumnHeaderList.Add(TempColumnHeader)
            Next

            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(TempColumnHeaderList.ToArray)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Opening mode: the chosen schedule is checked for a lock and then loaded into FormSchedule
    ''' for editing.
    ''' </summary>
    Public Sub LoadListForOpening()
        Try
            _ListForOpening = True
            _ListForPlaying = False
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Playing mode: the chosen schedule is passed to FormOpening, with no lock check.
    ''' </summary>
    Public Sub LoadListForPlaying()
        Try
            _ListForOpening = False
            _ListForPlaying = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Package mode: the chosen schedule's sound files are checked, and a package file is then
    ''' written to a path picked in a save dialog.
    ''' </summary>
    Public Sub LoadListForCreatingPackage()
        Try
            _ListForOpening = False
            _ListForPlaying = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Acts on the single selected row according to the mode flags. The row's first-column text is
    ''' used as the schedule name for the manager lookup, so names must identify schedules uniquely.
    ''' With zero or two selected rows, a message appears and the form stays open.
    ''' </summary>
    Private Sub ScheduleListViewItemAction()
        Try
            If Me.ListViewListOfSchedules.SelectedItems.Count = 0 Or Me.ListViewListOfSchedules.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Schedule to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim SelectedSchedule As New Schedule
                ' The lookup result replaces the empty Schedule created on the line above.
                SelectedSchedule = ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(Me.ListViewListOfSchedules.SelectedItems.Item(0).Text, ManagerObject.ManagerListOfSchedules, True)

                If _ListForOpening Then
                    ' A locked schedule stops the action through Exit Sub, which also skips the
                    ' Close below, so the user can pick another row.
                    If ManagerObject.IsObjectLocked(SelectedSchedule, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    FormSchedule.LoadDetailsToForm(SelectedSchedule, True, "ListOfSchedules")
                ElseIf _ListForPlaying Then
                    FormOpening.LoadScheduleObjectDetailsToForm(SelectedSchedule)
                ElseIf _ListForCreatingPackage Then
                    ' Every sound file name in the schedule must pass the manager's check before
                    ' the save dialog appears. On failure, the form stays open.
                    If Not ManagerObject.CheckScheduleSoundFileNames(SelectedSchedule) Then
                        MessageBox.Show("Some of the Sound Resource files in the Schedule do not exist. Please fix this before making a package from this Schedule", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                    SaveFileDialog.FileName = SelectedSchedule.Name
                    SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter
                    ' Cancelling the save dialog writes nothing, but execution still reaches Close
                    ' below, so the form shuts either way.
                    If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, SelectedSchedule)
                    End If
                End If
                ' Reached after any mode branch, or after none when no flag is set. Only the early
                ' Exit Sub paths keep the form open.
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub FormListOfSchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The window title joins the product name, the version and the registration message
            ' with no separator before the message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage

            ' The sorter is attached before any rows are loaded, so rows are placed in sorter
            ' order as they are added.
            lvwColumnSorter = New ListViewColumnSorter("ListOfSchedules")
            Me.ListViewListOfSchedules.ListViewItemSorter = lvwColumnSorter


            ' The button list is filled here, before it is used for positioning and for the width
            ' sum below.
            AddListViewSideButtonsToList()
            ' Columns must exist before the filter combo is filled and before the width is
            ' computed, since both read the current columns.
            LoadColumnHeadersToListView(ListViewListOfSchedules)
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfSchedules, ComboBoxFilterColumn)
            ' The list view is made exactly as wide as its columns, so the side buttons placed
            ' next line sit just past the last column.
            ListViewListOfSchedules.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfSchedules)
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfSchedules, ListViewSideButtonList)

            LoadAllSchedulesToListView(ListViewListOfSchedules)

            PopulateDefaultValues()

            ' Form width is the list view width plus the first side button's width plus 45. For
            ' example, 600 + 90 + 45 gives 735.
            Me.Width = ListViewListOfSchedules.Width + ListViewSideButtonList(0).Width + 45

            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)


        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub PopulateDefaultValues()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same lock check and FormSchedule call as opening mode, but the mode flags are ignored and
    ''' this form stays open afterwards.
    ''' </summary>
    Private Sub ButtonEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditItem.Click
        Try
            If Me.ListViewListOfSchedules.SelectedItems.Count < 1 Or Me.ListViewListOfSchedules.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Schedule to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim SelectedSchedule As New Schedule
                SelectedSchedule = ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(Me.ListViewListOfSchedules.SelectedItems.Item(0).Text, ManagerObject.ManagerListOfSchedules, True)
                If ManagerObject.IsObjectLocked(SelectedSchedule, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                FormSchedule.LoadDetailsToForm(SelectedSchedule, True, "ListOfSchedules")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonCopyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewListOfSchedules, ManagerObject.ManagerListOfSchedules)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the single selected schedule under a new name. The name is made unique against all
    ''' names the manager holds, then given to the object returned by the lookup along with the
    ''' current time. The object is then added to the manager, and the view is reloaded.
    ''' </summary>
    Public Sub CopyListItem(ByVal ListViewItemList As ListView, ByVal itemArray As List(Of Schedule))

        Dim SelectedIndices As ListView.SelectedIndexCollection
        Dim SelectedItem As ListViewItem
        Dim SelectedListName As String
        Dim NameList As New List(Of String)
        Dim NewItemName As String
        Dim ItemName As String = ""

        Try
            SelectedIndices = ListViewItemList.SelectedIndices
            ' Exactly one row must be selected; with one row, the loops below simply read that
            ' row's text.
            If SelectedIndices.Count = 0 Or SelectedIndices.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For Each SelectedItem In ListViewItemList.SelectedItems
                SelectedListName = SelectedItem.Text
            Next

            NameList.AddRange(ManagerObject.ManagerGetListOfScheduleNames())
            For Each SelectedItem In ListViewItemList.SelectedItems
                ItemName = SelectedItem.Text
            Next

            ' The new name is made unique against the names of every schedule held by the manager.
            NewItemName = CommonActionsObject.CalculateAndGenerateUniqueName(ItemName, NameList, False)

            Dim SelectedSchedule As New Schedule
            SelectedSchedule = ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(ItemName, ManagerObject.ManagerListOfSchedules, True)
            ' The sample check runs after the new name is computed but before anything changes, so
            ' a refused copy leaves the manager's list untouched.
            If SelectedSchedule.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            SelectedSchedule.DateCreated = Now
            SelectedSchedule.Name = NewItemName
            ManagerObject.ManagerAddScheduleToScheduleList(SelectedSchedule, False, True)

            LoadAllSchedulesToListView(ListViewListOfSchedules)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Removes each selected schedule by name after a Yes answer; No and Cancel do nothing. The
    ''' confirmation shows the selected count even when it is 0, and Yes with nothing selected only
    ''' reloads the view.
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim SelectedIndices As ListView.SelectedIndexCollection
            Dim SelectedItem As ListViewItem
            Dim ListIndex As Object
            SelectedIndices = Me.ListViewListOfSchedules.SelectedIndices

            If MessageBox.Show("Are you sure you wish to remove the " & CStr(SelectedIndices.Count) & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Only the manager's list changes inside this loop. The view's rows are rebuilt
                ' after the loop, so the selected indices keep pointing at the same rows
                ' throughout.
                For Each ListIndex In SelectedIndices
                    ' Each index arrives as an Object and is turned into an Integer through its
                    ' string form.
                    SelectedItem = Me.ListViewListOfSchedules.Items.Item(CInt(ListIndex.ToString))
                    Dim SelectedSchedule As Schedule
                    SelectedSchedule = ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(SelectedItem.Text, ManagerObject.ManagerListOfSchedules, True)
                    If SelectedSchedule.IsASample AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted Then
                        ' Each protected sample shows its own message, and the loop continues with
                        ' the remaining rows.
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ManagerObject.DeleteScheduleObject(SelectedItem.Text, False)
                    End If
                Next
                LoadAllSchedulesToListView(ListViewListOfSchedules)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes answer, the manager's whole list is cleared in one call and the view reloaded;
    ''' No and Cancel leave everything as is.
    ''' </summary>
    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ManagerObject.ClearScheduleList()
                LoadAllSchedulesToListView(ListViewListOfSchedules)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ScheduleListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each selected schedule to its own XML file in a chosen folder; with no selection,
    ''' nothing happens. The folder dialog starts at the manager's XML folder.
    ''' </summary>
    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim SelectedIndices As ListView.SelectedIndexCollection
            Dim SelectedItem As ListViewItem
            Dim ListIndex As Object
            SelectedIndices = Me.ListViewListOfSchedules.SelectedIndices
            Dim itemCount As Integer = 0

            If SelectedIndices.Count > 0 Then
                Me.FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder
                If Me.FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    For Each ListIndex In SelectedIndices
                        SelectedItem = Me.ListViewListOfSchedules.Items.Item(CInt(ListIndex.ToString))
                        Dim SelectedSchedule As Schedule
                        SelectedSchedule = ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(SelectedItem.Text, ManagerObject.ManagerListOfSchedules, True)
                        ' The second argument is True here, matching the message that a schedule
                        ' containing locked items is also refused. Refused schedules are skipped
                        ' without stopping the loop.
                        If ManagerObject.IsObjectLocked(SelectedSchedule, True, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                            MessageBox.Show(SelectedSchedule.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The file name is the folder, a backslash, the schedule name and
                            ' ".xml". For example, a schedule named Night in folder F gives
                            ' F\Night.xml, and an existing file there gets a unique name instead
                            ' of being overwritten.
                            Dim ExportFileName As String = FolderBrowserDialog.SelectedPath & "\" & SelectedSchedule.Name & ".xml"
                            If CommonActionsObject.DoesFileExist(ExportFileName) Then
                                ExportFileName = CommonActionsObject.CalculateAndReturnUniqueFileName(ExportFileName)
                            End If
                            CommonActionsObject.SerializeObjectToXML(ExportFileName, SelectedSchedule, GetType(Schedule))
                            itemCount = itemCount + 1
                        End If
                    Next
                    ' The count covers only schedules actually written, so the browse offer
                    ' appears only when at least one file was exported.
                    If itemCount > 0 Then
                        If MessageBox.Show(CStr(itemCount) & " Schedules exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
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
    ''' The same column clicked twice sorts it ascending, then descending. A different column always
    ''' starts ascending.
    ''' </summary>
    Private Sub ListViewListOfSchedules_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfSchedules.ColumnClick
        Try
            ' Determine if the clicked column is already the column that is   
            ' being sorted.  
            If e.Column = lvwColumnSorter.SortColumn Then
                ' Reverse the current sort direction for this column.  
                If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                    lvwColumnSorter.Order = SortOrder.Descending
                Else
                    lvwColumnSorter.Order = SortOrder.Ascending
                End If
            Else
                ' Set the column number that is to be sorted; default to ascending.  
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
            ' Perform the sort with these new sort options.  
            Me.ListViewListOfSchedules.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' With the filter box ticked, the view is filtered on the chosen column index and text, with
    ''' case handling from the second checkbox, and the count label is updated. Otherwise every
    ''' schedule is reloaded, which clears any earlier filter.
    ''' </summary>
    Public Sub RefreshFilteredList()
        Try
            If Me.CheckBoxUseSearchFilter.Checked Then
                CommonActionsObject.FilterListView(Me.ListViewListOfSchedules, Me.ComboBoxFilterColumn.SelectedIndex, Me.TextBoxSearchFilter.Text, Me.CheckBoxSearchFilterIgnoreCase.Checked)
                Me.ToolStripStatusLabelListViewCount.Text = "Count: " & CStr(Me.ListViewListOfSchedules.Items.Count)
            Else
                LoadAllSchedulesToListView(Me.ListViewListOfSchedules)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Imports schedules from a list file. Each imported name that clashes with a name the manager
    ''' already holds gets a unique name, and every schedule is then added. Names come from the
    ''' manager afresh for each item, so names added earlier in the same import count as taken.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            Me.OpenFileDialog.FileName = ""
            Me.OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
            Me.OpenFileDialog.Filter = ManagerObject.ManagerListFilter

            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim DESObjectList As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                If Not DESObjectList Is Nothing Then
                    ' The object must be exactly a generic list of Schedule, matched by its full
                    ' type name; any other type, like a null result, gets the same invalid-file
                    ' message.
                    If DESObjectList.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Schedule]" Then
                        Dim TempList As List(Of Schedule)
                        TempList = DirectCast(DESObjectList, List(Of Schedule))
                        For Each so As Schedule In TempList
                            If Not ManagerObject.ManagerIsScheduleNameUnique(so.Name, ManagerObject.ManagerListOfSchedules, "") Then
                                Dim NameList As List(Of String) = ManagerObject.ManagerGetListOfScheduleNames()
                                Dim Newname As String = CommonActionsObject.CalculateAndGenerateUniqueName(so.Name, NameList, False)
                                so.Name = Newname
                            End If
                            ManagerObject.ManagerAddScheduleToScheduleList(so, False, True)
                        Next
                        ' Refresh rather than a plain reload, so an active search filter is
                        ' reapplied to the grown list.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Schedule List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Schedule List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every schedule the manager holds, not only the rows a filter currently shows.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click

        Try
            Me.SaveFileDialog.FileName = ""
            Me.SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToScheduleFolder
            Me.SaveFileDialog.Filter = ManagerObject.ManagerListFilter

            If Me.SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim DESObjectSavedOK As Object = SerializationClassLibraryObject.SerializeDESObjectToFile(Me.SaveFileDialog.FileName, ManagerObject.ManagerListOfSchedules)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same action as OK, so the double-click follows the current mode.
    ''' </summary>
    Private Sub ListViewListOfSchedules_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfSchedules.DoubleClick
        Try
            ScheduleListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    Private Sub ButtonReloadSamples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReloadSamples.Click
        Try
            ' Samples are read from a fixed path through the same path as opening a list. Existing
            ' samples are not replaced: a sample whose name a sample already holds is skipped, and
            ' a clash with another schedule gets a new unique name.
            Dim tempFile As String = ManagerObject.ManagerPathToSampleScheduleList
            ' The sample file is read only after a Yes answer.
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim tempList As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(tempFile)
                If Not tempList Is Nothing Then
                    If tempList.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Schedule]" Then
                        Dim TempScheduleList As List(Of Schedule)
                        TempScheduleList = DirectCast(tempList, List(Of Schedule))
                        For Each so As Schedule In TempScheduleList
                            If Not ManagerObject.ManagerIsScheduleNameUnique(so.Name, ManagerObject.ManagerListOfSchedules, "") Then
                                ' The lookup here passes False as its third argument, unlike the
                                ' other lookups in this form. A clash with an existing sample
                                ' skips this item entirely through Continue For.
                                If ManagerObject.GetScheduleObjectFromScheduleObjectListViaName(so.Name, ManagerObject.ManagerListOfSchedules, False).IsASample = True Then Continue For
                                Dim NameList As List(Of String) = ManagerObject.ManagerGetListOfScheduleNames()
                                Dim Newname As String = CommonActionsObject.CalculateAndGenerateUniqueName(so.Name, NameList, False)
                                so.Name = Newname
                            End If
                            ManagerObject.ManagerAddScheduleToScheduleList(so, False, True)
                        Next
                        ' Refresh keeps any active filter applied once the samples are added.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Schedule List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Schedule List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
