<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListOfScheduleLists
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListOfScheduleLists))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ListViewListOfScheduleLists = New System.Windows.Forms.ListView()
        Me.ColumnHeaderScheduleListName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListAuthor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListStartDateTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListEndDateTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListIsSample = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListDateCreated = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListComments = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonClearItems = New System.Windows.Forms.Button()
        Me.ButtonRemoveItems = New System.Windows.Forms.Button()
        Me.ButtonCopyItem = New System.Windows.Forms.Button()
        Me.ButtonEditItem = New System.Windows.Forms.Button()
        Me.ButtonNewItem = New System.Windows.Forms.Button()
        Me.ButtonExportToXML = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ComboBoxFilterColumn = New System.Windows.Forms.ComboBox()
        Me.CheckBoxUseSearchFilter = New System.Windows.Forms.CheckBox()
        Me.TextBoxSearchFilter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.StatusStripListOfScheduleLists = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelListViewCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CheckBoxSearchFilterIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStripFile = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ButtonReloadSamples = New System.Windows.Forms.Button()
        Me.StatusStripListOfScheduleLists.SuspendLayout()
        Me.MenuStripFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(1132, 299)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 13
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(1051, 299)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 12
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ListViewListOfScheduleLists
        '
        Me.ListViewListOfScheduleLists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderScheduleListName, Me.ColumnHeaderScheduleListAuthor, Me.ColumnHeaderScheduleListVersion, Me.ColumnHeaderScheduleListStartDateTime, Me.ColumnHeaderScheduleListEndDateTime, Me.ColumnHeaderScheduleListItemCount, Me.ColumnHeaderScheduleListIsSample, Me.ColumnHeaderScheduleListDateCreated, Me.ColumnHeaderScheduleListComments})
        Me.ListViewListOfScheduleLists.Location = New System.Drawing.Point(12, 27)
        Me.ListViewListOfScheduleLists.Name = "ListViewListOfScheduleLists"
        Me.ListViewListOfScheduleLists.Size = New System.Drawing.Size(1195, 237)
        Me.ListViewListOfScheduleLists.TabIndex = 1
        Me.ListViewListOfScheduleLists.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfScheduleLists.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderScheduleListName
        '
        Me.ColumnHeaderScheduleListName.Text = "Name"
        Me.ColumnHeaderScheduleListName.Width = 200
        '
        'ColumnHeaderScheduleListAuthor
        '
        Me.ColumnHeaderScheduleListAuthor.Text = "Author"
        Me.ColumnHeaderScheduleListAuthor.Width = 120
        '
        'ColumnHeaderScheduleListVersion
        '
        Me.ColumnHeaderScheduleListVersion.Text = "Version"
        Me.ColumnHeaderScheduleListVersion.Width = 80
        '
        'ColumnHeaderScheduleListStartDateTime
        '
        Me.ColumnHeaderScheduleListStartDateTime.Text = "Start Date/Time"
        Me.ColumnHeaderScheduleListStartDateTime.Width = 200
        '
        'ColumnHeaderScheduleListEndDateTime
        '
        Me.ColumnHeaderScheduleListEndDateTime.Text = "End Date/Time"
        Me.ColumnHeaderScheduleListEndDateTime.Width = 200
        '
        'ColumnHeaderScheduleListItemCount
        '
        Me.ColumnHeaderScheduleListItemCount.Text = "Item Count"
        Me.ColumnHeaderScheduleListItemCount.Width = 100
        '
        'ColumnHeaderScheduleListIsSample
        '
        Me.ColumnHeaderScheduleListIsSample.Text = "Sample"
        '
        'ColumnHeaderScheduleListDateCreated
        '
        Me.ColumnHeaderScheduleListDateCreated.Text = "Date Created"
        Me.ColumnHeaderScheduleListDateCreated.Width = 162
        '
        'ColumnHeaderScheduleListComments
        '
        Me.ColumnHeaderScheduleListComments.Text = "Comments"
        Me.ColumnHeaderScheduleListComments.Width = 180
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(1126, 143)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 6
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(1126, 114)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 5
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(1126, 85)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 4
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ButtonEditItem
        '
        Me.ButtonEditItem.Location = New System.Drawing.Point(1126, 56)
        Me.ButtonEditItem.Name = "ButtonEditItem"
        Me.ButtonEditItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonEditItem.TabIndex = 3
        Me.ButtonEditItem.Text = "Edit Item"
        Me.ButtonEditItem.UseVisualStyleBackColor = True
        '
        'ButtonNewItem
        '
        Me.ButtonNewItem.Location = New System.Drawing.Point(1126, 27)
        Me.ButtonNewItem.Name = "ButtonNewItem"
        Me.ButtonNewItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonNewItem.TabIndex = 2
        Me.ButtonNewItem.Text = "New Item"
        Me.ButtonNewItem.UseVisualStyleBackColor = True
        '
        'ButtonExportToXML
        '
        Me.ButtonExportToXML.Location = New System.Drawing.Point(1126, 172)
        Me.ButtonExportToXML.Name = "ButtonExportToXML"
        Me.ButtonExportToXML.Size = New System.Drawing.Size(103, 23)
        Me.ButtonExportToXML.TabIndex = 7
        Me.ButtonExportToXML.Text = "Export to XML"
        Me.ButtonExportToXML.UseVisualStyleBackColor = True
        '
        'ComboBoxFilterColumn
        '
        Me.ComboBoxFilterColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterColumn.FormattingEnabled = True
        Me.ComboBoxFilterColumn.Items.AddRange(New Object() {"Name", "Start Date/Time", "End Date/Time", "Item Count", "Sample", "Date Created", "Comments"})
        Me.ComboBoxFilterColumn.Location = New System.Drawing.Point(906, 273)
        Me.ComboBoxFilterColumn.Name = "ComboBoxFilterColumn"
        Me.ComboBoxFilterColumn.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxFilterColumn.TabIndex = 9
        '
        'CheckBoxUseSearchFilter
        '
        Me.CheckBoxUseSearchFilter.AutoSize = True
        Me.CheckBoxUseSearchFilter.Location = New System.Drawing.Point(15, 300)
        Me.CheckBoxUseSearchFilter.Name = "CheckBoxUseSearchFilter"
        Me.CheckBoxUseSearchFilter.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxUseSearchFilter.TabIndex = 11
        Me.CheckBoxUseSearchFilter.Text = "Use search filter"
        Me.CheckBoxUseSearchFilter.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFilter
        '
        Me.TextBoxSearchFilter.Location = New System.Drawing.Point(84, 273)
        Me.TextBoxSearchFilter.Name = "TextBoxSearchFilter"
        Me.TextBoxSearchFilter.Size = New System.Drawing.Size(816, 20)
        Me.TextBoxSearchFilter.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 276)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Search filter:"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(1104, 273)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRefresh.TabIndex = 10
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'StatusStripListOfScheduleLists
        '
        Me.StatusStripListOfScheduleLists.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelListViewCount})
        Me.StatusStripListOfScheduleLists.Location = New System.Drawing.Point(0, 345)
        Me.StatusStripListOfScheduleLists.Name = "StatusStripListOfScheduleLists"
        Me.StatusStripListOfScheduleLists.Size = New System.Drawing.Size(1236, 22)
        Me.StatusStripListOfScheduleLists.TabIndex = 47
        Me.StatusStripListOfScheduleLists.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelListViewCount
        '
        Me.ToolStripStatusLabelListViewCount.Name = "ToolStripStatusLabelListViewCount"
        Me.ToolStripStatusLabelListViewCount.Size = New System.Drawing.Size(0, 17)
        '
        'CheckBoxSearchFilterIgnoreCase
        '
        Me.CheckBoxSearchFilterIgnoreCase.AutoSize = True
        Me.CheckBoxSearchFilterIgnoreCase.Location = New System.Drawing.Point(15, 323)
        Me.CheckBoxSearchFilterIgnoreCase.Name = "CheckBoxSearchFilterIgnoreCase"
        Me.CheckBoxSearchFilterIgnoreCase.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSearchFilterIgnoreCase.TabIndex = 48
        Me.CheckBoxSearchFilterIgnoreCase.Text = "Ignore case"
        Me.CheckBoxSearchFilterIgnoreCase.UseVisualStyleBackColor = True
        '
        'MenuStripFile
        '
        Me.MenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStripFile.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripFile.Name = "MenuStripFile"
        Me.MenuStripFile.Size = New System.Drawing.Size(1236, 24)
        Me.MenuStripFile.TabIndex = 49
        Me.MenuStripFile.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.OpenToolStripMenuItem.Text = "Open List"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SaveToolStripMenuItem.Text = "Save List"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ButtonReloadSamples
        '
        Me.ButtonReloadSamples.Location = New System.Drawing.Point(1126, 201)
        Me.ButtonReloadSamples.Name = "ButtonReloadSamples"
        Me.ButtonReloadSamples.Size = New System.Drawing.Size(103, 23)
        Me.ButtonReloadSamples.TabIndex = 72
        Me.ButtonReloadSamples.Text = "Reload Samples"
        Me.ButtonReloadSamples.UseVisualStyleBackColor = True
        '
        'FormListOfScheduleLists
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1236, 367)
        Me.Controls.Add(Me.ButtonReloadSamples)
        Me.Controls.Add(Me.MenuStripFile)
        Me.Controls.Add(Me.CheckBoxSearchFilterIgnoreCase)
        Me.Controls.Add(Me.StatusStripListOfScheduleLists)
        Me.Controls.Add(Me.CheckBoxUseSearchFilter)
        Me.Controls.Add(Me.TextBoxSearchFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonExportToXML)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.ButtonEditItem)
        Me.Controls.Add(Me.ButtonNewItem)
        Me.Controls.Add(Me.ButtonClearItems)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ListViewListOfScheduleLists)
        Me.Controls.Add(Me.ComboBoxFilterColumn)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormListOfScheduleLists"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormListOfScheduleLists"
        Me.StatusStripListOfScheduleLists.ResumeLayout(False)
        Me.StatusStripListOfScheduleLists.PerformLayout()
        Me.MenuStripFile.ResumeLayout(False)
        Me.MenuStripFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ListViewListOfScheduleLists As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderScheduleListName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListStartDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderScheduleListEndDateTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ButtonEditItem As System.Windows.Forms.Button
    Friend WithEvents ButtonNewItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderScheduleListIsSample As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListDateCreated As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonExportToXML As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxFilterColumn As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxUseSearchFilter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearchFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents StatusStripListOfScheduleLists As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelListViewCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnHeaderScheduleListVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxSearchFilterIgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStripFile As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonReloadSamples As System.Windows.Forms.Button
End Class
