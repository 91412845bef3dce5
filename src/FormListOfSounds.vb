Option Explicit On
Option Strict On
Option Infer Off

Public Class FormListOfSounds


#Region "Private Variable declarations"
    ''' <summary>
    ''' Created in the Load handler and set as the ListView's ItemSorter there. The ColumnClick
    ''' handler reads and changes its SortColumn and Order, so column sorting relies on Load having
    ''' run first.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Each name is resolved to a ColumnHeader by ApplicationSettingsObject.GetColumnHeaderViaName
    ''' in LoadColumnHeadersToListView. The array order is the column order, and its eight entries
    ''' line up one-to-one with ListOfListViewItems.
    ''' </summary>
    Private ListOfListViewColumns() As String = New String() {"Name", "AuthorName", "Version",
        "SoundFileName", "SoundVolume", "Sample",
        "DateCreated", "Comments"}
    ''' <summary>
    ''' Passed with ListOfListViewItemsDelimiter to CommonActionsObject.LoadListToListView, where
    ''' entry i supplies the text for column i. Keep it the same length and order as
    ''' ListOfListViewColumns. The second entry contains the delimiter string itself.
    ''' </summary>
    Private ListOfListViewItems() As String = New String() {"Name", "SoundAuthor||Specific",
        "Version", "FileName", "Volume", "IsASample",
        "DateCreated", "Comments"}
    ''' <summary>
    ''' Handed to the list loader with ListOfListViewItems. The second entry of that array embeds
    ''' this exact string, so changing one means changing the other.
    ''' </summary>
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled by AddListViewSideButtonsToList during Load. Load later reads element 0 to size the
    ''' form, so the list must be filled before that line runs.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)
    ''' <summary>
    ''' Set as a pair with _ListForCreatingPackage by LoadListForOpening and
    ''' LoadListForCreatingPackage. SoundListViewItemAction tests this flag first, so if both were
    ''' True, opening would win.
    ''' </summary>
    Private _ListForOpening As Boolean
    ''' <summary>
    ''' When neither flag is True, SoundListViewItemAction runs neither the open branch nor the
    ''' package branch and simply closes the form.
    ''' </summary>
    Private _ListForCreatingPackage As Boolean
#End Region

