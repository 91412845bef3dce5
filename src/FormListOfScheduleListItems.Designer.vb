<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListOfScheduleListItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListOfScheduleListItems))
        Me.ListViewListOfScheduleListItems = New System.Windows.Forms.ListView()
        Me.ColumnHeaderScheduleListItemName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemAuthor = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemVersion = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemType = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemItemName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemIsSample = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemDateCreated = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderScheduleListItemComments = New System.Windows.Forms.ColumnHeader()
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
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.StatusStripListOfScheduleListItems = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelListViewCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CheckBoxSearchFilterIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStripFile = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ButtonReloadSamples = New System.Windows.Forms.Button()
        Me.StatusStripListOfScheduleListItems.SuspendLayout()
        Me.MenuStripFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListViewListOfScheduleListItems
        '
        Me.ListViewListOfScheduleListItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderScheduleListItemName, Me.ColumnHeaderScheduleListItemAuthor, Me.ColumnHeaderScheduleListItemVersion, Me.ColumnHeaderScheduleListItemType, Me.ColumnHeaderScheduleListItemItemName, Me.ColumnHeaderScheduleListItemIsSample, Me.ColumnHeaderScheduleListItemDateCreated, Me.ColumnHeaderScheduleListItemComments})
        Me.ListViewListOfScheduleListItems.Location = New System.Drawing.Point(12, 28)
        Me.ListViewListOfScheduleListItems.Name = "ListViewListOfScheduleListItems"
        Me.ListViewListOfScheduleListItems.Size = New System.Drawing.Size(1195, 237)
        Me.ListViewListOfScheduleListItems.TabIndex = 1
        Me.ListViewListOfScheduleListItems.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfScheduleListItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderScheduleListItemName
        '
        Me.ColumnHeaderScheduleListItemName.Text = "Name"
        Me.ColumnHeaderScheduleListItemName.Width = 200
        '
        'ColumnHeaderScheduleListItemAuthor
        '
        Me.ColumnHeaderScheduleListItemAuthor.Text = "Author"
        Me.ColumnHeaderScheduleListItemAuthor.Width = 120
        '
        'ColumnHeaderScheduleListItemVersion
        '
        Me.ColumnHeaderScheduleListItemVersion.Text = "Version"
        Me.ColumnHeaderScheduleListItemVersion.Width = 80
        '
        'ColumnHeaderScheduleListItemType
        '
        Me.ColumnHeaderScheduleListItemType.Text = "Type"
        Me.ColumnHeaderScheduleListItemType.Width = 120
        '
        'ColumnHeaderScheduleListItemItemName
        '
        Me.ColumnHeaderScheduleListItemItemName.Text = "Item Name"
        Me.ColumnHeaderScheduleListItemItemName.Width = 180
        '
        'ColumnHeaderScheduleListItemIsSample
        '
        Me.ColumnHeaderScheduleListItemIsSample.Text = "Sample"
        '
        'ColumnHeaderScheduleListItemDateCreated
        '
        Me.ColumnHeaderScheduleListItemDateCreated.Text = "Date Created"
        Me.ColumnHeaderScheduleListItemDateCreated.Width = 162
        '
        'ColumnHeaderScheduleListItemComments
        '
        Me.ColumnHeaderScheduleListItemComments.Text = "Comments"
        Me.ColumnHeaderScheduleListItemComments.Width = 180
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(930, 142)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 6
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(930, 113)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 5
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(930, 86)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 4
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ButtonEditItem
        '
        Me.ButtonEditItem.Location = New System.Drawing.Point(930, 57)
        Me.ButtonEditItem.Name = "ButtonEditItem"
        Me.ButtonEditItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonEditItem.TabIndex = 3
        Me.ButtonEditItem.Text = "Edit Item"
        Me.ButtonEditItem.UseVisualStyleBackColor = True
        '
        'ButtonNewItem
        '
        Me.ButtonNewItem.Location = New System.Drawing.Point(930, 28)
        Me.ButtonNewItem.Name = "ButtonNewItem"
        Me.ButtonNewItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonNewItem.TabIndex = 2
        Me.ButtonNewItem.Text = "New Item"
        Me.ButtonNewItem.UseVisualStyleBackColor = True
        '
        'ButtonExportToXML
        '
        Me.ButtonExportToXML.Location = New System.Drawing.Point(930, 171)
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
        Me.ComboBoxFilterColumn.Items.AddRange(New Object() {"Name", "Type", "Item Name", "Sample", "Date Created", "Comments"})
        Me.ComboBoxFilterColumn.Location = New System.Drawing.Point(906, 273)
        Me.ComboBoxFilterColumn.Name = "ComboBoxFilterColumn"
        Me.ComboBoxFilterColumn.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxFilterColumn.TabIndex = 9
        '
        'CheckBoxUseSearchFilter
        '
        Me.CheckBoxUseSearchFilter.AutoSize = True
        Me.CheckBoxUseSearchFilter.Location = New System.Drawing.Point(14, 298)
        Me.CheckBoxUseSearchFilter.Name = "CheckBoxUseSearchFilter"
        Me.CheckBoxUseSearchFilter.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxUseSearchFilter.TabIndex = 11
        Me.CheckBoxUseSearchFilter.Text = "Use search filter"
        Me.CheckBoxUseSearchFilter.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFilter
        '
        Me.TextBoxSearchFilter.Location = New System.Drawing.Point(83, 273)
        Me.TextBoxSearchFilter.Name = "TextBoxSearchFilter"
        Me.TextBoxSearchFilter.Size = New System.Drawing.Size(817, 20)
        Me.TextBoxSearchFilter.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 274)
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
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(1132, 298)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 13
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(1051, 298)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 12
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'StatusStripListOfScheduleListItems
        '
        Me.StatusStripListOfScheduleListItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelListViewCount})
        Me.StatusStripListOfScheduleListItems.Location = New System.Drawing.Point(0, 345)
        Me.StatusStripListOfScheduleListItems.Name = "StatusStripListOfScheduleListItems"
        Me.StatusStripListOfScheduleListItems.Size = New System.Drawing.Size(1282, 22)
        Me.StatusStripListOfScheduleListItems.TabIndex = 47
        Me.StatusStripListOfScheduleListItems.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelListViewCount
        '
        Me.ToolStripStatusLabelListViewCount.Name = "ToolStripStatusLabelListViewCount"
        Me.ToolStripStatusLabelListViewCount.Size = New System.Drawing.Size(0, 17)
        '
        'CheckBoxSearchFilterIgnoreCase
        '
        Me.CheckBoxSearchFilterIgnoreCase.AutoSize = True
        Me.CheckBoxSearchFilterIgnoreCase.Location = New System.Drawing.Point(14, 321)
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
        Me.MenuStripFile.Size = New System.Drawing.Size(1282, 24)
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
        Me.ButtonReloadSamples.Location = New System.Drawing.Point(930, 200)
        Me.ButtonReloadSamples.Name = "ButtonReloadSamples"
        Me.ButtonReloadSamples.Size = New System.Drawing.Size(103, 23)
        Me.ButtonReloadSamples.TabIndex = 72
        Me.ButtonReloadSamples.Text = "Reload Samples"
        Me.ButtonReloadSamples.UseVisualStyleBackColor = True
        '
        'FormListOfScheduleListItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1282, 367)
        Me.Controls.Add(Me.ButtonReloadSamples)
        Me.Controls.Add(Me.MenuStripFile)
        Me.Controls.Add(Me.CheckBoxSearchFilterIgnoreCase)
        Me.Controls.Add(Me.StatusStripListOfScheduleListItems)
        Me.Controls.Add(Me.ComboBoxFilterColumn)
        Me.Controls.Add(Me.CheckBoxUseSearchFilter)
        Me.Controls.Add(Me.TextBoxSearchFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonExportToXML)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.ButtonEditItem)
        Me.Controls.Add(Me.ButtonNewItem)
        Me.Controls.Add(Me.ButtonClearItems)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ListViewListOfScheduleListItems)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormListOfScheduleListItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormScheduleListItems"
        Me.StatusStripListOfScheduleListItems.ResumeLayout(False)
        Me.StatusStripListOfScheduleListItems.PerformLayout()
        Me.MenuStripFile.ResumeLayout(False)
        Me.MenuStripFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListViewListOfScheduleListItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderScheduleListItemName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemItemName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ButtonEditItem As System.Windows.Forms.Button
    Friend WithEvents ButtonNewItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderScheduleListItemIsSample As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemDateCreated As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonExportToXML As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxFilterColumn As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxUseSearchFilter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearchFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents StatusStripListOfScheduleListItems As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelListViewCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnHeaderScheduleListItemVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxSearchFilterIgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStripFile As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonReloadSamples As Button
End Class
