<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDreamScenarioItem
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
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.CheckBoxUseSSML = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.ButtonPlayText = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.LabelText = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.ToolTipDreamScenarioItem = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripStatusLabelDreamScriptCharacterCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.StatusStripFormDreamScenarioItem = New System.Windows.Forms.StatusStrip()
        Me.TextBoxValue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripMenu.SuspendLayout()
        Me.StatusStripFormDreamScenarioItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(9, 338)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 42
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(74, 78)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(509, 21)
        Me.ComboBoxVersion.TabIndex = 41
        '
        'CheckBoxUseSSML
        '
        Me.CheckBoxUseSSML.AutoSize = True
        Me.CheckBoxUseSSML.Location = New System.Drawing.Point(9, 315)
        Me.CheckBoxUseSSML.Name = "CheckBoxUseSSML"
        Me.CheckBoxUseSSML.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxUseSSML.TabIndex = 31
        Me.CheckBoxUseSSML.Text = "Use SSML"
        Me.CheckBoxUseSSML.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 364)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Comments:"
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(74, 361)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(509, 124)
        Me.TextBoxComments.TabIndex = 32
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Version:"
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(74, 51)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(509, 21)
        Me.ComboBoxAuthor.TabIndex = 27
        '
        'ButtonPlayText
        '
        Me.ButtonPlayText.Location = New System.Drawing.Point(346, 491)
        Me.ButtonPlayText.Name = "ButtonPlayText"
        Me.ButtonPlayText.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPlayText.TabIndex = 33
        Me.ButtonPlayText.Text = "Play Text"
        Me.ButtonPlayText.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(427, 491)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 34
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(508, 491)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 35
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(74, 105)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDescription.Size = New System.Drawing.Size(509, 95)
        Me.TextBoxDescription.TabIndex = 30
        '
        'LabelText
        '
        Me.LabelText.AutoSize = True
        Me.LabelText.Location = New System.Drawing.Point(9, 108)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Size = New System.Drawing.Size(63, 13)
        Me.LabelText.TabIndex = 29
        Me.LabelText.Text = "Description:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(74, 25)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(509, 20)
        Me.TextBoxName.TabIndex = 25
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(9, 28)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(38, 13)
        Me.LabelName.TabIndex = 26
        Me.LabelName.Text = "Name:"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(600, 24)
        Me.ToolStripMenu.TabIndex = 38
        '
        'ToolStripStatusLabelDreamScriptCharacterCount
        '
        Me.ToolStripStatusLabelDreamScriptCharacterCount.Name = "ToolStripStatusLabelDreamScriptCharacterCount"
        Me.ToolStripStatusLabelDreamScriptCharacterCount.Size = New System.Drawing.Size(0, 17)
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(9, 54)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 36
        Me.LabelAuthor.Text = "Author:"
        '
        'StatusStripFormDreamScenarioItem
        '
        Me.StatusStripFormDreamScenarioItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelDreamScriptCharacterCount})
        Me.StatusStripFormDreamScenarioItem.Location = New System.Drawing.Point(0, 525)
        Me.StatusStripFormDreamScenarioItem.Name = "StatusStripFormDreamScenarioItem"
        Me.StatusStripFormDreamScenarioItem.Size = New System.Drawing.Size(600, 22)
        Me.StatusStripFormDreamScenarioItem.TabIndex = 24
        Me.StatusStripFormDreamScenarioItem.Text = "StatusStripFormDreamScript"
        '
        'TextBoxValue
        '
        Me.TextBoxValue.Location = New System.Drawing.Point(74, 206)
        Me.TextBoxValue.Multiline = True
        Me.TextBoxValue.Name = "TextBoxValue"
        Me.TextBoxValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxValue.Size = New System.Drawing.Size(509, 95)
        Me.TextBoxValue.TabIndex = 44
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Value:"
        '
        'FormDreamScenarioItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 547)
        Me.Controls.Add(Me.TextBoxValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.CheckBoxUseSSML)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.ButtonPlayText)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TextBoxDescription)
        Me.Controls.Add(Me.LabelText)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.StatusStripFormDreamScenarioItem)
        Me.Name = "FormDreamScenarioItem"
        Me.Text = "FormDreamScenarioItem"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.StatusStripFormDreamScenarioItem.ResumeLayout(False)
        Me.StatusStripFormDreamScenarioItem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxUseSSML As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPlayText As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolTipDreamScenarioItem As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabelDreamScriptCharacterCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents StatusStripFormDreamScenarioItem As System.Windows.Forms.StatusStrip
    Friend WithEvents TextBoxValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
