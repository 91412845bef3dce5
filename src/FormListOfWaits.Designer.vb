<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListOfWaits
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListOfWaits))
        Me.ListViewListOfWaits = New System.Windows.Forms.ListView()
        Me.ColumnHeaderWaitName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWaitAuthor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWaitVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWaitSecondsValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWait24HourValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWait24HourIsSample = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWaitDateCreated = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderWaitComments = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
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
        Me.StatusStripListOfWaits = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelListViewCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CheckBoxSearchFilterIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStripFile = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ButtonReloadSamples = New System.Windows.Forms.Button()
        Me.StatusStripListOfWaits.SuspendLayout()
        Me.MenuStripFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListViewListOfWaits
        '
        Me.ListViewListOfWaits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderWaitName, Me.ColumnHeaderWaitAuthor, Me.ColumnHeaderWaitVersion, Me.ColumnHeaderWaitSecondsValue, Me.ColumnHeaderWait24HourValue, Me.ColumnHeaderWait24HourIsSample, Me.ColumnHeaderWaitDateCreated, Me.ColumnHeaderWaitComments})
        Me.ListViewListOfWaits.Location = New System.Drawing.Point(12, 29)
        Me.ListViewListOfWaits.Name = "ListViewListOfWaits"
        Me.ListViewListOfWaits.Size = New System.Drawing.Size(1095, 237)
        Me.ListViewListOfWaits.TabIndex = 1
        Me.ListViewListOfWaits.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfWaits.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderWaitName
        '
        Me.ColumnHeaderWaitName.Text = "Name"
        Me.ColumnHeaderWaitName.Width = 200
        '
        'ColumnHeaderWaitAuthor
        '
        Me.ColumnHeaderWaitAuthor.Text = "Author"
        Me.ColumnHeaderWaitAuthor.Width = 120
        '
        'ColumnHeaderWaitVersion
        '
        Me.ColumnHeaderWaitVersion.Text = "Version"
        Me.ColumnHeaderWaitVersion.Width = 80
        '
        'ColumnHeaderWaitSecondsValue
        '
        Me.ColumnHeaderWaitSecondsValue.Text = "Second Value"
        Me.ColumnHeaderWaitSecondsValue.Width = 150
        '
        'ColumnHeaderWait24HourValue
        '
        Me.ColumnHeaderWait24HourValue.Text = "24 Hour Value"
        Me.ColumnHeaderWait24HourValue.Width = 150
        '
        'ColumnHeaderWait24HourIsSample
        '
        Me.ColumnHeaderWait24HourIsSample.Text = "Sample"
        '
        'ColumnHeaderWaitDateCreated
        '
        Me.ColumnHeaderWaitDateCreated.Text = "Date Created"
        Me.ColumnHeaderWaitDateCreated.Width = 162
        '
        'ColumnHeaderWaitComments
        '
        Me.ColumnHeaderWaitComments.Text = "Comments"
        Me.ColumnHeaderWaitComments.Width = 180
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(938, 145)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 6
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(938, 116)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 5
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(938, 87)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 4
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ButtonEditItem
        '
        Me.ButtonEditItem.Location = New System.Drawing.Point(938, 58)
        Me.ButtonEditItem.Name = "ButtonEditItem"
        Me.ButtonEditItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonEditItem.TabIndex = 3
        Me.ButtonEditItem.Text = "Edit Item"
        Me.ButtonEditItem.UseVisualStyleBackColor = True
        '
        'ButtonNewItem
        '
        Me.ButtonNewItem.Location = New System.Drawing.Point(938, 29)
        Me.ButtonNewItem.Name = "ButtonNewItem"
        Me.ButtonNewItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonNewItem.TabIndex = 2
        Me.ButtonNewItem.Text = "New Item"
        Me.ButtonNewItem.UseVisualStyleBackColor = True
        '
        'ButtonExportToXML
        '
        Me.ButtonExportToXML.Location = New System.Drawing.Point(938, 174)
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
        Me.ComboBoxFilterColumn.Items.AddRange(New Object() {"Name", "Second Value", "24 Hour Value", "Sample", "Date Created", "Comments"})
        Me.ComboBoxFilterColumn.Location = New System.Drawing.Point(806, 272)
        Me.ComboBoxFilterColumn.Name = "ComboBoxFilterColumn"
        Me.ComboBoxFilterColumn.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxFilterColumn.TabIndex = 9
        '
        'CheckBoxUseSearchFilter
        '
        Me.CheckBoxUseSearchFilter.AutoSize = True
        Me.CheckBoxUseSearchFilter.Location = New System.Drawing.Point(14, 299)
        Me.CheckBoxUseSearchFilter.Name = "CheckBoxUseSearchFilter"
        Me.CheckBoxUseSearchFilter.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxUseSearchFilter.TabIndex = 11
        Me.CheckBoxUseSearchFilter.Text = "Use search filter"
        Me.CheckBoxUseSearchFilter.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFilter
        '
        Me.TextBoxSearchFilter.Location = New System.Drawing.Point(83, 272)
        Me.TextBoxSearchFilter.Name = "TextBoxSearchFilter"
        Me.TextBoxSearchFilter.Size = New System.Drawing.Size(717, 20)
        Me.TextBoxSearchFilter.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 275)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Search filter:"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(1004, 272)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRefresh.TabIndex = 10
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(1032, 299)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 13
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(951, 299)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 12
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'StatusStripListOfWaits
        '
        Me.StatusStripListOfWaits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelListViewCount})
        Me.StatusStripListOfWaits.Location = New System.Drawing.Point(0, 344)
        Me.StatusStripListOfWaits.Name = "StatusStripListOfWaits"
        Me.StatusStripListOfWaits.Size = New System.Drawing.Size(1083, 22)
        Me.StatusStripListOfWaits.TabIndex = 68
        Me.StatusStripListOfWaits.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelListViewCount
        '
        Me.ToolStripStatusLabelListViewCount.Name = "ToolStripStatusLabelListViewCount"
        Me.ToolStripStatusLabelListViewCount.Size = New System.Drawing.Size(0, 17)
        '
        'CheckBoxSearchFilterIgnoreCase
        '
        Me.CheckBoxSearchFilterIgnoreCase.AutoSize = True
        Me.CheckBoxSearchFilterIgnoreCase.Location = New System.Drawing.Point(14, 322)
        Me.CheckBoxSearchFilterIgnoreCase.Name = "CheckBoxSearchFilterIgnoreCase"
        Me.CheckBoxSearchFilterIgnoreCase.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSearchFilterIgnoreCase.TabIndex = 69
        Me.CheckBoxSearchFilterIgnoreCase.Text = "Ignore case"
        Me.CheckBoxSearchFilterIgnoreCase.UseVisualStyleBackColor = True
        '
        'MenuStripFile
        '
        Me.MenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStripFile.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripFile.Name = "MenuStripFile"
        Me.MenuStripFile.Size = New System.Drawing.Size(1083, 24)
        Me.MenuStripFile.TabIndex = 70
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
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "Open List"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Save List"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ButtonReloadSamples
        '
        Me.ButtonReloadSamples.Location = New System.Drawing.Point(938, 203)
        Me.ButtonReloadSamples.Name = "ButtonReloadSamples"
        Me.ButtonReloadSamples.Size = New System.Drawing.Size(103, 23)
        Me.ButtonReloadSamples.TabIndex = 71
        Me.ButtonReloadSamples.Text = "Reload Samples"
        Me.ButtonReloadSamples.UseVisualStyleBackColor = True
        '
        'FormListOfWaits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1083, 366)
        Me.Controls.Add(Me.ButtonReloadSamples)
        Me.Controls.Add(Me.MenuStripFile)
        Me.Controls.Add(Me.CheckBoxSearchFilterIgnoreCase)
        Me.Controls.Add(Me.StatusStripListOfWaits)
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
        Me.Controls.Add(Me.ListViewListOfWaits)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormListOfWaits"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormListOfWaits"
        Me.StatusStripListOfWaits.ResumeLayout(False)
        Me.StatusStripListOfWaits.PerformLayout()
        Me.MenuStripFile.ResumeLayout(False)
        Me.MenuStripFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListViewListOfWaits As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderWaitName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderWaitSecondsValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderWait24HourValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ButtonEditItem As System.Windows.Forms.Button
    Friend WithEvents ButtonNewItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderWait24HourIsSample As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderWaitComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderWaitDateCreated As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonExportToXML As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxFilterColumn As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxUseSearchFilter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearchFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents StatusStripListOfWaits As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelListViewCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ColumnHeaderWaitVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderWaitAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxSearchFilterIgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuStripFile As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonReloadSamples As System.Windows.Forms.Button
End Class
