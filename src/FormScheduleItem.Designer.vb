<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScheduleItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScheduleItem))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonEndNow = New System.Windows.Forms.Button()
        Me.DateTimePickerEndTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerEndDate = New System.Windows.Forms.DateTimePicker()
        Me.RadioButtonSelectEndTime = New System.Windows.Forms.RadioButton()
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelStartTime = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipScheduleItem = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonStartNow = New System.Windows.Forms.Button()
        Me.DateTimePickerStartTime = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerStartDate = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.Panel2.SuspendLayout()
        Me.PanelItem.SuspendLayout()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 609)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(663, 22)
        Me.StatusStrip1.TabIndex = 26
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(76, 56)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(567, 21)
        Me.ComboBoxAuthor.TabIndex = 6
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(12, 59)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 58
        Me.LabelAuthor.Text = "Author:"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ButtonEndNow)
        Me.Panel2.Controls.Add(Me.DateTimePickerEndTime)
        Me.Panel2.Controls.Add(Me.DateTimePickerEndDate)
        Me.Panel2.Controls.Add(Me.RadioButtonSelectEndTime)
        Me.Panel2.Controls.Add(Me.RadioButtonEndTimeWhenItemHasFinishedPlaying)
        Me.Panel2.Location = New System.Drawing.Point(76, 139)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(567, 100)
        Me.Panel2.TabIndex = 15
        '
        'ButtonEndNow
        '
        Me.ButtonEndNow.Enabled = False
        Me.ButtonEndNow.Location = New System.Drawing.Point(476, 59)
        Me.ButtonEndNow.Name = "ButtonEndNow"
        Me.ButtonEndNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonEndNow.TabIndex = 10
        Me.ButtonEndNow.Text = "Now"
        Me.ButtonEndNow.UseVisualStyleBackColor = True
        '
        'DateTimePickerEndTime
        '
        Me.DateTimePickerEndTime.Enabled = False
        Me.DateTimePickerEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerEndTime.Location = New System.Drawing.Point(264, 59)
        Me.DateTimePickerEndTime.Name = "DateTimePickerEndTime"
        Me.DateTimePickerEndTime.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePickerEndTime.TabIndex = 9
        '
        'DateTimePickerEndDate
        '
        Me.DateTimePickerEndDate.Enabled = False
        Me.DateTimePickerEndDate.Location = New System.Drawing.Point(29, 59)
        Me.DateTimePickerEndDate.Name = "DateTimePickerEndDate"
        Me.DateTimePickerEndDate.Size = New System.Drawing.Size(229, 20)
        Me.DateTimePickerEndDate.TabIndex = 8
        '
        'RadioButtonSelectEndTime
        '
        Me.RadioButtonSelectEndTime.AutoSize = True
        Me.RadioButtonSelectEndTime.Location = New System.Drawing.Point(12, 36)
        Me.RadioButtonSelectEndTime.Name = "RadioButtonSelectEndTime"
        Me.RadioButtonSelectEndTime.Size = New System.Drawing.Size(98, 17)
        Me.RadioButtonSelectEndTime.TabIndex = 4
        Me.RadioButtonSelectEndTime.Text = "Select end time"
        Me.RadioButtonSelectEndTime.UseVisualStyleBackColor = True
        '
        'RadioButtonEndTimeWhenItemHasFinishedPlaying
        '
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.AutoSize = True
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.Checked = True
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.Location = New System.Drawing.Point(12, 13)
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.Name = "RadioButtonEndTimeWhenItemHasFinishedPlaying"
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.Size = New System.Drawing.Size(220, 17)
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.TabIndex = 1
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.TabStop = True
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.Text = "When Schedule Item has finished playing"
        Me.RadioButtonEndTimeWhenItemHasFinishedPlaying.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "End time:"
        '
        'LabelStartTime
        '
        Me.LabelStartTime.AutoSize = True
        Me.LabelStartTime.Location = New System.Drawing.Point(12, 113)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(54, 13)
        Me.LabelStartTime.TabIndex = 56
        Me.LabelStartTime.Text = "Start time:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(76, 30)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(567, 20)
        Me.TextBoxName.TabIndex = 3
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(12, 33)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 55
        Me.LabelSoundName.Text = "Name:"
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
        Me.PanelItem.Location = New System.Drawing.Point(76, 245)
        Me.PanelItem.Name = "PanelItem"
        Me.PanelItem.Size = New System.Drawing.Size(567, 197)
        Me.PanelItem.TabIndex = 22
        '
        'RadioButtonPlayContinously
        '
        Me.RadioButtonPlayContinously.AutoSize = True
        Me.RadioButtonPlayContinously.Location = New System.Drawing.Point(18, 90)
        Me.RadioButtonPlayContinously.Name = "RadioButtonPlayContinously"
        Me.RadioButtonPlayContinously.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonPlayContinously.TabIndex = 14
        Me.RadioButtonPlayContinously.Text = "Play continuously"
        Me.RadioButtonPlayContinously.UseVisualStyleBackColor = True
        '
        'RadioPlayFor24HourFormat
        '
        Me.RadioPlayFor24HourFormat.AutoSize = True
        Me.RadioPlayFor24HourFormat.Location = New System.Drawing.Point(18, 161)
        Me.RadioPlayFor24HourFormat.Name = "RadioPlayFor24HourFormat"
        Me.RadioPlayFor24HourFormat.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayFor24HourFormat.TabIndex = 20
        Me.RadioPlayFor24HourFormat.Text = "Play for"
        Me.RadioPlayFor24HourFormat.UseVisualStyleBackColor = True
        '
        'LabelPlayFor24HourFormat
        '
        Me.LabelPlayFor24HourFormat.AutoSize = True
        Me.LabelPlayFor24HourFormat.Enabled = False
        Me.LabelPlayFor24HourFormat.Location = New System.Drawing.Point(153, 165)
        Me.LabelPlayFor24HourFormat.Name = "LabelPlayFor24HourFormat"
        Me.LabelPlayFor24HourFormat.Size = New System.Drawing.Size(126, 13)
        Me.LabelPlayFor24HourFormat.TabIndex = 64
        Me.LabelPlayFor24HourFormat.Text = "24 hour format (00:00:00)"
        '
        'TextBoxPlayFor24HourFormat
        '
        Me.TextBoxPlayFor24HourFormat.Enabled = False
        Me.TextBoxPlayFor24HourFormat.Location = New System.Drawing.Point(82, 161)
        Me.TextBoxPlayFor24HourFormat.Name = "TextBoxPlayFor24HourFormat"
        Me.TextBoxPlayFor24HourFormat.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayFor24HourFormat.TabIndex = 21
        '
        'RadioPlayForXSeconds
        '
        Me.RadioPlayForXSeconds.AutoSize = True
        Me.RadioPlayForXSeconds.Location = New System.Drawing.Point(18, 135)
        Me.RadioPlayForXSeconds.Name = "RadioPlayForXSeconds"
        Me.RadioPlayForXSeconds.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayForXSeconds.TabIndex = 18
        Me.RadioPlayForXSeconds.Text = "Play for"
        Me.RadioPlayForXSeconds.UseVisualStyleBackColor = True
        '
        'LabelPlayForXSeconds
        '
        Me.LabelPlayForXSeconds.AutoSize = True
        Me.LabelPlayForXSeconds.Enabled = False
        Me.LabelPlayForXSeconds.Location = New System.Drawing.Point(153, 139)
        Me.LabelPlayForXSeconds.Name = "LabelPlayForXSeconds"
        Me.LabelPlayForXSeconds.Size = New System.Drawing.Size(50, 13)
        Me.LabelPlayForXSeconds.TabIndex = 63
        Me.LabelPlayForXSeconds.Text = "seconds."
        '
        'TextBoxPlayForXSeconds
        '
        Me.TextBoxPlayForXSeconds.Enabled = False
        Me.TextBoxPlayForXSeconds.Location = New System.Drawing.Point(82, 135)
        Me.TextBoxPlayForXSeconds.Name = "TextBoxPlayForXSeconds"
        Me.TextBoxPlayForXSeconds.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayForXSeconds.TabIndex = 19
        '
        'RadioButtonPlayXTimes
        '
        Me.RadioButtonPlayXTimes.AutoSize = True
        Me.RadioButtonPlayXTimes.Location = New System.Drawing.Point(18, 112)
        Me.RadioButtonPlayXTimes.Name = "RadioButtonPlayXTimes"
        Me.RadioButtonPlayXTimes.Size = New System.Drawing.Size(45, 17)
        Me.RadioButtonPlayXTimes.TabIndex = 16
        Me.RadioButtonPlayXTimes.Text = "Play"
        Me.RadioButtonPlayXTimes.UseVisualStyleBackColor = True
        '
        'RadioButtonPlayOnce
        '
        Me.RadioButtonPlayOnce.AutoSize = True
        Me.RadioButtonPlayOnce.Checked = True
        Me.RadioButtonPlayOnce.Location = New System.Drawing.Point(18, 67)
        Me.RadioButtonPlayOnce.Name = "RadioButtonPlayOnce"
        Me.RadioButtonPlayOnce.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonPlayOnce.TabIndex = 10
        Me.RadioButtonPlayOnce.TabStop = True
        Me.RadioButtonPlayOnce.Text = "Play once"
        Me.RadioButtonPlayOnce.UseVisualStyleBackColor = True
        '
        'LabelRepeatXTimes
        '
        Me.LabelRepeatXTimes.AutoSize = True
        Me.LabelRepeatXTimes.Enabled = False
        Me.LabelRepeatXTimes.Location = New System.Drawing.Point(154, 113)
        Me.LabelRepeatXTimes.Name = "LabelRepeatXTimes"
        Me.LabelRepeatXTimes.Size = New System.Drawing.Size(34, 13)
        Me.LabelRepeatXTimes.TabIndex = 62
        Me.LabelRepeatXTimes.Text = "times."
        '
        'TextBoxRepeatXTimes
        '
        Me.TextBoxRepeatXTimes.Enabled = False
        Me.TextBoxRepeatXTimes.Location = New System.Drawing.Point(82, 109)
        Me.TextBoxRepeatXTimes.Name = "TextBoxRepeatXTimes"
        Me.TextBoxRepeatXTimes.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxRepeatXTimes.TabIndex = 17
        '
        'ComboBoxItem
        '
        Me.ComboBoxItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxItem.FormattingEnabled = True
        Me.ComboBoxItem.Location = New System.Drawing.Point(92, 36)
        Me.ComboBoxItem.Name = "ComboBoxItem"
        Me.ComboBoxItem.Size = New System.Drawing.Size(459, 21)
        Me.ComboBoxItem.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 39)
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
        Me.ComboBoxItemType.Location = New System.Drawing.Point(92, 9)
        Me.ComboBoxItemType.Name = "ComboBoxItemType"
        Me.ComboBoxItemType.Size = New System.Drawing.Size(459, 21)
        Me.ComboBoxItemType.TabIndex = 2
        '
        'LabelScheduleListItemType
        '
        Me.LabelScheduleListItemType.AutoSize = True
        Me.LabelScheduleListItemType.Location = New System.Drawing.Point(14, 12)
        Me.LabelScheduleListItemType.Name = "LabelScheduleListItemType"
        Me.LabelScheduleListItemType.Size = New System.Drawing.Size(34, 13)
        Me.LabelScheduleListItemType.TabIndex = 59
        Me.LabelScheduleListItemType.Text = "Type:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 474)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Comments:"
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(76, 471)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(567, 98)
        Me.TextBoxComments.TabIndex = 23
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(568, 575)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 25
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(487, 575)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 24
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(663, 24)
        Me.ToolStripMenu.TabIndex = 72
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
        'SaveFileDialog
        '
        '
        'ButtonStartNow
        '
        Me.ButtonStartNow.Location = New System.Drawing.Point(568, 113)
        Me.ButtonStartNow.Name = "ButtonStartNow"
        Me.ButtonStartNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonStartNow.TabIndex = 14
        Me.ButtonStartNow.Text = "Now"
        Me.ButtonStartNow.UseVisualStyleBackColor = True
        '
        'DateTimePickerStartTime
        '
        Me.DateTimePickerStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerStartTime.Location = New System.Drawing.Point(329, 113)
        Me.DateTimePickerStartTime.Name = "DateTimePickerStartTime"
        Me.DateTimePickerStartTime.Size = New System.Drawing.Size(233, 20)
        Me.DateTimePickerStartTime.TabIndex = 13
        '
        'DateTimePickerStartDate
        '
        Me.DateTimePickerStartDate.Location = New System.Drawing.Point(76, 113)
        Me.DateTimePickerStartDate.Name = "DateTimePickerStartDate"
        Me.DateTimePickerStartDate.Size = New System.Drawing.Size(247, 20)
        Me.DateTimePickerStartDate.TabIndex = 12
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(76, 83)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(567, 21)
        Me.ComboBoxVersion.TabIndex = 101
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Version:"
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(12, 448)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 102
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormScheduleItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 631)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonStartNow)
        Me.Controls.Add(Me.DateTimePickerStartTime)
        Me.Controls.Add(Me.DateTimePickerStartDate)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.PanelItem)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelStartTime)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormScheduleItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormScheduleItem"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePickerEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadioButtonSelectEndTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonEndTimeWhenItemHasFinishedPlaying As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelStartTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipScheduleItem As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonStartNow As System.Windows.Forms.Button
    Friend WithEvents DateTimePickerStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ButtonEndNow As System.Windows.Forms.Button
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
