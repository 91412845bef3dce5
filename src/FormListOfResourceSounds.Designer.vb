<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormListOfResourceSounds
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListOfResourceSounds))
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStripListOfResourceSounds = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelListViewCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonViewItemDetails = New System.Windows.Forms.Button()
        Me.ButtonAddFile = New System.Windows.Forms.Button()
        Me.ButtonClearList = New System.Windows.Forms.Button()
        Me.ButtonRemoveItems = New System.Windows.Forms.Button()
        Me.ButtonAddFolder = New System.Windows.Forms.Button()
        Me.ListViewListOfResourceSounds = New System.Windows.Forms.ListView()
        Me.ColumnHeaderMediaFileObjectFileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderMediaFileObjectFolder = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderMediaFileObjectDuration = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CheckBoxSearchFilterIgnoreCase = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUseSearchFilter = New System.Windows.Forms.CheckBox()
        Me.TextBoxSearchFilter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxFilterColumn = New System.Windows.Forms.ComboBox()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonCopyItem = New System.Windows.Forms.Button()
        Me.StatusStripListOfResourceSounds.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(822, 298)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 27
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(741, 298)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 26
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'StatusStripListOfResourceSounds
        '
        Me.StatusStripListOfResourceSounds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelListViewCount})
        Me.StatusStripListOfResourceSounds.Location = New System.Drawing.Point(0, 353)
        Me.StatusStripListOfResourceSounds.Name = "StatusStripListOfResourceSounds"
        Me.StatusStripListOfResourceSounds.Size = New System.Drawing.Size(1222, 22)
        Me.StatusStripListOfResourceSounds.TabIndex = 28
        Me.StatusStripListOfResourceSounds.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelListViewCount
        '
        Me.ToolStripStatusLabelListViewCount.Name = "ToolStripStatusLabelListViewCount"
        Me.ToolStripStatusLabelListViewCount.Size = New System.Drawing.Size(0, 17)
        '
        'ButtonViewItemDetails
        '
        Me.ButtonViewItemDetails.Location = New System.Drawing.Point(724, 155)
        Me.ButtonViewItemDetails.Name = "ButtonViewItemDetails"
        Me.ButtonViewItemDetails.Size = New System.Drawing.Size(108, 23)
        Me.ButtonViewItemDetails.TabIndex = 34
        Me.ButtonViewItemDetails.Text = "View Item Details"
        Me.ButtonViewItemDetails.UseVisualStyleBackColor = True
        '
        'ButtonAddFile
        '
        Me.ButtonAddFile.Location = New System.Drawing.Point(724, 12)
        Me.ButtonAddFile.Name = "ButtonAddFile"
        Me.ButtonAddFile.Size = New System.Drawing.Size(108, 23)
        Me.ButtonAddFile.TabIndex = 33
        Me.ButtonAddFile.Text = "Add File"
        Me.ButtonAddFile.UseVisualStyleBackColor = True
        '
        'ButtonClearList
        '
        Me.ButtonClearList.Location = New System.Drawing.Point(724, 126)
        Me.ButtonClearList.Name = "ButtonClearList"
        Me.ButtonClearList.Size = New System.Drawing.Size(108, 23)
        Me.ButtonClearList.TabIndex = 32
        Me.ButtonClearList.Text = "Clear List"
        Me.ButtonClearList.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(724, 97)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(108, 23)
        Me.ButtonRemoveItems.TabIndex = 31
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonAddFolder
        '
        Me.ButtonAddFolder.Location = New System.Drawing.Point(724, 41)
        Me.ButtonAddFolder.Name = "ButtonAddFolder"
        Me.ButtonAddFolder.Size = New System.Drawing.Size(108, 23)
        Me.ButtonAddFolder.TabIndex = 30
        Me.ButtonAddFolder.Text = "Add Folder"
        Me.ButtonAddFolder.UseVisualStyleBackColor = True
        '
        'ListViewListOfResourceSounds
        '
        Me.ListViewListOfResourceSounds.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderMediaFileObjectFileName, Me.ColumnHeaderMediaFileObjectFolder, Me.ColumnHeaderMediaFileObjectDuration})
        Me.ListViewListOfResourceSounds.FullRowSelect = True
        Me.ListViewListOfResourceSounds.Location = New System.Drawing.Point(12, 12)
        Me.ListViewListOfResourceSounds.Name = "ListViewListOfResourceSounds"
        Me.ListViewListOfResourceSounds.Size = New System.Drawing.Size(885, 249)
        Me.ListViewListOfResourceSounds.TabIndex = 29
        Me.ListViewListOfResourceSounds.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfResourceSounds.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderMediaFileObjectFileName
        '
        Me.ColumnHeaderMediaFileObjectFileName.Text = "Filename"
        Me.ColumnHeaderMediaFileObjectFileName.Width = 300
        '
        'ColumnHeaderMediaFileObjectFolder
        '
        Me.ColumnHeaderMediaFileObjectFolder.Text = "Folder"
        Me.ColumnHeaderMediaFileObjectFolder.Width = 240
        '
        'ColumnHeaderMediaFileObjectDuration
        '
        Me.ColumnHeaderMediaFileObjectDuration.Text = "Duration"
        Me.ColumnHeaderMediaFileObjectDuration.Width = 120
        '
        'CheckBoxSearchFilterIgnoreCase
        '
        Me.CheckBoxSearchFilterIgnoreCase.AutoSize = True
        Me.CheckBoxSearchFilterIgnoreCase.Location = New System.Drawing.Point(12, 321)
        Me.CheckBoxSearchFilterIgnoreCase.Name = "CheckBoxSearchFilterIgnoreCase"
        Me.CheckBoxSearchFilterIgnoreCase.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSearchFilterIgnoreCase.TabIndex = 38
        Me.CheckBoxSearchFilterIgnoreCase.Text = "Ignore case"
        Me.CheckBoxSearchFilterIgnoreCase.UseVisualStyleBackColor = True
        '
        'CheckBoxUseSearchFilter
        '
        Me.CheckBoxUseSearchFilter.AutoSize = True
        Me.CheckBoxUseSearchFilter.Location = New System.Drawing.Point(12, 298)
        Me.CheckBoxUseSearchFilter.Name = "CheckBoxUseSearchFilter"
        Me.CheckBoxUseSearchFilter.Size = New System.Drawing.Size(102, 17)
        Me.CheckBoxUseSearchFilter.TabIndex = 36
        Me.CheckBoxUseSearchFilter.Text = "Use search filter"
        Me.CheckBoxUseSearchFilter.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFilter
        '
        Me.TextBoxSearchFilter.Location = New System.Drawing.Point(81, 271)
        Me.TextBoxSearchFilter.Name = "TextBoxSearchFilter"
        Me.TextBoxSearchFilter.Size = New System.Drawing.Size(509, 20)
        Me.TextBoxSearchFilter.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 271)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Search filter:"
        '
        'ComboBoxFilterColumn
        '
        Me.ComboBoxFilterColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterColumn.FormattingEnabled = True
        Me.ComboBoxFilterColumn.Location = New System.Drawing.Point(596, 271)
        Me.ComboBoxFilterColumn.Name = "ComboBoxFilterColumn"
        Me.ComboBoxFilterColumn.Size = New System.Drawing.Size(192, 21)
        Me.ComboBoxFilterColumn.TabIndex = 39
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(794, 271)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRefresh.TabIndex = 40
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(724, 68)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(108, 23)
        Me.ButtonCopyItem.TabIndex = 41
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'FormListOfResourceSounds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1222, 375)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.ComboBoxFilterColumn)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.CheckBoxSearchFilterIgnoreCase)
        Me.Controls.Add(Me.CheckBoxUseSearchFilter)
        Me.Controls.Add(Me.TextBoxSearchFilter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonViewItemDetails)
        Me.Controls.Add(Me.ButtonAddFile)
        Me.Controls.Add(Me.ButtonClearList)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ButtonAddFolder)
        Me.Controls.Add(Me.ListViewListOfResourceSounds)
        Me.Controls.Add(Me.StatusStripListOfResourceSounds)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormListOfResourceSounds"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.StatusStripListOfResourceSounds.ResumeLayout(False)
        Me.StatusStripListOfResourceSounds.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStripListOfResourceSounds As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelListViewCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonViewItemDetails As System.Windows.Forms.Button
    Friend WithEvents ButtonAddFile As System.Windows.Forms.Button
    Friend WithEvents ButtonClearList As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ButtonAddFolder As System.Windows.Forms.Button
    Friend WithEvents ListViewListOfResourceSounds As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderMediaFileObjectFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderMediaFileObjectFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderMediaFileObjectDuration As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxSearchFilterIgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUseSearchFilter As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSearchFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFilterColumn As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
End Class
