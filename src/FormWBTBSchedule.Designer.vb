<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWBTBSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWBTBSchedule))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.DateTimePickerStartTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxSleepFor = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ToolTipWBTBSchedule = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.PanelItem = New System.Windows.Forms.Panel()
        Me.RadioButtonPlayContinously = New System.Windows.Forms.RadioButton()
        Me.RadioPlayFor24HourFormat = New System.Windows.Forms.RadioButton()
        Me.LabelPlayFor24HourFormat = New System.Windows.Forms.Label()
        Me.TextBoxPlayFor24HourFormat = New System.Windows.Forms.TextBox()
        Me.RadioPlayForXSeconds = New System.Windows.Forms.RadioButton()
        Me.LabelPlayForXSeconds = New System.Windows.Forms.Label()
        Me.TextBoxPlayForXSeconds = New System.Windows.Forms.TextBox()
        Me.RadioButtonPlayXTimes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPlayOnce = New System.Windows.Forms.RadioButton()
        Me.LabelRepeatXTimes = New System.Windows.Forms.Label()
        Me.TextBoxRepeatXTimes = New System.Windows.Forms.TextBox()
        Me.ComboBoxItem = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxItemType = New System.Windows.Forms.ComboBox()
        Me.LabelScheduleListItemType = New System.Windows.Forms.Label()
        Me.ButtonNow = New System.Windows.Forms.Button()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.PanelItem.SuspendLayout()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 524)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(665, 22)
        Me.StatusStrip1.TabIndex = 21
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(89, 58)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(559, 21)
        Me.ComboBoxAuthor.TabIndex = 3
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(12, 61)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 56
        Me.LabelAuthor.Text = "Author:"
        '
        'LabelStartTime
        '
        Me.LabelStartTime.AutoSize = True
        Me.LabelStartTime.Location = New System.Drawing.Point(12, 115)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(66, 13)
        Me.LabelStartTime.TabIndex = 55
        Me.LabelStartTime.Text = "Time to bed:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(89, 32)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(559, 20)
        Me.TextBoxName.TabIndex = 1
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(12, 35)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 54
        Me.LabelSoundName.Text = "Name:"
        '
        'DateTimePickerStartTime
        '
        Me.DateTimePickerStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerStartTime.Location = New System.Drawing.Point(332, 112)
        Me.DateTimePickerStartTime.Name = "DateTimePickerStartTime"
        Me.DateTimePickerStartTime.Size = New System.Drawing.Size(235, 20)
        Me.DateTimePickerStartTime.TabIndex = 7
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(89, 112)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(237, 20)
        Me.DateTimePickerStartDate.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Wake up item:"
        '
        'TextBoxSleepFor
        '
        Me.TextBoxSleepFor.Location = New System.Drawing.Point(89, 138)
        Me.TextBoxSleepFor.Name = "TextBoxSleepFor"
        Me.TextBoxSleepFor.Size = New System.Drawing.Size(559, 20)
        Me.TextBoxSleepFor.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Sleep for:"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(572, 492)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 20
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(491, 492)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 19
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 391)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Comments:"
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(88, 388)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(559, 98)
        Me.TextBoxComments.TabIndex = 18
        '
        'PanelItem
        '
        Me.PanelItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelItem.Controls.Add(Me.RadioButtonPlayContinously)
        Me.PanelItem.Controls.Add(Me.RadioPlayFor24HourFormat)
        Me.PanelItem.Controls.Add(Me.LabelPlayFor24HourFormat)
        Me.PanelItem.Controls.Add(Me.TextBoxPlayFor24HourFormat)
        Me.PanelItem.Controls.Add(Me.RadioPlayForXSeconds)
        Me.PanelItem.Controls.Add(Me.LabelPlayForXSeconds)
        Me.PanelItem.Controls.Add(Me.TextBoxPlayForXSeconds)
        Me.PanelItem.Controls.Add(Me.RadioButtonPlayXTimes)
        Me.PanelItem.Controls.Add(Me.RadioButtonPlayOnce)
        Me.PanelItem.Controls.Add(Me.LabelRepeatXTimes)
        Me.PanelItem.Controls.Add(Me.TextBoxRepeatXTimes)
        Me.PanelItem.Controls.Add(Me.ComboBoxItem)
        Me.PanelItem.Controls.Add(Me.Label1)
        Me.PanelItem.Controls.Add(Me.ComboBoxItemType)
        Me.PanelItem.Controls.Add(Me.LabelScheduleListItemType)
        Me.PanelItem.Location = New System.Drawing.Point(88, 164)
        Me.PanelItem.Name = "PanelItem"
        Me.PanelItem.Size = New System.Drawing.Size(560, 198)
        Me.PanelItem.TabIndex = 12
        '
        'RadioButtonPlayContinously
        '
        Me.RadioButtonPlayContinously.AutoSize = True
        Me.RadioButtonPlayContinously.Location = New System.Drawing.Point(14, 96)
        Me.RadioButtonPlayContinously.Name = "RadioButtonPlayContinously"
        Me.RadioButtonPlayContinously.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonPlayContinously.TabIndex = 10
        Me.RadioButtonPlayContinously.Text = "Play continuously"
        Me.RadioButtonPlayContinously.UseVisualStyleBackColor = True
        '
        'RadioPlayFor24HourFormat
        '
        Me.RadioPlayFor24HourFormat.AutoSize = True
        Me.RadioPlayFor24HourFormat.Location = New System.Drawing.Point(14, 167)
        Me.RadioPlayFor24HourFormat.Name = "RadioPlayFor24HourFormat"
        Me.RadioPlayFor24HourFormat.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayFor24HourFormat.TabIndex = 16
        Me.RadioPlayFor24HourFormat.Text = "Play for"
        Me.RadioPlayFor24HourFormat.UseVisualStyleBackColor = True
        '
        'LabelPlayFor24HourFormat
        '
        Me.LabelPlayFor24HourFormat.AutoSize = True
        Me.LabelPlayFor24HourFormat.Enabled = False
        Me.LabelPlayFor24HourFormat.Location = New System.Drawing.Point(149, 171)
        Me.LabelPlayFor24HourFormat.Name = "LabelPlayFor24HourFormat"
        Me.LabelPlayFor24HourFormat.Size = New System.Drawing.Size(126, 13)
        Me.LabelPlayFor24HourFormat.TabIndex = 64
        Me.LabelPlayFor24HourFormat.Text = "24 hour format (00:00:00)"
        '
        'TextBoxPlayFor24HourFormat
        '
        Me.TextBoxPlayFor24HourFormat.Enabled = False
        Me.TextBoxPlayFor24HourFormat.Location = New System.Drawing.Point(78, 167)
        Me.TextBoxPlayFor24HourFormat.Name = "TextBoxPlayFor24HourFormat"
        Me.TextBoxPlayFor24HourFormat.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayFor24HourFormat.TabIndex = 17
        '
        'RadioPlayForXSeconds
        '
        Me.RadioPlayForXSeconds.AutoSize = True
        Me.RadioPlayForXSeconds.Location = New System.Drawing.Point(14, 141)
        Me.RadioPlayForXSeconds.Name = "RadioPlayForXSeconds"
        Me.RadioPlayForXSeconds.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayForXSeconds.TabIndex = 14
        Me.RadioPlayForXSeconds.Text = "Play for"
        Me.RadioPlayForXSeconds.UseVisualStyleBackColor = True
        '
        'LabelPlayForXSeconds
        '
        Me.LabelPlayForXSeconds.AutoSize = True
        Me.LabelPlayForXSeconds.Enabled = False
        Me.LabelPlayForXSeconds.Location = New System.Drawing.Point(149, 145)
        Me.LabelPlayForXSeconds.Name = "LabelPlayForXSeconds"
        Me.LabelPlayForXSeconds.Size = New System.Drawing.Size(50, 13)
        Me.LabelPlayForXSeconds.TabIndex = 63
        Me.LabelPlayForXSeconds.Text = "seconds."
        '
        'TextBoxPlayForXSeconds
        '
        Me.TextBoxPlayForXSeconds.Enabled = False
        Me.TextBoxPlayForXSeconds.Location = New System.Drawing.Point(78, 141)
        Me.TextBoxPlayForXSeconds.Name = "TextBoxPlayForXSeconds"
        Me.TextBoxPlayForXSeconds.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayForXSeconds.TabIndex = 15
        '
        'RadioButtonPlayXTimes
        '
        Me.RadioButtonPlayXTimes.AutoSize = True
        Me.RadioButtonPlayXTimes.Location = New System.Drawing.Point(14, 118)
        Me.RadioButtonPlayXTimes.Name = "RadioButtonPlayXTimes"
        Me.RadioButtonPlayXTimes.Size = New System.Drawing.Size(45, 17)
        Me.RadioButtonPlayXTimes.TabIndex = 11
        Me.RadioButtonPlayXTimes.Text = "Play"
        Me.RadioButtonPlayXTimes.UseVisualStyleBackColor = True
        '
        'RadioButtonPlayOnce
        '
        Me.RadioButtonPlayOnce.AutoSize = True
        Me.RadioButtonPlayOnce.Checked = True
        Me.RadioButtonPlayOnce.Location = New System.Drawing.Point(14, 73)
        Me.RadioButtonPlayOnce.Name = "RadioButtonPlayOnce"
        Me.RadioButtonPlayOnce.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonPlayOnce.TabIndex = 8
        Me.RadioButtonPlayOnce.TabStop = True
        Me.RadioButtonPlayOnce.Text = "Play once"
        Me.RadioButtonPlayOnce.UseVisualStyleBackColor = True
        '
        'LabelRepeatXTimes
        '
        Me.LabelRepeatXTimes.AutoSize = True
        Me.LabelRepeatXTimes.Enabled = False
        Me.LabelRepeatXTimes.Location = New System.Drawing.Point(150, 119)
        Me.LabelRepeatXTimes.Name = "LabelRepeatXTimes"
        Me.LabelRepeatXTimes.Size = New System.Drawing.Size(34, 13)
        Me.LabelRepeatXTimes.TabIndex = 62
        Me.LabelRepeatXTimes.Text = "times."
        '
        'TextBoxRepeatXTimes
        '
        Me.TextBoxRepeatXTimes.Enabled = False
        Me.TextBoxRepeatXTimes.Location = New System.Drawing.Point(78, 115)
        Me.TextBoxRepeatXTimes.Name = "TextBoxRepeatXTimes"
        Me.TextBoxRepeatXTimes.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxRepeatXTimes.TabIndex = 13
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(88, 42)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(455, 21)
        Me.ComboBoxItem.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Item:"
        '
        'ComboBoxItemType
        '
        Me.ComboBoxItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItemType.FormattingEnabled = True
        Me.ComboBoxItemType.Items.AddRange(New Object() {"DreamScript", "Sound"})
        Me.ComboBoxItemType.Location = New System.Drawing.Point(88, 15)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(455, 21)
        Me.ComboBoxItemType.TabIndex = 2
        '
        'LabelScheduleListItemType
        '
        Me.LabelScheduleListItemType.AutoSize = True
        Me.LabelScheduleListItemType.Location = New System.Drawing.Point(10, 18)
        Me.LabelScheduleListItemType.Name = "LabelScheduleListItemType"
        Me.LabelScheduleListItemType.Size = New System.Drawing.Size(34, 13)
        Me.LabelScheduleListItemType.TabIndex = 59
        Me.LabelScheduleListItemType.Text = "Type:"
        '
        'ButtonNow
        '
        Me.ButtonNow.Location = New System.Drawing.Point(573, 112)
        Me.ButtonNow.Name = "ButtonNow"
        Me.ButtonNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNow.TabIndex = 8
        Me.ButtonNow.Text = "Now"
        Me.ButtonNow.UseVisualStyleBackColor = True
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(89, 85)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(559, 21)
        Me.ComboBoxVersion.TabIndex = 111
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 110
        Me.Label7.Text = "Version:"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(665, 24)
        Me.ToolStripMenu.TabIndex = 112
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
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(11, 368)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 113
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormWBTBSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 546)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonNow)
        Me.Controls.Add(Me.PanelItem)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxSleepFor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DateTimePickerStartTime)
        Me.Controls.Add(Me.DateTimePickerStartDate)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.LabelStartTime)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormWBTBSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormWBTBSchedule"
        Me.PanelItem.ResumeLayout(False)
        Me.PanelItem.PerformLayout()
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSleepFor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ToolTipWBTBSchedule As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents PanelItem As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonPlayContinously As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPlayFor24HourFormat As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPlayFor24HourFormat As System.Windows.Forms.Label
    Friend WithEvents TextBoxPlayFor24HourFormat As System.Windows.Forms.TextBox
    Friend WithEvents RadioPlayForXSeconds As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPlayForXSeconds As System.Windows.Forms.Label
    Friend WithEvents TextBoxPlayForXSeconds As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonPlayXTimes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPlayOnce As System.Windows.Forms.RadioButton
    Friend WithEvents LabelRepeatXTimes As System.Windows.Forms.Label
    Friend WithEvents TextBoxRepeatXTimes As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxItem As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxItemType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelScheduleListItemType As System.Windows.Forms.Label
    Friend WithEvents ButtonNow As System.Windows.Forms.Button
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
