Public Class FormListOfCountTechniques

    Private _ListForOpening As Boolean
    Private _ListForPlaying As Boolean
    Private _ListForCreatingPackage As Boolean
    Private _ListObject As CountTechnique = New CountTechnique
    Private _ListOfCountTechniques As List(Of CountTechnique) = ManagerObject.ListOfCountTechniqueObjects
    Private _ListType As String = "Count Technique"
    Private _ListForFile As List(Of CountTechnique) = New List(Of CountTechnique)
    Dim lvwColumnSorter As ListViewColumnSorter

    Dim ListOfListViewColumns() As String = {"Name", _
                                                "AuthorName", _
                                                "Version", _
                                                "StartCount", _
                                                "EndCount", _
                                                "Sample", _
                                                "DateCreated", _
                                                "Comments"}

    Dim ListOfListViewItems() As String = {"Name", _
                                                "CountTechniqueAuthor||Specific", _
                                                "Version", _
                                                "StartCount", _
                                                "EndCount", _
                                                "IsASample", _
                                                "DateCreated", _
                                                "Comments"}
    Dim ListOfListViewItemsDelimiter As String = "||"
    Dim ListViewSideButtonList As New List(Of Button)

    ''' <summary>
    ''' Add ListView side buttons to list
    ''' </summary>
    ''' <remarks></remarks>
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
    ''' Action on listview item
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CountTechniqueListViewItemAction()
        Try
            If (ListViewListOfCountTechniques.SelectedItems.Count = 0) Or (ListViewListOfCountTechniques.SelectedItems.Count > 1) Then
                MessageBox.Show("Please select one " & _ListType & " to open", "Open", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _ListObject = New CountTechnique
            'Grab the object 
            _ListObject = ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(ListViewListOfCountTechniques.SelectedItems(0).Text, _ListOfCountTechniques).Clone
            'Is the object locked and cannot be opened?
            If _ListForOpening Then
                If ManagerObject.IsObjectLocked(_ListObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                    MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                FormCountTechnique.LoadObjectDetailsToForm(_ListObject, True, "FormListOfCountTechniques")
            ElseIf _ListForPlaying Then
                'Play the item
                FormOpening.LoadCountTechniqueObjectDetailsToForm(_ListObject)
            ElseIf _ListForCreatingPackage Then
                'Create package from object
                SaveFileDialog.InitialDirectory = ManagerObject.ManagerFolderPathToPackagesFolder
                SaveFileDialog.FileName = _ListObject.Name
                SaveFileDialog.Filter = ManagerObject.ManagerPackageFilter
                If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ManagerObject.CreatePackageFromObject(SaveFileDialog.FileName, _ListObject)
                End If
            End If
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Form load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormListOfCountTechniques_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Application.ProductName & " " & Application.ProductVersion & RegistrationObject.RegistrationMessage
            'Create an instance of a ListView column sorter and assign it to the ListView
            lvwColumnSorter = New ListViewColumnSorter(Me.Name)
            ListViewListOfCountTechniques.ListViewItemSorter = lvwColumnSorter
            'Add side buttons to list
            AddListViewSideButtonsToList()
            'Load the column headers to the listview
            LoadColumnHeadersToListView(ListViewListOfCountTechniques)
            CommonActionsObject.SetFilterListViewFilterValues(ListViewListOfCountTechniques, ComboBoxFilterColumn)
            'Set the width of the listview
            ListViewListOfCountTechniques.Width = CommonActionsObject.CalculateListViewWidthFromColumnWidths(ListViewListOfCountTechniques)
            'Set location of list side buttons
            CommonActionsObject.SetListViewSideButtonListLocation(ListViewListOfCountTechniques, ListViewSideButtonList)
            'Load count techniques list to listview
            LoadAllCountTechniquesToListView(ListViewListOfCountTechniques)
            'Set the width of the form
            Me.Width = ListViewListOfCountTechniques.Width + ListViewSideButtonList(0).Width + 45        'Dont add the scrollbar
            'Set to center of screen
            CommonActionsObject.SetFormToCenter(Me)
            'Set the tab order of each control
            CommonActionsObject.SetTabOrder(Me)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Load the column header to listview
    ''' </summary>
    ''' <param name="ListViewFormControl"></param>
    ''' <remarks></remarks>
    Public Sub LoadColumnHeadersToListView(ByVal ListViewFormControl As ListView)
        Try
            'Create list
            Dim ListOfColumnHeaders As New List(Of ColumnHeader)
            Dim ColumnHeaderObject As ColumnHeader
            For Each Column As String In ListOfListViewColumns
                'Create new column header object
                ColumnHeaderObject = New ColumnHeader
                ColumnHeaderObject = ApplicationSettingsObject.GetColumnHeaderViaName(Column)
                ListOfColumnHeaders.Add(ColumnHeaderObject)
            Next
            ListViewFormControl.Columns.Clear()
            ListViewFormControl.Columns.AddRange(ListOfColumnHeaders.ToArray)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loading Count Technique list for opening
    ''' </summary>
    ''' <remarks></remarks>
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
    ''' Loading Count Technique list for playing
    ''' </summary>
    ''' <remarks></remarks>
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
    ''' Loading Count Technique list for creating package
    ''' </summary>
    ''' <remarks></remarks>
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
    ''' Close the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Load Count Techniques to ListView 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadAllCountTechniquesToListView(ByVal ListView As ListView)
        Try
            CommonActionsObject.LoadListToListView(Of CountTechnique)(ListView, _ListOfCountTechniques, ListOfListViewItems, ListOfListViewItemsDelimiter)
            ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfCountTechniques.Items.Count
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' Removes the Count Technique from the list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonRemoveItems_Click(sender As Object, e As EventArgs) Handles ButtonRemoveItems.Click
        Try
            Dim indexes As ListView.SelectedIndexCollection = ListViewListOfCountTechniques.SelectedIndices
            If MessageBox.Show("Are you sure you wish to remove the " & indexes.Count & " selected items? They will be removed permanently", "Remove", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                'Remove multiple items at once
                'http://csharp.2000things.com/2012/06/13/695-remove-multiple-items-at-once-from-a-listview/
                For Each litm As Object In indexes
                    Dim litem As ListViewItem = ListViewListOfCountTechniques.Items(CInt(litm.ToString()))
                    Dim ListOfCountTechnique As CountTechnique = ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(litem.Text, _ListOfCountTechniques)
                    If ListOfCountTechnique.IsASample AndAlso ManagerObject.ManagerSampleObjectsCannotBeDeleted Then
                        MessageBox.Show("Sample objects cannot be deleted", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ManagerObject.DeleteCountTechniqueObject(litem.Text, False)
                    End If
                Next
                LoadAllCountTechniquesToListView(ListViewListOfCountTechniques)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Remove all the Count Techniques from the list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonClearItems_Click(sender As Object, e As EventArgs) Handles ButtonClearItems.Click
        Try
            If MessageBox.Show("Are you sure you wish to clear the list? The items will be removed permanently", "Clear", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If ManagerObject.ManagerSampleObjectsCannotBeDeleted Then
                    ManagerObject.ListOfCountTechniqueObjects.RemoveAll(Function(x) Not x.IsASample)
                Else
                    ManagerObject.ListOfCountTechniqueObjects.Clear()
                End If
                LoadAllCountTechniquesToListView(ListViewListOfCountTechniques)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the new count technique form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonNewItem_Click(sender As Object, e As EventArgs) Handles ButtonNewItem.Click
        Try
            FormCountTechnique.NewObject(Me.Name)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Edit the item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonEditItem_Click(sender As Object, e As EventArgs) Handles ButtonEditItem.Click
        Try
            If ListViewListOfCountTechniques.SelectedItems.Count < 1 Or ListViewListOfCountTechniques.SelectedItems.Count > 1 Then
                MessageBox.Show("Please select one " & _ListType & " to edit", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _ListObject = New CountTechnique
            'Grab the object 
            _ListObject = ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(ListViewListOfCountTechniques.SelectedItems(0).Text, _ListOfCountTechniques).Clone
            'Is the object locked and cannot be opened?
            If ManagerObject.IsObjectLocked(_ListObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                MessageBox.Show("This object is locked and cannot be opened", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            FormCountTechnique.LoadObjectDetailsToForm(_ListObject, True, Me.Name)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the form to copy the object from one list to another
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCopyItem_Click(sender As Object, e As EventArgs) Handles ButtonCopyItem.Click
        Try
            CopyListItem(ListViewListOfCountTechniques)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the form to copy the object from one list to another
    ''' </summary>
    ''' <param name="listviewItemList"></param>
    ''' <remarks></remarks>
    Public Sub CopyListItem(ByVal listviewItemList As ListView)
        Try
            Dim indexes As ListView.SelectedIndexCollection = listviewItemList.SelectedIndices
            'Show only one item to copy at a time
            If indexes.Count = 0 Or indexes.Count > 1 Then
                MessageBox.Show("Please select only one item to copy", "Copy", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim SelectedItemName As String
            For Each item As ListViewItem In listviewItemList.SelectedItems
                SelectedItemName = item.Text
            Next
            Dim ListOfNames As New List(Of String)
            _ListObject = New CountTechnique
            For Each TechniqueObjectInList As CountTechnique In _ListOfCountTechniques
                ListOfNames.Add(TechniqueObjectInList.Name)
            Next
            Dim selectedItem As String = ""
            For Each item As ListViewItem In listviewItemList.SelectedItems
                selectedItem = item.Text
            Next
            Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(selectedItem, ListOfNames, False)
            _ListObject = ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(selectedItem, _ListOfCountTechniques).Clone
            If _ListObject.IsASample AndAlso ManagerObject.ManagerSampleFilesCannotBeCopied Then
                MessageBox.Show("Sample objects cannot be copied", "Sample", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            _ListObject.DateCreated = Now
            _ListObject.Name = NewName
            ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(_ListObject, _ListOfCountTechniques)
            LoadAllCountTechniquesToListView(ListViewListOfCountTechniques)
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Listview column clicked event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewListOfCountTechniques_ColumnClick(sender As System.Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewListOfCountTechniques.ColumnClick
        Try
            ' Determine whether the column is the same as the last column clicked.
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
            ListViewListOfCountTechniques.Sort()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Listview doubleclick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewListOfCountTechniques_DoubleClick(sender As Object, e As EventArgs) Handles ListViewListOfCountTechniques.DoubleClick
        Try
            CountTechniqueListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Listview selectedindexchanged
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListViewListOfCountTechniques_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewListOfCountTechniques.SelectedIndexChanged
        'Do nothing
    End Sub

    ''' <summary>
    ''' Exports the item to an xml file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonExportToXML_Click(sender As Object, e As EventArgs) Handles ButtonExportToXML.Click
        Try
            Dim indexes As ListView.SelectedIndexCollection = ListViewListOfCountTechniques.SelectedIndices
            Dim ExportXMLCounter As Integer = 0
            If indexes.Count > 0 Then
                FolderBrowserDialog.SelectedPath = ManagerObject.ManagerFolderPathToXMLFolder
                If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    For Each litm As Object In indexes
                        Dim litem As ListViewItem = ListViewListOfCountTechniques.Items(CInt(litm.ToString()))
                        _ListObject = ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(litem.Text, _ListOfCountTechniques).Clone
                        'Is the object locked and cannot be opened / exported to XML?
                        If ManagerObject.IsObjectLocked(_ListObject, False, ManagerObject.ManagerLockedObjectsCannotBeOpened) Then
                            MessageBox.Show(_ListObject.Name & " is locked or contains locked items and cannot be exported to XML", "Locked", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Continue For
                        End If
                        Dim XMLFileNameAndPath As String = FolderBrowserDialog.SelectedPath & "\" & _ListObject.Name & ".xml"
                        If CommonActionsObject.DoesFileExist(XMLFileNameAndPath) Then
                            'The file exists - calculate a new file name
                            XMLFileNameAndPath = CommonActionsObject.CalculateAndReturnUniqueFileName(XMLFileNameAndPath)
                        End If
                        CommonActionsObject.SerializeObjectToXML(XMLFileNameAndPath, _ListObject, GetType(CountTechnique))
                        ExportXMLCounter += 1
                    Next
                    'Display a message that the list has been exported to XML as a number
                    If ExportXMLCounter > 0 Then
                        If MessageBox.Show(ExportXMLCounter & " " & _ListType & "s exported to XML. Do you wish to browse to this folder?", "XML", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Diagnostics.Process.Start("explorer.exe", FolderBrowserDialog.SelectedPath)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the openfiledialog for selecting the object location and name and then deserializes it from a DES Object
    ''' http://stackoverflow.com/questions/451063/opening-file-dialog-box-in-visual-basic-2010
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ManagerObject.FolderPathToCountTechniqueFolder
            OpenFileDialog.Filter = ManagerObject.ManagerListFilter
            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'Deserialize the object
                Dim DeserializeObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(OpenFileDialog.FileName)
                If DeserializeObject IsNot Nothing Then
                    If DeserializeObject.GetType().ToString() = "System.Collections.Generic.List`1[CanLucidDream." & _ListObject.GetType.Name & "]" Then
                        'The deserialized object is a valid list of techniques
                        _ListForFile = New List(Of CountTechnique)
                        _ListForFile = DeserializeObject
                        For Each TechniqueObjectInList As CountTechnique In _ListForFile
                            'What happens if there is already a count technique with that name?
                            If Not ManagerObject.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(TechniqueObjectInList.Name, _ListOfCountTechniques, "") Then
                                Dim ListOfCountTechniques As List(Of String) = ManagerObject.GetListOfCountTechniqueNames()
                                Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(TechniqueObjectInList.Name, ListOfCountTechniques, False)
                                TechniqueObjectInList.Name = NewName
                            End If
                            ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(TechniqueObjectInList, _ListOfCountTechniques)
                        Next
                        'Refresh the list
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid " & _ListType & " List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid " & _ListType & " List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Refresh the list and apply filter
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshFilteredList()
        Try
            If CheckBoxUseSearchFilter.Checked Then
                'Apply the filter
                CommonActionsObject.FilterListView(ListViewListOfCountTechniques, ComboBoxFilterColumn.SelectedIndex, TextBoxSearchFilter.Text, CheckBoxSearchFilterIgnoreCase.Checked)
                ToolStripStatusLabelListViewCount.Text = "Count: " & ListViewListOfCountTechniques.Items.Count
            Else
                'Load the full list
                LoadAllCountTechniquesToListView(ListViewListOfCountTechniques)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Refresh the filtered list - apply to the search filter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        Try
            RefreshFilteredList()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the savefiledialog for selecting the object location and name and then saves the serialized object within a DES Object
    ''' http://stackoverflow.com/questions/451063/opening-file-dialog-box-in-visual-basic-2010
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog.FileName = ""
            SaveFileDialog.InitialDirectory = ManagerObject.FolderPathToCountTechniqueFolder
            SaveFileDialog.Filter = ManagerObject.ManagerListFilter
            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim ReturnValue As Object = SerializationClassLibraryObject.SerializeDESObjectToFile(SaveFileDialog.FileName, _ListOfCountTechniques)
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            CountTechniqueListViewItemAction()
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

    Private Sub ButtonReloadSamples_Click(sender As Object, e As EventArgs) Handles ButtonReloadSamples.Click
        Try
            Dim SampleCountTechniqueListPathAndFileName As String = ManagerObject.ManagerPathToSampleCountTechniqueList
            If MessageBox.Show("Are you sure you wish to reload the samples?", "Samples", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                'Deserialize the object
                Dim DeserializeObject As Object = SerializationClassLibraryObject.DeserializeDESObjectFromFile(SampleCountTechniqueListPathAndFileName)
                If DeserializeObject IsNot Nothing Then
                    If DeserializeObject.GetType().ToString() = "System.Collections.Generic.List`1[CanLucidDream." & _ListObject.GetType.Name & "]" Then
                        'The deserialized object is a valid list of techniques
                        _ListForFile = New List(Of CountTechnique)
                        _ListForFile = DeserializeObject
                        For Each TechniqueObjectInList As CountTechnique In _ListForFile
                            'What happens if there is already a count technique with that name?
                            If Not ManagerObject.IsCountTechniqueObjectNameUniqueInCountTechniqueObjectList(TechniqueObjectInList.Name, _ListOfCountTechniques, "") Then
                                If ManagerObject.GetCountTechniqueObjectFromCountTechniqueObjectListViaName(TechniqueObjectInList.Name, _ListOfCountTechniques).IsASample = True Then Continue For
                                Dim ListOfCountTechniques As List(Of String) = ManagerObject.GetListOfCountTechniqueNames()
                                Dim NewName As String = CommonActionsObject.CalculateAndGenerateUniqueName(TechniqueObjectInList.Name, ListOfCountTechniques, False)
                                TechniqueObjectInList.Name = NewName
                            End If
                            ManagerObject.AddCountTechniqueObjectToCountTechniqueObjectList(TechniqueObjectInList, _ListOfCountTechniques)
                        Next
                        'Refresh the list
                        RefreshFilteredList()
                    Else
                        MessageBox.Show("The selected file is not a valid " & _ListType & " List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The selected file is not a valid " & _ListType & " List file", "Valid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            CommonActionsObject.ExceptionHandler(ex, True, True)
        End Try
    End Sub

End Class
