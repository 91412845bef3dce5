<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScheduleList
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScheduleList))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ToolTipScheduleList = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonStartNow = New System.Windows.Forms.Button()
        Me.DateTimePickerStartTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.RadioButtonSelectStartTime = New System.Windows.Forms.RadioButton()
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed = New System.Windows.Forms.RadioButton()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.TextBoxScheduleListName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxScheduleListComments = New System.Windows.Forms.TextBox()
        Me.ButtonClearItems = New System.Windows.Forms.Button()
        Me.ButtonRemoveItems = New System.Windows.Forms.Button()
        Me.ButtonEditItem = New System.Windows.Forms.Button()
        Me.ButtonAddScheduleListItem = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonCreateItem = New System.Windows.Forms.Button()
        Me.ComboBoxScheduleListAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.ListViewListOfScheduleListItems = New System.Windows.Forms.ListView()
        Me.ColumnHeaderScheduleListID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderScheduleListItemItemName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonCopyItem = New System.Windows.Forms.Button()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 552)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(767, 22)
        Me.StatusStrip1.TabIndex = 25
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(573, 521)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 24
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(492, 521)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 23
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(767, 24)
        Me.ToolStripMenu.TabIndex = 28
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuSaveAs})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripMenuSaveAs
        '
        Me.ToolStripMenuSaveAs.Name = "ToolStripMenuSaveAs"
        Me.ToolStripMenuSaveAs.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripMenuSaveAs.Text = "Save As..."
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ButtonStartNow)
        Me.Panel1.Controls.Add(Me.DateTimePickerStartTime)
        Me.Panel1.Controls.Add(Me.DateTimePickerStartDate)
        Me.Panel1.Controls.Add(Me.RadioButtonSelectStartTime)
        Me.Panel1.Controls.Add(Me.RadioButtonStartTimeWhenPlayButtonIsPressed)
        Me.Panel1.Location = New System.Drawing.Point(81, 109)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(567, 100)
        Me.Panel1.TabIndex = 13
        '
        'ButtonStartNow
        '
        Me.ButtonStartNow.Enabled = False
        Me.ButtonStartNow.Location = New System.Drawing.Point(478, 60)
        Me.ButtonStartNow.Name = "ButtonStartNow"
        Me.ButtonStartNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStartNow.TabIndex = 13
        Me.ButtonStartNow.Text = "Now"
        Me.ButtonStartNow.UseVisualStyleBackColor = True
        '
        'DateTimePickerStartTime
        '
        Me.DateTimePickerStartTime.Enabled = False
        Me.DateTimePickerStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerStartTime.Location = New System.Drawing.Point(266, 62)
        Me.DateTimePickerStartTime.Name = "DateTimePickerStartTime"
        Me.DateTimePickerStartTime.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePickerStartTime.TabIndex = 12
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.Enabled = False
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(31, 62)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(229, 20)
        Me.DateTimePickerStartDate.TabIndex = 11
        '
        'RadioButtonSelectStartTime
        '
        Me.RadioButtonSelectStartTime.AutoSize = True
        Me.RadioButtonSelectStartTime.Location = New System.Drawing.Point(13, 35)
        Me.RadioButtonSelectStartTime.Name = "RadioButtonSelectStartTime"
        Me.RadioButtonSelectStartTime.Size = New System.Drawing.Size(100, 17)
        Me.RadioButtonSelectStartTime.TabIndex = 4
        Me.RadioButtonSelectStartTime.Text = "Select start time"
        Me.RadioButtonSelectStartTime.UseVisualStyleBackColor = True
        '
        'RadioButtonStartTimeWhenPlayButtonIsPressed
        '
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.AutoSize = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Checked = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Location = New System.Drawing.Point(13, 12)
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Name = "RadioButtonStartTimeWhenPlayButtonIsPressed"
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Size = New System.Drawing.Size(159, 17)
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.TabIndex = 1
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.TabStop = True
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.Text = "When play button is pressed"
        Me.RadioButtonStartTimeWhenPlayButtonIsPressed.UseVisualStyleBackColor = True
        '
        'LabelStartTime
        '
        Me.LabelStartTime.AutoSize = True
        Me.LabelStartTime.Location = New System.Drawing.Point(17, 121)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(54, 13)
        Me.LabelStartTime.TabIndex = 37
        Me.LabelStartTime.Text = "Start time:"
        '
        'TextBoxScheduleListName
        '
        Me.TextBoxScheduleListName.Location = New System.Drawing.Point(81, 29)
        Me.TextBoxScheduleListName.Name = "TextBoxScheduleListName"
        Me.TextBoxScheduleListName.Size = New System.Drawing.Size(567, 20)
        Me.TextBoxScheduleListName.TabIndex = 3
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(17, 32)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 35
        Me.LabelSoundName.Text = "Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 420)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Comments:"
        '
        'TextBoxScheduleListComments
        '
        Me.TextBoxScheduleListComments.Location = New System.Drawing.Point(81, 417)
        Me.TextBoxScheduleListComments.Multiline = True
        Me.TextBoxScheduleListComments.Name = "TextBoxScheduleListComments"
        Me.TextBoxScheduleListComments.Size = New System.Drawing.Size(567, 98)
        Me.TextBoxScheduleListComments.TabIndex = 22
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(655, 362)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 21
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(655, 333)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 20
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonEditItem
        '
        Me.ButtonEditItem.Location = New System.Drawing.Point(655, 275)
        Me.ButtonEditItem.Name = "ButtonEditItem"
        Me.ButtonEditItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonEditItem.TabIndex = 18
        Me.ButtonEditItem.Text = "Edit Item"
        Me.ButtonEditItem.UseVisualStyleBackColor = True
        '
        'ButtonAddScheduleListItem
        '
        Me.ButtonAddScheduleListItem.Location = New System.Drawing.Point(655, 246)
        Me.ButtonAddScheduleListItem.Name = "ButtonAddScheduleListItem"
        Me.ButtonAddScheduleListItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonAddScheduleListItem.TabIndex = 17
        Me.ButtonAddScheduleListItem.Text = "Add Item"
        Me.ButtonAddScheduleListItem.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 222)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Items:"
        '
        'ButtonCreateItem
        '
        Me.ButtonCreateItem.Location = New System.Drawing.Point(654, 217)
        Me.ButtonCreateItem.Name = "ButtonCreateItem"
        Me.ButtonCreateItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCreateItem.TabIndex = 16
        Me.ButtonCreateItem.Text = "Create Item"
        Me.ButtonCreateItem.UseVisualStyleBackColor = True
        '
        'ComboBoxScheduleListAuthor
        '
        Me.ComboBoxScheduleListAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleListAuthor.FormattingEnabled = True
        Me.ComboBoxScheduleListAuthor.Location = New System.Drawing.Point(81, 55)
        Me.ComboBoxScheduleListAuthor.Name = "ComboBoxScheduleListAuthor"
        Me.ComboBoxScheduleListAuthor.Size = New System.Drawing.Size(567, 21)
        Me.ComboBoxScheduleListAuthor.TabIndex = 6
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(17, 58)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 50
        Me.LabelAuthor.Text = "Author:"
        '
        'ListViewListOfScheduleListItems
        '
        Me.ListViewListOfScheduleListItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderScheduleListID, Me.ColumnHeaderScheduleListItemName, Me.ColumnHeaderScheduleListItemType, Me.ColumnHeaderScheduleListItemItemName})
        Me.ListViewListOfScheduleListItems.FullRowSelect = True
        Me.ListViewListOfScheduleListItems.Location = New System.Drawing.Point(81, 215)
        Me.ListViewListOfScheduleListItems.Name = "ListViewListOfScheduleListItems"
        Me.ListViewListOfScheduleListItems.Size = New System.Drawing.Size(567, 178)
        Me.ListViewListOfScheduleListItems.TabIndex = 15
        Me.ListViewListOfScheduleListItems.UseCompatibleStateImageBehavior = False
        Me.ListViewListOfScheduleListItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderScheduleListID
        '
        Me.ColumnHeaderScheduleListID.Text = "ID"
        Me.ColumnHeaderScheduleListID.Width = 50
        '
        'ColumnHeaderScheduleListItemName
        '
        Me.ColumnHeaderScheduleListItemName.Text = "Name"
        Me.ColumnHeaderScheduleListItemName.Width = 200
        '
        'ColumnHeaderScheduleListItemType
        '
        Me.ColumnHeaderScheduleListItemType.Text = "Type"
        Me.ColumnHeaderScheduleListItemType.Width = 140
        '
        'ColumnHeaderScheduleListItemItemName
        '
        Me.ColumnHeaderScheduleListItemItemName.Text = "Item Name"
        Me.ColumnHeaderScheduleListItemItemName.Width = 150
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(655, 304)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 19
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(81, 82)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(567, 21)
        Me.ComboBoxVersion.TabIndex = 103
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 102
        Me.Label7.Text = "Version:"
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(17, 394)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 104
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormScheduleList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 574)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.ListViewListOfScheduleListItems)
        Me.Controls.Add(Me.ComboBoxScheduleListAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.ButtonCreateItem)
        Me.Controls.Add(Me.ButtonClearItems)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ButtonEditItem)
        Me.Controls.Add(Me.ButtonAddScheduleListItem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxScheduleListComments)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LabelStartTime)
        Me.Controls.Add(Me.TextBoxScheduleListName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormScheduleList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormScheduleList"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ToolTipScheduleList As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSelectStartTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonStartTimeWhenPlayButtonIsPressed As System.Windows.Forms.RadioButton
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxScheduleListName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxScheduleListComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ButtonEditItem As System.Windows.Forms.Button
    Friend WithEvents ButtonAddScheduleListItem As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCreateItem As System.Windows.Forms.Button
    Friend WithEvents ComboBoxScheduleListAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents ListViewListOfScheduleListItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderScheduleListID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderScheduleListItemItemName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ButtonStartNow As System.Windows.Forms.Button
    Friend WithEvents DateTimePickerStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
