<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCATSchedule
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCATSchedule))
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
        Me.PanelItem = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTipCatSchedule = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePickerNormalWakeUpTime = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxTechniqueLength = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonNow = New System.Windows.Forms.Button()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.PanelItem.SuspendLayout()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButtonPlayContinously
        '
        Me.RadioButtonPlayContinously.AutoSize = True
        Me.RadioButtonPlayContinously.Location = New System.Drawing.Point(14, 94)
        Me.RadioButtonPlayContinously.Name = "RadioButtonPlayContinously"
        Me.RadioButtonPlayContinously.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonPlayContinously.TabIndex = 8
        Me.RadioButtonPlayContinously.Text = "Play continuously"
        Me.RadioButtonPlayContinously.UseVisualStyleBackColor = True
        '
        'RadioPlayFor24HourFormat
        '
        Me.RadioPlayFor24HourFormat.AutoSize = True
        Me.RadioPlayFor24HourFormat.Location = New System.Drawing.Point(14, 165)
        Me.RadioPlayFor24HourFormat.Name = "RadioPlayFor24HourFormat"
        Me.RadioPlayFor24HourFormat.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayFor24HourFormat.TabIndex = 15
        Me.RadioPlayFor24HourFormat.Text = "Play for"
        Me.RadioPlayFor24HourFormat.UseVisualStyleBackColor = True
        '
        'LabelPlayFor24HourFormat
        '
        Me.LabelPlayFor24HourFormat.AutoSize = True
        Me.LabelPlayFor24HourFormat.Enabled = False
        Me.LabelPlayFor24HourFormat.Location = New System.Drawing.Point(149, 169)
        Me.LabelPlayFor24HourFormat.Name = "LabelPlayFor24HourFormat"
        Me.LabelPlayFor24HourFormat.Size = New System.Drawing.Size(126, 13)
        Me.LabelPlayFor24HourFormat.TabIndex = 64
        Me.LabelPlayFor24HourFormat.Text = "24 hour format (00:00:00)"
        '
        'TextBoxPlayFor24HourFormat
        '
        Me.TextBoxPlayFor24HourFormat.Enabled = False
        Me.TextBoxPlayFor24HourFormat.Location = New System.Drawing.Point(78, 165)
        Me.TextBoxPlayFor24HourFormat.Name = "TextBoxPlayFor24HourFormat"
        Me.TextBoxPlayFor24HourFormat.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayFor24HourFormat.TabIndex = 16
        '
        'RadioPlayForXSeconds
        '
        Me.RadioPlayForXSeconds.AutoSize = True
        Me.RadioPlayForXSeconds.Location = New System.Drawing.Point(14, 139)
        Me.RadioPlayForXSeconds.Name = "RadioPlayForXSeconds"
        Me.RadioPlayForXSeconds.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayForXSeconds.TabIndex = 12
        Me.RadioPlayForXSeconds.Text = "Play for"
        Me.RadioPlayForXSeconds.UseVisualStyleBackColor = True
        '
        'LabelPlayForXSeconds
        '
        Me.LabelPlayForXSeconds.AutoSize = True
        Me.LabelPlayForXSeconds.Enabled = False
        Me.LabelPlayForXSeconds.Location = New System.Drawing.Point(149, 143)
        Me.LabelPlayForXSeconds.Name = "LabelPlayForXSeconds"
        Me.LabelPlayForXSeconds.Size = New System.Drawing.Size(50, 13)
        Me.LabelPlayForXSeconds.TabIndex = 63
        Me.LabelPlayForXSeconds.Text = "seconds."
        '
        'TextBoxPlayForXSeconds
        '
        Me.TextBoxPlayForXSeconds.Enabled = False
        Me.TextBoxPlayForXSeconds.Location = New System.Drawing.Point(78, 139)
        Me.TextBoxPlayForXSeconds.Name = "TextBoxPlayForXSeconds"
        Me.TextBoxPlayForXSeconds.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayForXSeconds.TabIndex = 13
        '
        'RadioButtonPlayXTimes
        '
        Me.RadioButtonPlayXTimes.AutoSize = True
        Me.RadioButtonPlayXTimes.Location = New System.Drawing.Point(14, 116)
        Me.RadioButtonPlayXTimes.Name = "RadioButtonPlayXTimes"
        Me.RadioButtonPlayXTimes.Size = New System.Drawing.Size(45, 17)
        Me.RadioButtonPlayXTimes.TabIndex = 9
        Me.RadioButtonPlayXTimes.Text = "Play"
        Me.RadioButtonPlayXTimes.UseVisualStyleBackColor = True
        '
        'RadioButtonPlayOnce
        '
        Me.RadioButtonPlayOnce.AutoSize = True
        Me.RadioButtonPlayOnce.Checked = True
        Me.RadioButtonPlayOnce.Location = New System.Drawing.Point(14, 71)
        Me.RadioButtonPlayOnce.Name = "RadioButtonPlayOnce"
        Me.RadioButtonPlayOnce.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonPlayOnce.TabIndex = 6
        Me.RadioButtonPlayOnce.TabStop = True
        Me.RadioButtonPlayOnce.Text = "Play once"
        Me.RadioButtonPlayOnce.UseVisualStyleBackColor = True
        '
        'LabelRepeatXTimes
        '
        Me.LabelRepeatXTimes.AutoSize = True
        Me.LabelRepeatXTimes.Enabled = False
        Me.LabelRepeatXTimes.Location = New System.Drawing.Point(150, 117)
        Me.LabelRepeatXTimes.Name = "LabelRepeatXTimes"
        Me.LabelRepeatXTimes.Size = New System.Drawing.Size(34, 13)
        Me.LabelRepeatXTimes.TabIndex = 62
        Me.LabelRepeatXTimes.Text = "times."
        '
        'TextBoxRepeatXTimes
        '
        Me.TextBoxRepeatXTimes.Enabled = False
        Me.TextBoxRepeatXTimes.Location = New System.Drawing.Point(78, 113)
        Me.TextBoxRepeatXTimes.Name = "TextBoxRepeatXTimes"
        Me.TextBoxRepeatXTimes.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxRepeatXTimes.TabIndex = 11
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(88, 40)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(455, 21)
        Me.ComboBoxItem.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 43)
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
        Me.ComboBoxItemType.Location = New System.Drawing.Point(88, 13)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(455, 21)
        Me.ComboBoxItemType.TabIndex = 2
        '
        'LabelScheduleListItemType
        '
        Me.LabelScheduleListItemType.AutoSize = True
        Me.LabelScheduleListItemType.Location = New System.Drawing.Point(10, 16)
        Me.LabelScheduleListItemType.Name = "LabelScheduleListItemType"
        Me.LabelScheduleListItemType.Size = New System.Drawing.Size(34, 13)
        Me.LabelScheduleListItemType.TabIndex = 59
        Me.LabelScheduleListItemType.Text = "Type:"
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
        Me.PanelItem.Location = New System.Drawing.Point(116, 187)
        Me.PanelItem.Name = "PanelItem"
        Me.PanelItem.Size = New System.Drawing.Size(560, 198)
        Me.PanelItem.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 414)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "Comments:"
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(116, 411)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(559, 98)
        Me.TextBoxComments.TabIndex = 17
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(600, 515)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 19
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(521, 515)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 18
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 238)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "Wake up item:"
        '
        'DateTimePickerNormalWakeUpTime
        '
        Me.DateTimePickerNormalWakeUpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerNormalWakeUpTime.Location = New System.Drawing.Point(116, 135)
        Me.DateTimePickerNormalWakeUpTime.Name = "DateTimePickerNormalWakeUpTime"
        Me.DateTimePickerNormalWakeUpTime.Size = New System.Drawing.Size(237, 20)
        Me.DateTimePickerNormalWakeUpTime.TabIndex = 7
        Me.DateTimePickerNormalWakeUpTime.Value = New Date(2013, 8, 4, 9, 30, 0, 0)
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(116, 53)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(559, 21)
        Me.ComboBoxAuthor.TabIndex = 3
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(14, 56)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 85
        Me.LabelAuthor.Text = "Author:"
        '
        'LabelStartTime
        '
        Me.LabelStartTime.AutoSize = True
        Me.LabelStartTime.Location = New System.Drawing.Point(13, 138)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(94, 13)
        Me.LabelStartTime.TabIndex = 84
        Me.LabelStartTime.Text = "Normal wake time:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(116, 27)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(559, 20)
        Me.TextBoxName.TabIndex = 1
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(14, 30)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 83
        Me.LabelSoundName.Text = "Name:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 546)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(687, 22)
        Me.StatusStrip1.TabIndex = 20
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(116, 109)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(237, 20)
        Me.DateTimePickerStartDate.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Start technique on:"
        '
        'TextBoxTechniqueLength
        '
        Me.TextBoxTechniqueLength.Location = New System.Drawing.Point(116, 161)
        Me.TextBoxTechniqueLength.Name = "TextBoxTechniqueLength"
        Me.TextBoxTechniqueLength.Size = New System.Drawing.Size(237, 20)
        Me.TextBoxTechniqueLength.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Technique length:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(357, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 95
        Me.Label6.Text = "days"
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(116, 82)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(559, 21)
        Me.ComboBoxVersion.TabIndex = 97
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 96
        Me.Label7.Text = "Version:"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(687, 24)
        Me.ToolStripMenu.TabIndex = 98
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
        'ButtonNow
        '
        Me.ButtonNow.Location = New System.Drawing.Point(359, 107)
        Me.ButtonNow.Name = "ButtonNow"
        Me.ButtonNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNow.TabIndex = 6
        Me.ButtonNow.Text = "Now"
        Me.ButtonNow.UseVisualStyleBackColor = True
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(14, 392)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 99
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormCATSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 568)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ButtonNow)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxTechniqueLength)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DateTimePickerStartDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PanelItem)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DateTimePickerNormalWakeUpTime)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.LabelStartTime)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TextBoxComments)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormCATSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormCATSchedule"
        Me.PanelItem.ResumeLayout(False)
        Me.PanelItem.PerformLayout()
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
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
    Friend WithEvents PanelItem As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTipCatSchedule As System.Windows.Forms.ToolTip
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerNormalWakeUpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents DateTimePickerStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTechniqueLength As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonNow As System.Windows.Forms.Button
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
