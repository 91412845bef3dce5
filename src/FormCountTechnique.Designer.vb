<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCountTechnique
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
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolTipCountTechnique = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxStartCount = New System.Windows.Forms.TextBox()
        Me.TextBoxEndCount = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxAscending = New System.Windows.Forms.CheckBox()
        Me.ComboBoxWait = New System.Windows.Forms.ComboBox()
        Me.LabelWait = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonCopyItem = New System.Windows.Forms.Button()
        Me.ButtonClearItems = New System.Windows.Forms.Button()
        Me.ButtonRemoveItems = New System.Windows.Forms.Button()
        Me.ButtonAddItem = New System.Windows.Forms.Button()
        Me.TextBoxPlayInterval = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxRandomizeDreamScript = New System.Windows.Forms.CheckBox()
        Me.ListViewDreamScripts = New System.Windows.Forms.ListView()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(8, 335)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 134
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'ToolStripMenuSaveAs
        '
        Me.ToolStripMenuSaveAs.Name = "ToolStripMenuSaveAs"
        Me.ToolStripMenuSaveAs.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripMenuSaveAs.Text = "Save As..."
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuSaveAs})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(549, 24)
        Me.ToolStripMenu.TabIndex = 133
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(86, 84)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(345, 21)
        Me.ComboBoxVersion.TabIndex = 132
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 131
        Me.Label7.Text = "Version:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 358)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 130
        Me.Label4.Text = "Comments:"
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(86, 355)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(345, 98)
        Me.TextBoxComments.TabIndex = 121
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(86, 57)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(345, 21)
        Me.ComboBoxAuthor.TabIndex = 115
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(9, 60)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 127
        Me.LabelAuthor.Text = "Author:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(86, 31)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(345, 20)
        Me.TextBoxName.TabIndex = 114
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(9, 34)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 125
        Me.LabelSoundName.Text = "Name:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 493)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(549, 22)
        Me.StatusStrip1.TabIndex = 124
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(356, 459)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 123
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(275, 459)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 122
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Start count:"
        '
        'TextBoxStartCount
        '
        Me.TextBoxStartCount.Location = New System.Drawing.Point(86, 110)
        Me.TextBoxStartCount.Name = "TextBoxStartCount"
        Me.TextBoxStartCount.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxStartCount.TabIndex = 139
        '
        'TextBoxEndCount
        '
        Me.TextBoxEndCount.Location = New System.Drawing.Point(259, 110)
        Me.TextBoxEndCount.Name = "TextBoxEndCount"
        Me.TextBoxEndCount.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxEndCount.TabIndex = 141
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(182, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 140
        Me.Label2.Text = "End count:"
        '
        'CheckBoxAscending
        '
        Me.CheckBoxAscending.AutoSize = True
        Me.CheckBoxAscending.Location = New System.Drawing.Point(355, 112)
        Me.CheckBoxAscending.Name = "CheckBoxAscending"
        Me.CheckBoxAscending.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxAscending.TabIndex = 142
        Me.CheckBoxAscending.Text = "Ascending"
        Me.CheckBoxAscending.UseVisualStyleBackColor = True
        '
        'ComboBoxWait
        '
        Me.ComboBoxWait.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWait.FormattingEnabled = True
        Me.ComboBoxWait.Location = New System.Drawing.Point(86, 135)
        Me.ComboBoxWait.Name = "ComboBoxWait"
        Me.ComboBoxWait.Size = New System.Drawing.Size(345, 21)
        Me.ComboBoxWait.TabIndex = 143
        '
        'LabelWait
        '
        Me.LabelWait.AutoSize = True
        Me.LabelWait.Location = New System.Drawing.Point(8, 138)
        Me.LabelWait.Name = "LabelWait"
        Me.LabelWait.Size = New System.Drawing.Size(63, 13)
        Me.LabelWait.TabIndex = 144
        Me.LabelWait.Text = "Count Wait:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 146
        Me.Label3.Text = "DreamScripts:"
        '
        'ButtonCopyItem
        '
        Me.ButtonCopyItem.Location = New System.Drawing.Point(436, 191)
        Me.ButtonCopyItem.Name = "ButtonCopyItem"
        Me.ButtonCopyItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonCopyItem.TabIndex = 150
        Me.ButtonCopyItem.Text = "Copy Item"
        Me.ButtonCopyItem.UseVisualStyleBackColor = True
        '
        'ButtonClearItems
        '
        Me.ButtonClearItems.Location = New System.Drawing.Point(436, 249)
        Me.ButtonClearItems.Name = "ButtonClearItems"
        Me.ButtonClearItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonClearItems.TabIndex = 152
        Me.ButtonClearItems.Text = "Clear Item(s)"
        Me.ButtonClearItems.UseVisualStyleBackColor = True
        '
        'ButtonRemoveItems
        '
        Me.ButtonRemoveItems.Location = New System.Drawing.Point(436, 220)
        Me.ButtonRemoveItems.Name = "ButtonRemoveItems"
        Me.ButtonRemoveItems.Size = New System.Drawing.Size(103, 23)
        Me.ButtonRemoveItems.TabIndex = 151
        Me.ButtonRemoveItems.Text = "Remove Item(s)"
        Me.ButtonRemoveItems.UseVisualStyleBackColor = True
        '
        'ButtonAddItem
        '
        Me.ButtonAddItem.Location = New System.Drawing.Point(436, 162)
        Me.ButtonAddItem.Name = "ButtonAddItem"
        Me.ButtonAddItem.Size = New System.Drawing.Size(103, 23)
        Me.ButtonAddItem.TabIndex = 148
        Me.ButtonAddItem.Text = "Add Item"
        Me.ButtonAddItem.UseVisualStyleBackColor = True
        '
        'TextBoxPlayInterval
        '
        Me.TextBoxPlayInterval.Location = New System.Drawing.Point(85, 289)
        Me.TextBoxPlayInterval.Name = "TextBoxPlayInterval"
        Me.TextBoxPlayInterval.Size = New System.Drawing.Size(79, 20)
        Me.TextBoxPlayInterval.TabIndex = 156
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 293)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 155
        Me.Label5.Text = "Play interval:"
        '
        'CheckBoxRandomizeDreamScript
        '
        Me.CheckBoxRandomizeDreamScript.AutoSize = True
        Me.CheckBoxRandomizeDreamScript.Location = New System.Drawing.Point(8, 315)
        Me.CheckBoxRandomizeDreamScript.Name = "CheckBoxRandomizeDreamScript"
        Me.CheckBoxRandomizeDreamScript.Size = New System.Drawing.Size(140, 17)
        Me.CheckBoxRandomizeDreamScript.TabIndex = 157
        Me.CheckBoxRandomizeDreamScript.Text = "Randomize DreamScript"
        Me.CheckBoxRandomizeDreamScript.UseVisualStyleBackColor = True
        '
        'ListViewDreamScripts
        '
        Me.ListViewDreamScripts.Location = New System.Drawing.Point(87, 162)
        Me.ListViewDreamScripts.Name = "ListViewDreamScripts"
        Me.ListViewDreamScripts.Size = New System.Drawing.Size(343, 121)
        Me.ListViewDreamScripts.TabIndex = 158
        Me.ListViewDreamScripts.UseCompatibleStateImageBehavior = False
        Me.ListViewDreamScripts.View = System.Windows.Forms.View.List
        '
        'FormCountTechnique
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 515)
        Me.Controls.Add(Me.ListViewDreamScripts)
        Me.Controls.Add(Me.CheckBoxRandomizeDreamScript)
        Me.Controls.Add(Me.TextBoxPlayInterval)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ButtonCopyItem)
        Me.Controls.Add(Me.ButtonClearItems)
        Me.Controls.Add(Me.ButtonRemoveItems)
        Me.Controls.Add(Me.ButtonAddItem)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxWait)
        Me.Controls.Add(Me.LabelWait)
        Me.Controls.Add(Me.CheckBoxAscending)
        Me.Controls.Add(Me.TextBoxEndCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxStartCount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Name = "FormCountTechnique"
        Me.Text = "FormCountTechnique"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolTipCountTechnique As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartCount As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEndCount As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAscending As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxWait As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWait As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonCopyItem As System.Windows.Forms.Button
    Friend WithEvents ButtonClearItems As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveItems As System.Windows.Forms.Button
    Friend WithEvents ButtonAddItem As System.Windows.Forms.Button
    Friend WithEvents TextBoxPlayInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxRandomizeDreamScript As System.Windows.Forms.CheckBox
    Friend WithEvents ListViewDreamScripts As System.Windows.Forms.ListView
End Class
