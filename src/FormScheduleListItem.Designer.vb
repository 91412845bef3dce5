<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScheduleListItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScheduleListItem))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TextBoxScheduleListItemName = New System.Windows.Forms.TextBox()
        Me.LabelScheduleListItemName = New System.Windows.Forms.Label()
        Me.ComboBoxScheduleListItemType = New System.Windows.Forms.ComboBox()
        Me.LabelScheduleListItemType = New System.Windows.Forms.Label()
        Me.ComboBoxScheduleListItem = New System.Windows.Forms.ComboBox()
        Me.LabelScheduleListItemItem = New System.Windows.Forms.Label()
        Me.ToolTipScheduleListItem = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxScheduleListComments = New System.Windows.Forms.TextBox()
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem = New System.Windows.Forms.CheckBox()
        Me.TextBoxRepeatXTimes = New System.Windows.Forms.TextBox()
        Me.LabelRepeatXTimes = New System.Windows.Forms.Label()
        Me.RadioButtonPlayOnce = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPlayXTimes = New System.Windows.Forms.RadioButton()
        Me.RadioPlayForXSeconds = New System.Windows.Forms.RadioButton()
        Me.LabelPlayForXSeconds = New System.Windows.Forms.Label()
        Me.TextBoxPlayForXSeconds = New System.Windows.Forms.TextBox()
        Me.RadioPlayFor24HourFormat = New System.Windows.Forms.RadioButton()
        Me.LabelPlayFor24HourFormat = New System.Windows.Forms.Label()
        Me.TextBoxPlayFor24HourFormat = New System.Windows.Forms.TextBox()
        Me.RadioButtonPlayContinously = New System.Windows.Forms.RadioButton()
        Me.ComboBoxBeforeScheduleListItem = New System.Windows.Forms.ComboBox()
        Me.LabelBeforeScheduleListItem = New System.Windows.Forms.Label()
        Me.ComboBoxScheduleListItemAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 527)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(451, 22)
        Me.StatusStrip1.TabIndex = 17
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(354, 493)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 16
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(273, 493)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 15
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TextBoxScheduleListItemName
        '
        Me.TextBoxScheduleListItemName.Location = New System.Drawing.Point(90, 27)
        Me.TextBoxScheduleListItemName.Name = "TextBoxScheduleListItemName"
        Me.TextBoxScheduleListItemName.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxScheduleListItemName.TabIndex = 1
        '
        'LabelScheduleListItemName
        '
        Me.LabelScheduleListItemName.AutoSize = True
        Me.LabelScheduleListItemName.Location = New System.Drawing.Point(12, 30)
        Me.LabelScheduleListItemName.Name = "LabelScheduleListItemName"
        Me.LabelScheduleListItemName.Size = New System.Drawing.Size(38, 13)
        Me.LabelScheduleListItemName.TabIndex = 16
        Me.LabelScheduleListItemName.Text = "Name:"
        '
        'ComboBoxScheduleListItemType
        '
        Me.ComboBoxScheduleListItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleListItemType.FormattingEnabled = True
        Me.ComboBoxScheduleListItemType.Location = New System.Drawing.Point(90, 107)
        Me.ComboBoxScheduleListItemType.Name = "ComboBoxScheduleListItemType"
        Me.ComboBoxScheduleListItemType.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxScheduleListItemType.TabIndex = 2
        '
        'LabelScheduleListItemType
        '
        Me.LabelScheduleListItemType.AutoSize = True
        Me.LabelScheduleListItemType.Location = New System.Drawing.Point(12, 110)
        Me.LabelScheduleListItemType.Name = "LabelScheduleListItemType"
        Me.LabelScheduleListItemType.Size = New System.Drawing.Size(34, 13)
        Me.LabelScheduleListItemType.TabIndex = 21
        Me.LabelScheduleListItemType.Text = "Type:"
        '
        'ComboBoxScheduleListItem
        '
        Me.ComboBoxScheduleListItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleListItem.FormattingEnabled = True
        Me.ComboBoxScheduleListItem.Location = New System.Drawing.Point(90, 134)
        Me.ComboBoxScheduleListItem.Name = "ComboBoxScheduleListItem"
        Me.ComboBoxScheduleListItem.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxScheduleListItem.TabIndex = 3
        '
        'LabelScheduleListItemItem
        '
        Me.LabelScheduleListItemItem.AutoSize = True
        Me.LabelScheduleListItemItem.Location = New System.Drawing.Point(12, 137)
        Me.LabelScheduleListItemItem.Name = "LabelScheduleListItemItem"
        Me.LabelScheduleListItemItem.Size = New System.Drawing.Size(30, 13)
        Me.LabelScheduleListItemItem.TabIndex = 23
        Me.LabelScheduleListItemItem.Text = "Item:"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(451, 24)
        Me.ToolStripMenu.TabIndex = 29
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 366)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Comments:"
        '
        'TextBoxScheduleListComments
        '
        Me.TextBoxScheduleListComments.Location = New System.Drawing.Point(71, 363)
        Me.TextBoxScheduleListComments.Multiline = True
        Me.TextBoxScheduleListComments.Name = "TextBoxScheduleListComments"
        Me.TextBoxScheduleListComments.Size = New System.Drawing.Size(358, 124)
        Me.TextBoxScheduleListComments.TabIndex = 14
        '
        'CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem
        '
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.AutoSize = True
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Location = New System.Drawing.Point(15, 317)
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Name = "CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem"
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Size = New System.Drawing.Size(395, 17)
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.TabIndex = 13
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.Text = "Wait until ScheduleList Item has finished before playing next ScheduleList Item"
        Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem.UseVisualStyleBackColor = True
        '
        'TextBoxRepeatXTimes
        '
        Me.TextBoxRepeatXTimes.Enabled = False
        Me.TextBoxRepeatXTimes.Location = New System.Drawing.Point(81, 237)
        Me.TextBoxRepeatXTimes.Name = "TextBoxRepeatXTimes"
        Me.TextBoxRepeatXTimes.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxRepeatXTimes.TabIndex = 8
        '
        'LabelRepeatXTimes
        '
        Me.LabelRepeatXTimes.AutoSize = True
        Me.LabelRepeatXTimes.Enabled = False
        Me.LabelRepeatXTimes.Location = New System.Drawing.Point(153, 241)
        Me.LabelRepeatXTimes.Name = "LabelRepeatXTimes"
        Me.LabelRepeatXTimes.Size = New System.Drawing.Size(34, 13)
        Me.LabelRepeatXTimes.TabIndex = 35
        Me.LabelRepeatXTimes.Text = "times."
        '
        'RadioButtonPlayOnce
        '
        Me.RadioButtonPlayOnce.AutoSize = True
        Me.RadioButtonPlayOnce.Checked = True
        Me.RadioButtonPlayOnce.Location = New System.Drawing.Point(17, 195)
        Me.RadioButtonPlayOnce.Name = "RadioButtonPlayOnce"
        Me.RadioButtonPlayOnce.Size = New System.Drawing.Size(72, 17)
        Me.RadioButtonPlayOnce.TabIndex = 5
        Me.RadioButtonPlayOnce.TabStop = True
        Me.RadioButtonPlayOnce.Text = "Play once"
        Me.RadioButtonPlayOnce.UseVisualStyleBackColor = True
        '
        'RadioButtonPlayXTimes
        '
        Me.RadioButtonPlayXTimes.AutoSize = True
        Me.RadioButtonPlayXTimes.Location = New System.Drawing.Point(17, 240)
        Me.RadioButtonPlayXTimes.Name = "RadioButtonPlayXTimes"
        Me.RadioButtonPlayXTimes.Size = New System.Drawing.Size(45, 17)
        Me.RadioButtonPlayXTimes.TabIndex = 7
        Me.RadioButtonPlayXTimes.Text = "Play"
        Me.RadioButtonPlayXTimes.UseVisualStyleBackColor = True
        '
        'RadioPlayForXSeconds
        '
        Me.RadioPlayForXSeconds.AutoSize = True
        Me.RadioPlayForXSeconds.Location = New System.Drawing.Point(17, 263)
        Me.RadioPlayForXSeconds.Name = "RadioPlayForXSeconds"
        Me.RadioPlayForXSeconds.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayForXSeconds.TabIndex = 9
        Me.RadioPlayForXSeconds.Text = "Play for"
        Me.RadioPlayForXSeconds.UseVisualStyleBackColor = True
        '
        'LabelPlayForXSeconds
        '
        Me.LabelPlayForXSeconds.AutoSize = True
        Me.LabelPlayForXSeconds.Enabled = False
        Me.LabelPlayForXSeconds.Location = New System.Drawing.Point(152, 267)
        Me.LabelPlayForXSeconds.Name = "LabelPlayForXSeconds"
        Me.LabelPlayForXSeconds.Size = New System.Drawing.Size(50, 13)
        Me.LabelPlayForXSeconds.TabIndex = 39
        Me.LabelPlayForXSeconds.Text = "seconds."
        '
        'TextBoxPlayForXSeconds
        '
        Me.TextBoxPlayForXSeconds.Enabled = False
        Me.TextBoxPlayForXSeconds.Location = New System.Drawing.Point(81, 263)
        Me.TextBoxPlayForXSeconds.Name = "TextBoxPlayForXSeconds"
        Me.TextBoxPlayForXSeconds.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayForXSeconds.TabIndex = 10
        '
        'RadioPlayFor24HourFormat
        '
        Me.RadioPlayFor24HourFormat.AutoSize = True
        Me.RadioPlayFor24HourFormat.Location = New System.Drawing.Point(17, 289)
        Me.RadioPlayFor24HourFormat.Name = "RadioPlayFor24HourFormat"
        Me.RadioPlayFor24HourFormat.Size = New System.Drawing.Size(60, 17)
        Me.RadioPlayFor24HourFormat.TabIndex = 11
        Me.RadioPlayFor24HourFormat.Text = "Play for"
        Me.RadioPlayFor24HourFormat.UseVisualStyleBackColor = True
        '
        'LabelPlayFor24HourFormat
        '
        Me.LabelPlayFor24HourFormat.AutoSize = True
        Me.LabelPlayFor24HourFormat.Enabled = False
        Me.LabelPlayFor24HourFormat.Location = New System.Drawing.Point(152, 293)
        Me.LabelPlayFor24HourFormat.Name = "LabelPlayFor24HourFormat"
        Me.LabelPlayFor24HourFormat.Size = New System.Drawing.Size(126, 13)
        Me.LabelPlayFor24HourFormat.TabIndex = 42
        Me.LabelPlayFor24HourFormat.Text = "24 hour format (00:00:00)"
        '
        'TextBoxPlayFor24HourFormat
        '
        Me.TextBoxPlayFor24HourFormat.Enabled = False
        Me.TextBoxPlayFor24HourFormat.Location = New System.Drawing.Point(81, 289)
        Me.TextBoxPlayFor24HourFormat.Name = "TextBoxPlayFor24HourFormat"
        Me.TextBoxPlayFor24HourFormat.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxPlayFor24HourFormat.TabIndex = 12
        '
        'RadioButtonPlayContinously
        '
        Me.RadioButtonPlayContinously.AutoSize = True
        Me.RadioButtonPlayContinously.Location = New System.Drawing.Point(17, 218)
        Me.RadioButtonPlayContinously.Name = "RadioButtonPlayContinously"
        Me.RadioButtonPlayContinously.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonPlayContinously.TabIndex = 6
        Me.RadioButtonPlayContinously.Text = "Play continuously"
        Me.RadioButtonPlayContinously.UseVisualStyleBackColor = True
        '
        'ComboBoxBeforeScheduleListItem
        '
        Me.ComboBoxBeforeScheduleListItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBeforeScheduleListItem.FormattingEnabled = True
        Me.ComboBoxBeforeScheduleListItem.Location = New System.Drawing.Point(90, 161)
        Me.ComboBoxBeforeScheduleListItem.Name = "ComboBoxBeforeScheduleListItem"
        Me.ComboBoxBeforeScheduleListItem.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxBeforeScheduleListItem.TabIndex = 4
        '
        'LabelBeforeScheduleListItem
        '
        Me.LabelBeforeScheduleListItem.AutoSize = True
        Me.LabelBeforeScheduleListItem.Location = New System.Drawing.Point(12, 164)
        Me.LabelBeforeScheduleListItem.Name = "LabelBeforeScheduleListItem"
        Me.LabelBeforeScheduleListItem.Size = New System.Drawing.Size(63, 13)
        Me.LabelBeforeScheduleListItem.TabIndex = 45
        Me.LabelBeforeScheduleListItem.Text = "Before item:"
        '
        'ComboBoxScheduleListItemAuthor
        '
        Me.ComboBoxScheduleListItemAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxScheduleListItemAuthor.FormattingEnabled = True
        Me.ComboBoxScheduleListItemAuthor.Location = New System.Drawing.Point(90, 53)
        Me.ComboBoxScheduleListItemAuthor.Name = "ComboBoxScheduleListItemAuthor"
        Me.ComboBoxScheduleListItemAuthor.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxScheduleListItemAuthor.TabIndex = 51
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(12, 56)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 52
        Me.LabelAuthor.Text = "Author:"
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(90, 80)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(349, 21)
        Me.ComboBoxVersion.TabIndex = 105
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 104
        Me.Label7.Text = "Version:"
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(14, 340)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 106
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormScheduleListItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 549)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBoxScheduleListItemAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.ComboBoxBeforeScheduleListItem)
        Me.Controls.Add(Me.LabelBeforeScheduleListItem)
        Me.Controls.Add(Me.RadioButtonPlayContinously)
        Me.Controls.Add(Me.RadioPlayFor24HourFormat)
        Me.Controls.Add(Me.LabelPlayFor24HourFormat)
        Me.Controls.Add(Me.TextBoxPlayFor24HourFormat)
        Me.Controls.Add(Me.RadioPlayForXSeconds)
        Me.Controls.Add(Me.LabelPlayForXSeconds)
        Me.Controls.Add(Me.TextBoxPlayForXSeconds)
        Me.Controls.Add(Me.RadioButtonPlayXTimes)
        Me.Controls.Add(Me.RadioButtonPlayOnce)
        Me.Controls.Add(Me.LabelRepeatXTimes)
        Me.Controls.Add(Me.TextBoxRepeatXTimes)
        Me.Controls.Add(Me.CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxScheduleListComments)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxScheduleListItem)
        Me.Controls.Add(Me.LabelScheduleListItemItem)
        Me.Controls.Add(Me.ComboBoxScheduleListItemType)
        Me.Controls.Add(Me.LabelScheduleListItemType)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxScheduleListItemName)
        Me.Controls.Add(Me.LabelScheduleListItemName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormScheduleListItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormScheduleListItem"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxScheduleListItemName As System.Windows.Forms.TextBox
    Friend WithEvents LabelScheduleListItemName As System.Windows.Forms.Label
    Friend WithEvents ComboBoxScheduleListItemType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelScheduleListItemType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxScheduleListItem As System.Windows.Forms.ComboBox
    Friend WithEvents LabelScheduleListItemItem As System.Windows.Forms.Label
    Friend WithEvents ToolTipScheduleListItem As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxScheduleListComments As TextBox
    Friend WithEvents CheckBoxWaitUntilScheduleListItemHasFinishedBeforePlayingNextScheduleListItem As CheckBox
    Friend WithEvents TextBoxRepeatXTimes As TextBox
    Friend WithEvents LabelRepeatXTimes As Label
    Friend WithEvents RadioButtonPlayOnce As RadioButton
    Friend WithEvents RadioButtonPlayXTimes As RadioButton
    Friend WithEvents RadioPlayForXSeconds As RadioButton
    Friend WithEvents LabelPlayForXSeconds As Label
    Friend WithEvents TextBoxPlayForXSeconds As TextBox
    Friend WithEvents RadioPlayFor24HourFormat As RadioButton
    Friend WithEvents LabelPlayFor24HourFormat As Label
    Friend WithEvents TextBoxPlayFor24HourFormat As TextBox
    Friend WithEvents RadioButtonPlayContinously As RadioButton
    Friend WithEvents ComboBoxBeforeScheduleListItem As ComboBox
    Friend WithEvents LabelBeforeScheduleListItem As Label
    Friend WithEvents ComboBoxScheduleListItemAuthor As ComboBox
    Friend WithEvents LabelAuthor As Label
    Friend WithEvents ComboBoxVersion As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CheckBoxLocked As CheckBox
End Class