#Region "Private procedures"

    ''' <summary>
    ''' Adds side buttons from the Lists of Sounds form to the side button list
    ''' </summary>
    ''' <remarks>If not added to the list, then it will not be aligned/centered when displayed/resized etc.</remarks>
    Public Sub AddListViewSideButtonsToList()
        Try
            ' Buttons are appended, not replaced, so a second call would put each button in the
            ' list twice. Load calls this once, before the layout and form-width steps that read
            ' the list.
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
    ''' Set the location of the side buttons
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetListViewSideButtonListLocation(ByVal ListViewObject As ListView)
        Try

            ' The X position comes from the summed column widths, not from ListView.Width. For
            ' example, a ListView at X=12 whose columns add up to 600 puts every button at X=622.
            Dim ListViewWidth As Integer = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewObject)
            Dim ButtonLocationX As Integer = ListViewObject.Location.X + ListViewWidth + 10
            Dim CurrentButton As Button
            For Each CurrentButton In ListViewSideButtonList
                ' Only X changes; each button keeps its own Y, so the vertical layout set in the
                ' designer is preserved.
                CurrentButton.Location = New Point(ButtonLocationX, CurrentButton.Location.Y)
            Next
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected Sound or creates a package from the selected Sound
    ''' </summary>
    ''' <remarks>Called by ButtonOK_Click and ListViewListOfSounds_DoubleClick</remarks>
    Private Sub SoundListViewItemAction()
        Try
            ' Exactly one selected item is required. Both zero and two or more selections get the
            ' same prompt, and the form stays open.
            If ListViewListOfSounds.SelectedItems.Count = 0 Or ListViewListOfSounds.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Sound to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim SoundObject As New Sound
                ' The sound is looked up by the item's Text, which is the first column (Name). The
                ' lookup therefore depends on sound names being unique, which copy and import keep
                ' true by generating new names on a clash.
                SoundObject = ManagerObject.ManagerGetSoundFromListOfSounds(ListViewListOfSounds.SelectedItems(0).Text, True)
                If _ListForOpening = True Then
                    ' A locked sound ends the method through Exit Sub before the Close call below,
                    ' so the form stays open and the user can pick another sound.
                    If ManagerObject.IsObjectLocked(SoundObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                        MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        FormSound.LoadSoundObjectDetailsToForm(SoundObject, True, "")
                    End If
                ElseIf _ListForCreatingPackage Then
                    ' Packaging is refused when the sound's resource file is missing. As with the
                    ' lock case, Exit Sub skips the Close so the user can choose again.
                    If Not ManagerObject.CheckSoundSoundFileName(SoundObject) Then
                        MessageBox.Show("The Sound Resource file in the Sound does not exist. Please fix this before making a package from this Sound", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' The save dialog opens in the packages folder and suggests the sound's
                        ' name as the file name.
                        SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                        SaveFileDialog.FileName = SoundObject.Name
                        SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter
                        ' If the user cancels the save dialog, no package is made, but control
                        ' still falls through to Close below.
                        If SaveFileDialog.ShowDialog = DialogResult.OK Then
                            ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, SoundObject)
                        End If
                    End If
                End If
                ' Reached after a successful open, after a package was created or its dialog
                ' cancelled, and when neither mode flag is set.
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

#End Region

#Region "Form Events"

    Private Sub FormListOfSounds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            ' The order here matters. The button list must exist before the buttons are positioned
            ' and before Width reads element 0. Columns must be loaded before the filter combo is
            ' filled from them and before the width is computed from them.
            AddListViewSideButtonsToList()
            LoadColumnHeadersToListView(Me.ListViewListOfSounds)
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfSounds, ComboBoxFilterColumn)
            ListViewListOfSounds.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfSounds)
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfSounds, ListViewSideButtonList)
            ' Items are loaded before the sorter is created and assigned, so the sorter is
            ' attached to an already-filled list.
            LoadAllSoundsToListView(Me.ListViewListOfSounds)
            lvwColumnSorter = New ListViewColumnSorter("ListOfSounds")
            Me.ListViewListOfSounds.ListViewItemSorter = lvwColumnSorter
            ' Its Try block is empty, so this call has no effect on the form.
            PopulateDefaultValues()
            ' The form width is the list width plus the first button's width plus a 45-pixel
            ' margin. For example, 600 + 100 + 45 gives 745.
            Me.Width = ListViewListOfSounds.Width + ListViewSideButtonList(0).Width + 45
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the form and allows the user to open SoundObjects selected in the ListView
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadListForOpening()
        Try
            ' Both flags are set before Show so that the OK and double-click actions see the
            ' chosen mode. Show is non-modal, and Load runs on the form's first Show.
            _ListForOpening = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the form and allows the user to create packages from SoundObjects selected in the ListView
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadListForCreatingPackage()
        Try
            ' Mirror of LoadListForOpening: the flags are set the other way round, so
            ' SoundListViewItemAction takes the package branch.
            _ListForOpening = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Populate default values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDefaultValues()
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Load column headers to ListView
    ''' </summary>
    ''' <param name="ListViewFormControl"></param>
    ''' <remarks></remarks>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            Dim CurrentColumnHeader As ColumnHeader
            Dim ListOfColumnHeaderList As New List(Of ColumnHeader)
            ' All headers are resolved into a local list first. If any lookup throws, the handler
            ' is reached before Columns.Clear, and the existing columns are left untouched.
            For Each Item As String In ListOfListViewColumns
                CurrentColumnHeader = New ColumnHeader
                CurrentColumnHeader = ApplicationSettingsObject.GetColumnHeaderViaName(Item)
                ListOfColumnHeaderList.Add(CurrentColumnHeader)
            Next
            ' Clearing before AddRange means repeated calls replace the columns rather than adding
            ' them after the current ones.
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ListOfColumnHeaderList.ToArray)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies selected item, if only 1 has been selected, and saves it to the file
    ''' </summary>
    ''' <remarks>Only one item may be copied at a time</remarks>
    Public Sub copyListItem(ByVal listviewItemList As ListView, ByVal itemArray As List(Of Sound))
        Try
            Dim SelectedIndexList As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            ' As with open and edit, only a single selection is accepted; zero or several
            ' selections produce the prompt and nothing is copied.
            If SelectedIndexList.Count = 0 Or SelectedIndexList.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim OriginalName As String
                For Each item As ListViewItem In listviewItemList.SelectedItems
                    OriginalName = item.Text
                Next
                Dim NameList As New List(Of String)
                ' Holds every current sound name. The unique-name generator checks candidates
                ' against this list.
                NameList.AddRange(ManagerObject.ManagerGetListOfSoundNames())
                Dim Name As String = ""
                For Each item As ListViewItem In listviewItemList.SelectedItems
                    ' With exactly one item selected, this loop runs once, and Name ends up as
                    ' that item's text.
                    Name = item.Text
                Next
                Dim CopiedName As String = CommonActionsObject.CalculateAndGenerateUniqueName(Name, NameList, False)
                Dim SoundObject As New Sound
                SoundObject = ManagerObject.ManagerGetSoundFromListOfSounds(Name, True)
                ' A sample is blocked from copying only when the manager's
                ' ManagerSampleFilesCannotBeCopied setting is on; otherwise samples copy like any
                ' other sound.
                If SoundObject.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied Then
                    MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The fetched sound gets a new creation time and the generated name before it
                    ' is added, so the added entry does not clash with the name it was copied
                    ' from.
                    SoundObject.DateCreated = Now()
                    SoundObject.Name = CopiedName
                    ManagerObject.ManagerAddSoundToSoundList(SoundObject, False, True)
                    ' This reloads the whole manager list rather than calling RefreshFilteredList.
                    LoadAllSoundsToListView(Me.ListViewListOfSounds)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads sounds to ListView from Sounds List
    ''' </summary>
    ''' <param name="ListView"></param>
    ''' <remarks></remarks>
    Public Sub LoadAllSoundsToListView(ByVal ListView As ListView)
        Try
            ' The generic loader fills the passed ListView from ManagerListOfSounds, using the
            ' property list and delimiter fields to build each row.
            CommonActionsObject.LoadListToListView(Of Sound)(ListView, ManagerObject.ManagerListOfSounds,
                ListOfListViewItems, ListOfListViewItemsDelimiter)
            ' The label always counts ListViewListOfSounds, whatever control was passed in.
            ToolStripStatusLabelListViewCount.Text = "Count: " & CStr(ListViewListOfSounds.Items.Count)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected Sound or creates a package from the selected Sound
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' OK and double-click share this one path, so the mode flags and selection checks
            ' behave the same for both.
            SoundListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Remove selected items from the Sound object list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonRemoveItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim SelectedIndexList As ListView.SelectedIndexCollection = ListViewListOfSounds.SelectedIndices
            ' Only Yes goes ahead; No and Cancel both leave the list unchanged. The prompt shows
            ' the number of selected items captured on the line above.
            If MessageBox.Show("Are you sure you wish to remove the " & CStr(SelectedIndexList.Count) & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Each selected index is turned into text and back to Integer to get its
                ' ListViewItem. This form rebuilds the ListView only after the loop, so the
                ' indices still point at the same rows while deletions happen.
                For Each servicerecordtag As Object In SelectedIndexList
                    Dim servicerecordtagstring As String = servicerecordtag.ToString
                    Dim SelectedListViewItem As ListViewItem = ListViewListOfSounds.Items(CInt(servicerecordtagstring))
                    Dim SoundObject As Sound = ManagerObject.ManagerGetSoundFromListOfSounds(SelectedListViewItem.Text, True)
                    ' Samples are checked one by one. Each protected sample shows its own message,
                    ' while the other selected sounds are still deleted.
                    If SoundObject.IsASample AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ManagerObject.DeleteSoundObject(SelectedListViewItem.Text, False)
                    End If
                Next
                ' One reload after the loop shows the result of all the deletions together.
                LoadAllSoundsToListView(Me.ListViewListOfSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clear the Sound object list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonClearItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The manager list is cleared in one call, with no per-item sample or lock checks
                ' made here. The reload then shows whatever the manager list holds.
                ManagerObject.ClearSoundList()
                LoadAllSoundsToListView(Me.ListViewListOfSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Show form to add a new Sound to the Sounds List
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewItem.Click
        Try
            ' A new sound needs at least one file in the resource folder, so an empty
            ' ManagerListOfResourceSoundFiles stops this before FormSound is shown.
            If ManagerObject.ManagerListOfResourceSoundFiles.Count = 0 Then
                MessageBox.Show("You do not have any Sound files in your Sound Resource folder", "Sound", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                FormSound.NewSound("ListOfSounds")
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Show form to edit the selected Sound in the Sounds List
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditItem.Click
        Try
            ' Editing takes a single selection, the same rule used by open and copy.
            If ListViewListOfSounds.SelectedItems.Count = 0 Or ListViewListOfSounds.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Sound to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim SoundName As String = ListViewListOfSounds.SelectedItems(0).Text
                Dim SoundObject As New Sound
                SoundObject = ManagerObject.ManagerGetSoundFromListOfSounds(SoundName, True)
                ' The lock test uses the same ManagerLockedObjectsCannotBeOpened setting as
                ' opening, so a sound that cannot be opened cannot be edited either.
                If ManagerObject.IsObjectLocked(SoundObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    FormSound.LoadSoundObjectDetailsToForm(SoundObject, True, "")
                End If
            End If

        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copy the selected item with all details, the name is changed to a unique name
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonCopyItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopyItem.Click
        Try
            ' The manager's sound list is passed as the second argument; the copy itself is done
            ' by copyListItem.
            copyListItem(ListViewListOfSounds, ManagerObject.ManagerListOfSounds)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the ListView column
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListViewListOfSounds_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfSounds.ColumnClick
        ' Clicking the current sort column toggles its direction; clicking another column starts
        ' that column ascending. For example, clicking column 2 twice gives ascending then
        ' descending, and then clicking column 3 gives column 3 ascending.
        Try
            ' Determine whether the column is the same as the last column clicked.
            If e.Column = lvwColumnSorter.SortColumn Then
                ' Reverse the current sort direction for this column.
                If lvwColumnSorter.Order = SortOrder.Ascending Then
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
            ListViewListOfSounds.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the sound or creates a package from it when double-clicked
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListViewListOfSounds_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewListOfSounds.DoubleClick
        Try
            ' Same action as the OK button, so double-clicking obeys the single-selection rule and
            ' the mode flags.
            SoundListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ListViewListOfSounds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewListOfSounds.SelectedIndexChanged
    End Sub

    Private Sub ButtonExportToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim SelectedIndexList As ListView.SelectedIndexCollection = ListViewListOfSounds.SelectedIndices
            Dim ObjectsExportedCounter As Integer = 0
            ' With nothing selected, the method does nothing and shows no message.
            If SelectedIndexList.Count > 0 Then
                ' The folder browser starts at the manager's XML folder, and the exported files go
                ' to whichever folder the user confirms.
                FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder
                If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                    For Each servicerecordtag As Object In SelectedIndexList
                        Dim servicerecordtagstring As String = servicerecordtag.ToString
                        Dim SelectedListViewItem As ListViewItem = ListViewListOfSounds.Items(CInt(servicerecordtagstring))
                        Dim SoundObject As Sound = ManagerObject.ManagerGetSoundFromListOfSounds(SelectedListViewItem.Text, True)
                        ' Locked sounds are skipped, each with its own message, while the
                        ' remaining selected sounds are still exported.
                        If ManagerObject.IsObjectLocked(SoundObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                            MessageBox.Show(SoundObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The file name is the chosen folder plus the sound's name plus
                            ' ".xml". If that file already exists, CommonActionsObject supplies a
                            ' different file name, so nothing is written over an existing file.
                            Dim FileName As String = FolderBrowserDialog.SelectedPath & "\" & SoundObject.Name & ".xml"
                            If CommonActionsObject.DoesFileExist(FileName) Then FileName = CommonActionsObject.CalculateAndReturnUniqueFileName(FileName)
                            CommonActionsObject.SerializeObjectToXML(FileName, SoundObject, GetType(Sound))
                            ' Counts only sounds actually written. For example, with three
                            ' selected and one locked, the summary says 2 Sounds exported.
                            ObjectsExportedCounter += 1
                        End If
                    Next
                    ' The summary and browse offer appear only when at least one file was written;
                    ' Yes opens Explorer at the chosen folder.
                    If ObjectsExportedCounter > 0 Then
                        If MessageBox.Show(CStr(ObjectsExportedCounter) & " Sounds exported to XML. Do you wish to browse to this folder?",
                           "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the list by applying filters
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click
        Try
            RefreshFilteredList()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the list by applying filters
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshFilteredList()
        Try
            ' When the filter box is checked, the list is filtered on the column chosen in the
            ' combo and the text in the search box, honoring the ignore-case box. When it is
            ' unchecked, the full list is reloaded. Both branches update the count label.
            If Me.CheckBoxUseSearchFilter.Checked = True Then
                CommonActionsObject.FilterListView(ListViewListOfSounds, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & CStr(ListViewListOfSounds.Items.Count)
            Else
                LoadAllSoundsToListView(ListViewListOfSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            ' Clearing FileName stops the dialog from suggesting the last chosen file. The folder
            ' and filter match the Save command, so a saved list can be opened here.
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToSoundsFolder
            OpenFileDialog.Filter = ManagerObject.ManagerListFilter
            If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                Dim listdeserialized As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                ' A Nothing result from deserialization and a result of the wrong type both lead
                ' to the same invalid-file message.
                If Not listdeserialized Is Nothing Then
                    ' The runtime type's full name must equal that of a generic List of Sound. Any
                    ' other type, including another kind of list, is rejected.
                    If listdeserialized.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Sound]" Then
                        Dim importedobjectlist As List(Of Sound)
                        importedobjectlist = CType(listdeserialized, List(Of Sound))
                        For Each singleobject As Sound In importedobjectlist
                            ' On a name clash, the current names are fetched inside the loop.
                            ' Names added earlier in the same import are therefore included, and
                            ' two clashing entries in one file still get different names.
                            If Not ManagerObject.ManagerIsSoundNameUnique(singleobject.Name, False, "") Then
                                Dim currentnamelist As List(Of String) = ManagerObject.ManagerGetListOfSoundNames()
                                Dim createdname As String = CommonActionsObject.CalculateAndGenerateUniqueName(singleobject.Name, currentnamelist, False)
                                singleobject.Name = createdname
                            End If
                            ' Every sound in the file is added, renamed if needed, so importing
                            ' the same file twice adds renamed duplicates rather than skipping
                            ' them.
                            ManagerObject.ManagerAddSoundToSoundList(singleobject, False, True)
                        Next
                        ' RefreshFilteredList is used instead of a plain reload, so an active
                        ' search filter stays applied after the import.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Sound List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Sound List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToSoundsFolder
            SaveFileDialog.Filter = ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                ' The whole manager list is written, not just the rows currently visible under a
                ' filter.
                SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, ManagerObject.ManagerListOfSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ComboBoxFilterColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFilterColumn.SelectedIndexChanged
    End Sub


#End Region

    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            ' The samples file path comes from the manager, so no file dialog is shown.
            Dim SamplesFilePath As String = ManagerObject.ManagerPathToSampleSoundsList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples",
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim listdeserialized As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(SamplesFilePath)
                If listdeserialized IsNot Nothing Then
                    ' The same type-name test as the Open command: only a generic List of Sound is
                    ' accepted.
                    If listdeserialized.GetType.ToString = "System.Collections.Generic.List`1[CanLucidDream.Sound]" Then
                        Dim importedobjectlist As List(Of Sound)
                        importedobjectlist = CType(listdeserialized, List(Of Sound))
                        For Each singleobject As Sound In importedobjectlist
                            If Not ManagerObject.ManagerIsSoundNameUnique(singleobject.Name, False, "") Then
                                ' On a name clash, the deciding test is whether the existing sound
                                ' with that name is a sample. For example, if the list holds
                                ' sample "Rain", the incoming "Rain" is skipped. If the existing
                                ' "Rain" is not a sample, the incoming one is added under a
                                ' generated name.
                                If ManagerObject.ManagerGetSoundFromListOfSounds(singleobject.Name, False).IsASample = True Then Continue For
                                Dim currentnamelist As List(Of String) = ManagerObject.ManagerGetListOfSoundNames()
                                Dim createdname As String = CommonActionsObject.CalculateAndGenerateUniqueName(singleobject.Name, currentnamelist, False)
                                singleobject.Name = createdname
                            End If
                            ' Incoming samples with no name clash, and renamed ones, are added, so
                            ' missing samples are restored without touching existing sample
                            ' entries.
                            ManagerObject.ManagerAddSoundToSoundList(singleobject, False, True)
                        Next
                        ' As after Open, refreshing through the filter keeps the current search
                        ' applied.
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid Sound List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid Sound List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try

    End Sub

End Class
