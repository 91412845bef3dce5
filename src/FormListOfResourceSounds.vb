''' <remarks>
''' ALL MEDIA FILE OBJECTS SHOULD BE STORED AND RETRIEVED FROM THE APPLICATIONS ROOT DIRECTORY.
''' WHEN DISPLAYING MEDIA FILE OBJECTS, ONLY THE BASE FILE NAME, NOT THE FULL PATH, SHOULD BE DISPLAYED IN THE LIST.
''' THIS IS CRUCIAL, AS PACKAGES CAN BE REASSEMBLED FROM DIFFERENT LOCATIONS AND AS LONG AS THEY ARE USED WITHIN THE
''' APPLICATIONS ROOT DIRECTORY, MEDIA FILE OBJECTS LOADED VIA A RECONSTRUCTED PACKAGE WILL WORK FINE.
'''</remarks>
Public Class FormListOfResourceSounds
    ''' <summary>
    ''' Each name is looked up in ApplicationSettingsObject by LoadColumnHeadersToListView, so its
    ''' position here is the column index. The handlers below read SubItems(1) as the sound's full
    ''' name, so that column must stay second.
    ''' </summary>
    Private ListOfListViewColumns() As String = {"ResourceSoundFileName", "ResourceSoundFullName", "ResourceSoundDuration"}
    '^^^MUST BE IN THE SAME ORDER AS "ListOfListViewItems()"
    Private ListOfListViewItems() As String = {"FileName", "FullFileName", "ResourceSoundDuration||Specific"}
    '^^^MUST BE IN THE SAME ORDER AS "ListOfListViewColumns()"
    Private ListOfListViewItemsDelimiter As String = "||"
    ''' <summary>
    ''' Filled by AddListViewSideButtonsToList during Load. Load then reads element 0's width to
    ''' size the form, so the list must already hold at least one button by then.
    ''' </summary>
    Private ListViewSideButtonList As New List(Of Button)

    ''' <summary>
    ''' The two mode flags are set as a pair by LoadListForManaging or LoadListForCreatingpackage
    ''' before the form is shown. ResourceSoundListViewItemAction branches on them; if neither is
    ''' True, OK and double-click do nothing.
    ''' </summary>
    Private _ListForCreatingPackage As Boolean
    Private _ListForManaging As Boolean
    Private WithEvents _AxWindowsMediaPlayerObject As New AxWMPLib.AxWindowsMediaPlayer


    ''' <summary>
    ''' Stays Nothing until Load creates it and installs it as the list view's sorter. ColumnClick
    ''' reads its SortColumn and Order.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Refills the given list view from the manager's resource sound list, using the property names
    ''' and delimiter above. The count label is always read from ListViewListOfResourceSounds, not
    ''' from the ListView parameter.
    ''' </summary>
    Public Sub LoadAllResourceSoundsToListView(ByVal ListView As ListView)
        Try
            CommonActionsObject.LoadListToListView(ListView, ManagerObject.ManagerListOfResourceSoundFiles, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfResourceSounds.Items.Count
        Catch ex As Exception
            ' Every handler in this form routes exceptions to the shared handler with the same
            ' arguments, so the form stays open after a failure.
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
    Private Sub ButtonAddFolder_Click(sender As Object, e As EventArgs)
        Try
            formAddFolder.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            ' OK and a double-click on the list run the same action, which depends on the mode the
            ' form was opened in.
            ResourceSoundListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Buttons are passed to SetListViewSideButtonListLocation in this order. Each call appends
    ''' again, so calling this more than once would add duplicates.
    ''' </summary>
    Public Sub AddListViewSideButtonsToList()
        Try
            ListViewSideButtonList.Add(ButtonAddFile)
            ListViewSideButtonList.Add(ButtonAddFolder)
            ListViewSideButtonList.Add(ButtonCopyItem)
            ListViewSideButtonList.Add(ButtonRemoveItems)
            ListViewSideButtonList.Add(ButtonClearList)
            ListViewSideButtonList.Add(ButtonViewItemDetails)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' In package mode, every selected row is resolved to its resource sound and added to a new
    ''' package. A save dialog then asks for a target, and the package is written and the form
    ''' closed only on OK. Cancelling the dialog leaves the form open and discards the package. With
    ''' nothing selected, the user is asked to select at least one sound.
    ''' </summary>
    Private Sub ResourceSoundListViewItemAction()
        Try
            If _ListForCreatingPackage Then
                Dim SelectedIndexList As ListView.SelectedIndexCollection = ListViewListOfResourceSounds.SelectedIndices
                If SelectedIndexList.Count > 0 Then
                    Dim TempResourceSoundPackage As New ResourceSoundPackage
                    Dim TempResourceSound As New ResourceSound
                    Dim TempIndex As Object
                    Dim TempListViewItem As ListViewItem
                    For Each TempIndex In SelectedIndexList
                        TempResourceSound = New ResourceSound
                        ' SelectedIndices yields each index as an Object, so it goes through
                        ' ToString and CInt before indexing Items.
                        TempListViewItem = ListViewListOfResourceSounds.Items(CInt(TempIndex.ToString))
                        ' Lookup uses the displayed base file name (the Text column), in line with
                        ' the rule that only base names are shown and stored.
                        TempResourceSound = ManagerObject.GetResourceSoundFromResourceSoundList(TempListViewItem.Text, ManagerObject.ManagerListOfResourceSoundFiles)
                        TempResourceSoundPackage.ResourceSoundList.Add(TempResourceSound)
                    Next
                    ' The dialog opens in the packages folder with "ResourceSoundPackage" as the
                    ' default name and the manager's package filter.
                    With SaveFileDialog
                        .InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                        .FileName = "ResourceSoundPackage"
                        .Filter = ManagerObject.ManagerPackageFilter
                        If .ShowDialog = DialogResult.OK Then
                            ManagerObject.CreatePackageFromObject(.FileName, TempResourceSoundPackage)
                            Me.Close()
                        End If
                    End With
                Else
                    MessageBox.Show("Please select at least one Resource Sound", "Select", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf _ListForManaging Then
                ' In managing mode the side buttons apply their changes immediately, so OK only
                ' has to close the form.
                Me.Close()
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Order matters here. Headers must exist before the filter combo and the width calculation
    ''' read them. The list width must be set before the side buttons are positioned and the form is
    ''' sized. For example, a 600-pixel list and 100-pixel buttons give a form width of 600 + 100 +
    ''' 45 = 745.
    ''' </summary>
    Private Sub FormListOfResourceSounds_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Title combines product name, version and the registration message.
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            AddListViewSideButtonsToList()
            LoadColumnHeadersToListView(ListViewListOfResourceSounds)
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfResourceSounds, ComboBoxFilterColumn)
            ListViewListOfResourceSounds.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfResourceSounds)
            LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfResourceSounds, ListViewSideButtonList)
            Me.Width = ListViewListOfResourceSounds.Width + ListViewSideButtonList(0).Width + 45
            ' The sorter is installed after the list is filled; ColumnClick then changes its
            ' column and direction.
            lvwColumnSorter = New ListViewColumnSorter("ListOfResourceSounds")
            ListViewListOfResourceSounds.ListViewItemSorter = lvwColumnSorter
            CommonActionsObject.SetFormToCenter(Me)
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the flags so that only the managing flag is True, then shows the form. Load runs on the
    ''' first Show.
    ''' </summary>
    Public Sub LoadListForManaging()
        Try
            _ListForManaging = True
            _ListForCreatingPackage = False
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of LoadListForManaging: only the package flag is True, so OK and double-click build a
    ''' package from the selection.
    ''' </summary>
    Public Sub LoadListForCreatingpackage()
        Try
            _ListForManaging = False
            _ListForCreatingPackage = True
            Me.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one header per name in ListOfListViewColumns, in that order, from the application
    ''' settings. Existing columns are cleared first, so calling this again does not duplicate them.
    ''' </summary>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            Dim NewColumnHeaderList As New List(Of ColumnHeader)
            Dim NewColumnHeader As ColumnHeader
            For Each Item As String In ListOfListViewColumns
                NewColumnHeader = New ColumnHeader
                ' The freshly created ColumnHeader is replaced by the one returned from settings.
                NewColumnHeader = ApplicationSettingsObject.GetColumnHeaderViaName(Item)
                NewColumnHeaderList.Add(NewColumnHeader)
            Next
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(NewColumnHeaderList.ToArray)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        Try
            ' With the filter checkbox on, the current rows are filtered by the chosen column and
            ' text, case-insensitive if that option is set. With it off, the full list is
            ' reloaded, which also undoes any earlier filter.
            If CheckBoxUseSearchFilter.Checked Then
                CommonActionsObject.FilterListView(ListViewListOfResourceSounds, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfResourceSounds.Items.Count
            Else
                LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' The chosen file must pass the audio check and is then copied into the sounds resource
    ''' folder. Only its base name is added to the manager's list.
    ''' </summary>
    Private Sub ButtonAddFile_Click(sender As Object, e As EventArgs) Handles ButtonAddFile.Click
        Try
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToSoundsResourceFolder
            OpenFileDialog.Filter = ManagerObject.ManagerMediaObjectFilter
            If OpenFileDialog.ShowDialog = DialogResult.OK Then
                If ManagerObject.ManagerCheckIfFileIsAValidAudioFile(OpenFileDialog.FileName) Then
                    Dim TempNewFileName As String
                    ' The target path is the resource folder path with the base file name
                    ' appended; an existing file with that name triggers the rename path.
                    If CommonActionsObject.DoesFileExist(ManagerObject.ManagerFolderPathToSoundsResourceFolder & CommonActionsObject.GetFileNameFullFileNamePath(OpenFileDialog.FileName)) Then
                        ' A unique full path in the same folder is computed. The user must answer
                        ' Yes to copy under that name; No or Cancel exits without copying or
                        ' refreshing.
                        TempNewFileName = CommonActionsObject.CalculateAndReturnUniqueFileName(ManagerObject.ManagerFolderPathToSoundsResourceFolder & CommonActionsObject.GetFileNameFullFileNamePath(OpenFileDialog.FileName))
                        If MessageBox.Show("The audio file you are opening has the same name as an audio file in your current Resource Sound folder. If you wish to add this audio file to your current list, it will be renamed to '" & CommonActionsObject.GetFileNameFullFileNamePath(TempNewFileName) & "'. Do you wish to continue?", "Open", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                            My.Computer.FileSystem.CopyFile(OpenFileDialog.FileName, TempNewFileName)
                            ManagerObject.ManagerAddResourceSoundToResourceSoundList(CommonActionsObject.GetFileNameFullFileNamePath(TempNewFileName), ManagerObject.ManagerListOfResourceSoundFiles)
                        Else
                            Exit Sub
                        End If
                    Else
                        My.Computer.FileSystem.CopyFile(OpenFileDialog.FileName, ManagerObject.ManagerFolderPathToSoundsResourceFolder & CommonActionsObject.GetFileNameFullFileNamePath(OpenFileDialog.FileName))
                        ManagerObject.ManagerAddResourceSoundToResourceSoundList(CommonActionsObject.GetFileNameFullFileNamePath(OpenFileDialog.FileName), ManagerObject.ManagerListOfResourceSoundFiles)
                    End If
                    ' After either copy path, combo boxes elsewhere in the application and this
                    ' list are refreshed so both show the new sound.
                    ManagerObject.RefreshAllSoundResourceFileNamesToComboBoxes()
                    LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
                Else
                    ' A file that fails the audio check is neither copied nor added.
                    MessageBox.Show("The selected file is not a valid audio file", "Audio", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' This handler is the one bound to the Add Folder button; it only shows the add-folder form.
    ''' </summary>
    Private Sub ButtonAddFolder_Click_1(sender As Object, e As EventArgs) Handles ButtonAddFolder.Click
        Try
            formAddFolder.Show()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' One confirmation covers the whole selection, and the message shows the count even when it is
    ''' zero. Each selected sound that objects still use gets a second confirmation, and declining
    ''' skips only that item. Items are removed from the manager's list by the full name in
    ''' SubItems(1).
    ''' </summary>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim SeletedIndexList As ListView.SelectedIndexCollection
            SeletedIndexList = ListViewListOfResourceSounds.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & SeletedIndexList.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim TempItemIndex As Object
                Dim TempResourceSoundFile As ListViewItem
                For Each TempItemIndex In SeletedIndexList
                    TempResourceSoundFile = ListViewListOfResourceSounds.Items(CInt(TempItemIndex.ToString))
                    If ManagerObject.IsResourceSoundFileNameASoundFileNameAnyObjects(TempResourceSoundFile.Text) Then
                        If MessageBox.Show(TempResourceSoundFile.Text & " is used as a Sound in one or more objects. Are you sure you wish to remove it?", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                            ManagerObject.RemoveResourceSoundViaFullName(TempResourceSoundFile.SubItems(1).Text, ManagerObject.ManagerListOfResourceSoundFiles)
                        End If
                    Else
                        ManagerObject.RemoveResourceSoundViaFullName(TempResourceSoundFile.SubItems(1).Text, ManagerObject.ManagerListOfResourceSoundFiles)
                    End If
                Next
                ' The list view is reloaded only after the loop. This keeps the selected indices
                ' valid while the manager's list is being changed.
                ManagerObject.RefreshAllSoundResourceFileNamesToComboBoxes()
                LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' After one confirmation the whole manager list is cleared, with no per-item usage check as in
    ''' remove. Combos and the list view are then refreshed.
    ''' </summary>
    Private Sub ButtonClearList_Click(sender As Object, e As EventArgs) Handles ButtonClearList.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                ManagerObject.ClearResourceSoundList(ManagerObject.ManagerListOfResourceSoundFiles)
                ManagerObject.RefreshAllSoundResourceFileNamesToComboBoxes()
                LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonViewItemDetails_Click(sender As Object, e As EventArgs) Handles ButtonViewItemDetails.Click
        Try
            ' Exactly one item must be selected. Its full name from SubItems(1) is passed to the
            ' details form.
            If ListViewListOfResourceSounds.SelectedItems.Count < 1 Or ListViewListOfResourceSounds.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Resource Sound to view", "View", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim TempListViewItem As ListViewItem = ListViewListOfResourceSounds.SelectedItems(0)
                FormViewItemDetails.LoadDetailsToForm(TempListViewItem.SubItems(1).Text)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the current sort column flips its direction; clicking another column sorts it
    ''' ascending.
    ''' </summary>
    Private Sub ListViewListOfResourceSounds_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewListOfResourceSounds.ColumnClick
        Try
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
            ListViewListOfResourceSounds.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    Private Sub ListViewListOfResourceSounds_DoubleClick(sender As Object, e As EventArgs) Handles ListViewListOfResourceSounds.DoubleClick
        Try
            ResourceSoundListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
    ''' <summary>
    ''' Exactly one item must be selected. The source path is the resource folder plus the displayed
    ''' base name. If that file exists, it is copied to a unique name in the same folder and the new
    ''' base name is added to the list. If the file is missing, nothing is copied, but the list is
    ''' still reloaded.
    ''' </summary>
    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            If ListViewListOfResourceSounds.SelectedItems.Count < 1 Or ListViewListOfResourceSounds.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one Resource Sound to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                Dim TempListViewItem As ListViewItem = ListViewListOfResourceSounds.SelectedItems(0)
                Dim TempFileName As String = TempListViewItem.Text
                Dim TempFilePath As String = ManagerObject.ManagerFolderPathToSoundsResourceFolder & TempFileName
                If CommonActionsObject.DoesFileExist(TempFilePath) Then
                    Dim TempNewFileName As String = CommonActionsObject.CalculateAndReturnUniqueFileName(TempFilePath)
                    My.Computer.FileSystem.CopyFile(TempFilePath, TempNewFileName)
                    ManagerObject.ManagerAddResourceSoundToResourceSoundList(CommonActionsObject.GetFileNameFullFileNamePath(TempNewFileName), ManagerObject.ManagerListOfResourceSoundFiles)
                End If
                LoadAllResourceSoundsToListView(ListViewListOfResourceSounds)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub
End Class
