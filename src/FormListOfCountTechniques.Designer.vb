<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListOfCountTechniques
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
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStripFile = New System.Windows.Forms.MenuStrip()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.CheckBoxSearchFilterIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.ToolStripStatusLabelListViewCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripListOfDreamScripts = New System.Windows.Forms.StatusStrip()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ComboBoxFilterColumn = New System.Windows.Forms.ComboBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonExportToXML = New System.Windows.Forms.Button()
        Me.ButtonCopyItem = New System.Windows.Forms.Button()
        Me.ColumnHeaderDreamScriptName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDreamScriptAuthor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CheckBoxUseSearchFilter = New System.Windows.Forms.CheckBox()
        Me.TextBoxSearchFilter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ColumnHeaderDreamScriptVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ColumnHeaderDreamScriptIsSample = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonEditItem = New System.Windows.Forms.Button()
        Me.ColumnHeaderDreamScriptComments = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonNewItem = New System.Windows.Forms.Button()
        Me.ButtonClearItems = New System.Windows.Forms.Button()
        Me.ButtonRemoveItems = New System.Windows.Forms.Button()
        Me.ColumnHeaderDreamScriptDateCreated = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ListViewListOfCountTechniques = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDreamScriptStartCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDreamScriptEndCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonReloadSamples = New System.Windows.Forms.Button()
        Me.MenuStripFile.SuspendLayout()
        Me.StatusStripListOfDreamScripts.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "Open List"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Save List"
        '
        'MenuStripFile
        '
        Me.MenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStripFile.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripFile.Name = "MenuStripFile"
        Me.MenuStripFile.Size = New System.Drawing.Size(1256, 24)
        Me.MenuStripFile.TabIndex = 52
        Me.MenuStripFile.Text = "MenuStrip1"
        '
        'CheckBoxSearchFilterIgnoreCase
        '
        Me.CheckBoxSearchFilterIgnoreCase.AutoSize = True
        Me.CheckBoxSearchFilterIgnoreCase.Location = New System.Drawing.Point(15, 320)
        Me.CheckBoxSearchFilterIgnoreCase.Name = "CheckBoxSearchFilterIgnoreCase"
        Me.CheckBoxSearchFilterIgnoreCase.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSearchFilterIgnoreCase.TabIndex = 51
        Me.CheckBoxSearchFilterIgnoreCase.Text = "Ignore case"
        Me.CheckBoxSearchFilterIgnoreCase.UseVisualStyleBackColor = True
        '
        'ToolStripStatusLabelListViewCount
        '
        Me.ToolStripStatusLabelListViewCount.Name = "ToolStripStatusLabelListViewCount"
        Me.ToolStripStatusLabelListViewCount.Size = New System.Drawing.Size(0, 17)
        '
        'StatusStripListOfDreamScripts
        '
        Me.StatusStripListOfDreamScripts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelListViewCount})
        Me.StatusStripListOfDreamScripts.Location = New System.Drawing.Point(0, 347)
        Me.StatusStripListOfDreamScripts.Name = "StatusStripListOfDreamScripts"
        Me.StatusStripListOfDreamScripts.Size = New System.Drawing.Size(1256, 22)
        Me.StatusStripListOfDreamScripts.TabIndex = 50
        Me.StatusStripListOfDreamScripts.Text = "StatusStrip1"
        '
        'ComboBoxFilterColumn
        '
        Me.ComboBoxFilterColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterColumn.FormattingEnabled = True
        Me.ComboBoxFilterColumn.Items.AddRange(New Object() {"Name", "Author", "Category", "Sample", "Date Created", "Comments"})
        Me.ComboBoxFilterColumn.Location = New System.Drawing.Point(766, 272)
        Me.ComboBoxFilterColumn.Name = "ComboBoxFilterColumn"
        Me.ComboBoxFilterColumn.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxFilterColumn.TabIndex = 44
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(992, 298)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 48
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonExportToXML
        '
        Me.ButtonExportToXML.Location = New System.Drawing.Point(1072, 172)
        Me.ButtonExportToXML.Name = "ButtonExportToXML"
        Me.ButtonExportToXML.Size = New System.Drawing.Size(103, 23)
        Me.ButtonExportToXML.TabIndex = 42
        Me.ButtonExportToXML.Text = "Export to XML"
        Me.ButtonExportToXML.UseVisualStyleBackColor = True
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(1072, 85)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 39
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ColumnHeaderDreamScriptName
        '
        Me.ColumnHeaderDreamScriptName.Text = "Name"
        Me.ColumnHeaderDreamScriptName.Width = 255
        '
        'ColumnHeaderDreamScriptAuthor
        '
        Me.ColumnHeaderDreamScriptAuthor.Text = "Author"
        Me.ColumnHeaderDreamScriptAuthor.Width = 120
        '
        'CheckBoxUseSearchFilter
        '
        Me.CheckBoxUseSearchFilter.AutoSize = True
        Me.CheckBoxUseSearchFilter.Location = New System.Drawing.Point(15, 297)
        Me.CheckBoxUseSearchFilter.Name = "CheckBoxUseSearchFilter"
        Me.CheckBoxUseSearchFilter.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxUseSearchFilter.TabIndex = 46
        Me.CheckBoxUseSearchFilter.Text = "Use search filter"
        Me.CheckBoxUseSearchFilter.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFilter
        '
        Me.TextBoxSearchFilter.Location = New System.Drawing.Point(84, 272)
        Me.TextBoxSearchFilter.Name = "TextBoxSearchFilter"
        Me.TextBoxSearchFilter.Size = New System.Drawing.Size(676, 20)
        Me.TextBoxSearchFilter.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 274)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Search filter:"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(964, 272)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRefresh.TabIndex = 45
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ColumnHeaderDreamScriptVersion
        '
        Me.ColumnHeaderDreamScriptVersion.Text = "Version"
        Me.ColumnHeaderDreamScriptVersion.Width = 80
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(911, 298)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 47
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ColumnHeaderDreamScriptIsSample
        '
        Me.ColumnHeaderDreamScriptIsSample.DisplayIndex = 5
        Me.ColumnHeaderDreamScriptIsSample.Text = "Sample"
        '
        'ButtonEditItem
        '
        Me.ButtonEditItem.Location = New System.Drawing.Point(1072, 56)
        Me.ButtonEditItem.Name = "ButtonEditItem"
        Me.ButtonEditItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonEditItem.TabIndex = 38
        Me.ButtonEditItem.Text = "Edit Item"
        Me.ButtonEditItem.UseVisualStyleBackColor = True
        '
        'ColumnHeaderDreamScriptComments
        '
        Me.ColumnHeaderDreamScriptComments.DisplayIndex = 7
        Me.ColumnHeaderDreamScriptComments.Text = "Comments"
        Me.ColumnHeaderDreamScriptComments.Width = 180
        '
        'ButtonNewItem
        '
        Me.ButtonNewItem.Location = New System.Drawing.Point(1072, 27)
        Me.ButtonNewItem.Name = "ButtonNewItem"
        Me.ButtonNewItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonNewItem.TabIndex = 37
        Me.ButtonNewItem.Text = "New Item"
        Me.ButtonNewItem.UseVisualStyleBackColor = True
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(1072, 143)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 41
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(1072, 114)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 40
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ColumnHeaderDreamScriptDateCreated
        '
        Me.ColumnHeaderDreamScriptDateCreated.DisplayIndex = 6
        Me.ColumnHeaderDreamScriptDateCreated.Text = "Date Created"
        Me.ColumnHeaderDreamScriptDateCreated.Width = 162
        '
        'ListViewListOfCountTechniques
        '
        Me.ListViewListOfCountTechniques.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDreamScriptName, Me.ColumnHeaderDreamScriptAuthor, Me.ColumnHeaderDreamScriptVersion, Me.ColumnHeaderDreamScriptIsSample, Me.ColumnHeaderDreamScriptDateCreated, Me.ColumnHeaderDreamScriptComments, Me.ColumnHeaderDreamScriptStartCount, Me.ColumnHeaderDreamScriptEndCount})
        Me.ListViewListOfCountTechniques.Location = New System.Drawing.Point(12, 27)
        Me.ListViewListOfCountTechniques.Name = "ListViewListOfCountTechniques"
        Me.ListViewListOfCountTechniques.Size = New System.Drawing.Size(1055, 237)
        Me.ListViewListOfCountTechniques.TabIndex = 36
        Me.ListViewListOfCountTechniques.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfCountTechniques.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDreamScriptStartCount
        '
        Me.ColumnHeaderDreamScriptStartCount.DisplayIndex = 3
        Me.ColumnHeaderDreamScriptStartCount.Text = "Start count"
        Me.ColumnHeaderDreamScriptStartCount.Width = 80
        '
        'ColumnHeaderDreamScriptEndCount
        '
        Me.ColumnHeaderDreamScriptEndCount.DisplayIndex = 4
        Me.ColumnHeaderDreamScriptEndCount.Text = "End count"
        Me.ColumnHeaderDreamScriptEndCount.Width = 80
        '
        'ButtonReloadSamples
        '
        Me.ButtonReloadSamples.Location = New System.Drawing.Point(1073, 201)
        Me.ButtonReloadSamples.Name = "ButtonReloadSamples"
        Me.ButtonReloadSamples.Size = New System.Drawing.Size(103, 23)
        Me.ButtonReloadSamples.TabIndex = 72
        Me.ButtonReloadSamples.Text = "Reload Samples"
        Me.ButtonReloadSamples.UseVisualStyleBackColor = True
        '
        'FormListOfCountTechniques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1256, 369)
        Me.Controls.Add(Me.ButtonReloadSamples)
        Me.Controls.Add(Me.MenuStripFile)
        Me.Controls.Add(Me.CheckBoxSearchFilterIgnoreCase)
        Me.Controls.Add(Me.StatusStripListOfDreamScripts)
        Me.Controls.Add(Me.ComboBoxFilterColumn)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonExportToXML)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.CheckBoxUseSearchFilter)
        Me.Controls.Add(Me.TextBoxSearchFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonEditItem)
        Me.Controls.Add(Me.ButtonNewItem)
        Me.Controls.Add(Me.ButtonClearItems)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ListViewListOfCountTechniques)
        Me.Name = "FormListOfCountTechniques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormListOfCountTechniques"
        Me.MenuStripFile.ResumeLayout(False)
        Me.MenuStripFile.PerformLayout()
        Me.StatusStripListOfDreamScripts.ResumeLayout(False)
        Me.StatusStripListOfDreamScripts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStripFile As System.Windows.Forms.MenuStrip
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBoxSearchFilterIgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripStatusLabelListViewCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStripListOfDreamScripts As System.Windows.Forms.StatusStrip
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxFilterColumn As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonExportToXML As System.Windows.Forms.Button
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDreamScriptName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDreamScriptAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxUseSearchFilter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearchFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDreamScriptVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDreamScriptIsSample As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonEditItem As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDreamScriptComments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonNewItem As System.Windows.Forms.Button
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDreamScriptDateCreated As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewListOfCountTechniques As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderDreamScriptStartCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDreamScriptEndCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonReloadSamples As System.Windows.Forms.Button
End Class
