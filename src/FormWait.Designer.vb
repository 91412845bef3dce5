<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWait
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWait))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.TextBoxWaitName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ToolTipWait = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelWaitTime = New System.Windows.Forms.Panel()
        Me.TextBoxWait24HourFormat = New System.Windows.Forms.TextBox()
        Me.RadioButtonWait24HourFormat = New System.Windows.Forms.RadioButton()
        Me.TextBoxWaitSeconds = New System.Windows.Forms.TextBox()
        Me.RadioButtonWaitSeconds = New System.Windows.Forms.RadioButton()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelSoundComments = New System.Windows.Forms.Label()
        Me.TextBoxWaitComments = New System.Windows.Forms.TextBox()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.PanelWaitTime.SuspendLayout()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 430)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(452, 22)
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(363, 399)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(282, 399)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TextBoxWaitName
        '
        Me.TextBoxWaitName.Location = New System.Drawing.Point(91, 25)
        Me.TextBoxWaitName.Name = "TextBoxWaitName"
        Me.TextBoxWaitName.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxWaitName.TabIndex = 2
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(11, 28)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(38, 13)
        Me.LabelName.TabIndex = 17
        Me.LabelName.Text = "Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Wait time:"
        '
        'PanelWaitTime
        '
        Me.PanelWaitTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelWaitTime.Controls.Add(Me.TextBoxWait24HourFormat)
        Me.PanelWaitTime.Controls.Add(Me.RadioButtonWait24HourFormat)
        Me.PanelWaitTime.Controls.Add(Me.TextBoxWaitSeconds)
        Me.PanelWaitTime.Controls.Add(Me.RadioButtonWaitSeconds)
        Me.PanelWaitTime.Location = New System.Drawing.Point(92, 105)
        Me.PanelWaitTime.Name = "PanelWaitTime"
        Me.PanelWaitTime.Size = New System.Drawing.Size(348, 126)
        Me.PanelWaitTime.TabIndex = 4
        '
        'TextBoxWait24HourFormat
        '
        Me.TextBoxWait24HourFormat.Enabled = False
        Me.TextBoxWait24HourFormat.Location = New System.Drawing.Point(53, 89)
        Me.TextBoxWait24HourFormat.Name = "TextBoxWait24HourFormat"
        Me.TextBoxWait24HourFormat.Size = New System.Drawing.Size(166, 20)
        Me.TextBoxWait24HourFormat.TabIndex = 6
        '
        'RadioButtonWait24HourFormat
        '
        Me.RadioButtonWait24HourFormat.AutoSize = True
        Me.RadioButtonWait24HourFormat.Location = New System.Drawing.Point(13, 66)
        Me.RadioButtonWait24HourFormat.Name = "RadioButtonWait24HourFormat"
        Me.RadioButtonWait24HourFormat.Size = New System.Drawing.Size(156, 17)
        Me.RadioButtonWait24HourFormat.TabIndex = 5
        Me.RadioButtonWait24HourFormat.Text = "In 24 hour format (00:00:00)"
        Me.RadioButtonWait24HourFormat.UseVisualStyleBackColor = True
        '
        'TextBoxWaitSeconds
        '
        Me.TextBoxWaitSeconds.Location = New System.Drawing.Point(53, 38)
        Me.TextBoxWaitSeconds.Name = "TextBoxWaitSeconds"
        Me.TextBoxWaitSeconds.Size = New System.Drawing.Size(166, 20)
        Me.TextBoxWaitSeconds.TabIndex = 3
        '
        'RadioButtonWaitSeconds
        '
        Me.RadioButtonWaitSeconds.AutoSize = True
        Me.RadioButtonWaitSeconds.Checked = True
        Me.RadioButtonWaitSeconds.Location = New System.Drawing.Point(13, 15)
        Me.RadioButtonWaitSeconds.Name = "RadioButtonWaitSeconds"
        Me.RadioButtonWaitSeconds.Size = New System.Drawing.Size(67, 17)
        Me.RadioButtonWaitSeconds.TabIndex = 1
        Me.RadioButtonWaitSeconds.TabStop = True
        Me.RadioButtonWaitSeconds.Text = "Seconds"
        Me.RadioButtonWaitSeconds.UseVisualStyleBackColor = True
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(452, 24)
        Me.ToolStripMenu.TabIndex = 31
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
        'LabelSoundComments
        '
        Me.LabelSoundComments.AutoSize = True
        Me.LabelSoundComments.Location = New System.Drawing.Point(10, 272)
        Me.LabelSoundComments.Name = "LabelSoundComments"
        Me.LabelSoundComments.Size = New System.Drawing.Size(59, 13)
        Me.LabelSoundComments.TabIndex = 33
        Me.LabelSoundComments.Text = "Comments:"
        '
        'TextBoxWaitComments
        '
        Me.TextBoxWaitComments.Location = New System.Drawing.Point(90, 269)
        Me.TextBoxWaitComments.Multiline = True
        Me.TextBoxWaitComments.Name = "TextBoxWaitComments"
        Me.TextBoxWaitComments.Size = New System.Drawing.Size(348, 124)
        Me.TextBoxWaitComments.TabIndex = 7
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(91, 51)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxAuthor.TabIndex = 53
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(11, 54)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 54
        Me.LabelAuthor.Text = "Author:"
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(90, 78)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(349, 21)
        Me.ComboBoxVersion.TabIndex = 109
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 108
        Me.Label7.Text = "Version:"
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(10, 247)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 110
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 452)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.LabelSoundComments)
        Me.Controls.Add(Me.TextBoxWaitComments)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.PanelWaitTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxWaitName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormWait"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormWait"
        Me.PanelWaitTime.ResumeLayout(False)
        Me.PanelWaitTime.PerformLayout()
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxWaitName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents ToolTipWait As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelWaitTime As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonWaitSeconds As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxWait24HourFormat As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonWait24HourFormat As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxWaitSeconds As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelSoundComments As System.Windows.Forms.Label
    Friend WithEvents TextBoxWaitComments As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
