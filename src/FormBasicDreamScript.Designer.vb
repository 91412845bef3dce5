<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBasicDreamScript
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBasicDreamScript))
        Me.StatusStripFormDreamScript = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelDreamScriptCharacterCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTipDreamScript = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelName = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptName = New System.Windows.Forms.TextBox()
        Me.LabelText = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptText = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonPlayText = New System.Windows.Forms.Button()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.ComboBoxBasicDreamScriptAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelCategory = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptCategory = New System.Windows.Forms.TextBox()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxBasicDreamScriptComments = New System.Windows.Forms.TextBox()
        Me.CheckBoxUseSSML = New System.Windows.Forms.CheckBox()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.StatusStripFormDreamScript.SuspendLayout()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStripFormDreamScript
        '
        Me.StatusStripFormDreamScript.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelDreamScriptCharacterCount})
        Me.StatusStripFormDreamScript.Location = New System.Drawing.Point(0, 521)
        Me.StatusStripFormDreamScript.Name = "StatusStripFormDreamScript"
        Me.StatusStripFormDreamScript.Size = New System.Drawing.Size(594, 22)
        Me.StatusStripFormDreamScript.TabIndex = 0
        Me.StatusStripFormDreamScript.Text = "StatusStripFormDreamScript"
        '
        'ToolStripStatusLabelDreamScriptCharacterCount
        '
        Me.ToolStripStatusLabelDreamScriptCharacterCount.Name = "ToolStripStatusLabelDreamScriptCharacterCount"
        Me.ToolStripStatusLabelDreamScriptCharacterCount.Size = New System.Drawing.Size(0, 17)
        '
        'ToolTipDreamScript
        '
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(12, 28)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(38, 13)
        Me.LabelName.TabIndex = 1
        Me.LabelName.Text = "Name:"
        '
        'TextBoxBasicDreamScriptName
        '
        Me.TextBoxBasicDreamScriptName.Location = New System.Drawing.Point(77, 25)
        Me.TextBoxBasicDreamScriptName.Name = "TextBoxBasicDreamScriptName"
        Me.TextBoxBasicDreamScriptName.Size = New System.Drawing.Size(509, 20)
        Me.TextBoxBasicDreamScriptName.TabIndex = 0
        '
        'LabelText
        '
        Me.LabelText.AutoSize = True
        Me.LabelText.Location = New System.Drawing.Point(12, 138)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Size = New System.Drawing.Size(31, 13)
        Me.LabelText.TabIndex = 3
        Me.LabelText.Text = "Text:"
        '
        'TextBoxBasicDreamScriptText
        '
        Me.TextBoxBasicDreamScriptText.Location = New System.Drawing.Point(77, 135)
        Me.TextBoxBasicDreamScriptText.Multiline = True
        Me.TextBoxBasicDreamScriptText.Name = "TextBoxBasicDreamScriptText"
        Me.TextBoxBasicDreamScriptText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxBasicDreamScriptText.Size = New System.Drawing.Size(509, 172)
        Me.TextBoxBasicDreamScriptText.TabIndex = 3
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(511, 491)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(430, 491)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonPlayText
        '
        Me.ButtonPlayText.Location = New System.Drawing.Point(349, 491)
        Me.ButtonPlayText.Name = "ButtonPlayText"
        Me.ButtonPlayText.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPlayText.TabIndex = 5
        Me.ButtonPlayText.Text = "Play Text"
        Me.ButtonPlayText.UseVisualStyleBackColor = True
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(12, 54)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 8
        Me.LabelAuthor.Text = "Author:"
        '
        'ComboBoxBasicDreamScriptAuthor
        '
        Me.ComboBoxBasicDreamScriptAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBasicDreamScriptAuthor.FormattingEnabled = True
        Me.ComboBoxBasicDreamScriptAuthor.Location = New System.Drawing.Point(77, 51)
        Me.ComboBoxBasicDreamScriptAuthor.Name = "ComboBoxBasicDreamScriptAuthor"
        Me.ComboBoxBasicDreamScriptAuthor.Size = New System.Drawing.Size(509, 21)
        Me.ComboBoxBasicDreamScriptAuthor.TabIndex = 1
        '
        'LabelCategory
        '
        Me.LabelCategory.AutoSize = True
        Me.LabelCategory.Location = New System.Drawing.Point(12, 111)
        Me.LabelCategory.Name = "LabelCategory"
        Me.LabelCategory.Size = New System.Drawing.Size(52, 13)
        Me.LabelCategory.TabIndex = 10
        Me.LabelCategory.Text = "Category:"
        '
        'TextBoxBasicDreamScriptCategory
        '
        Me.TextBoxBasicDreamScriptCategory.Location = New System.Drawing.Point(77, 108)
        Me.TextBoxBasicDreamScriptCategory.Name = "TextBoxBasicDreamScriptCategory"
        Me.TextBoxBasicDreamScriptCategory.Size = New System.Drawing.Size(509, 20)
        Me.TextBoxBasicDreamScriptCategory.TabIndex = 2
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(594, 24)
        Me.ToolStripMenu.TabIndex = 12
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 364)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Comments:"
        '
        'TextBoxBasicDreamScriptComments
        '
        Me.TextBoxBasicDreamScriptComments.Location = New System.Drawing.Point(77, 361)
        Me.TextBoxBasicDreamScriptComments.Multiline = True
        Me.TextBoxBasicDreamScriptComments.Name = "TextBoxBasicDreamScriptComments"
        Me.TextBoxBasicDreamScriptComments.Size = New System.Drawing.Size(509, 124)
        Me.TextBoxBasicDreamScriptComments.TabIndex = 4
        '
        'CheckBoxUseSSML
        '
        Me.CheckBoxUseSSML.AutoSize = True
        Me.CheckBoxUseSSML.Location = New System.Drawing.Point(12, 315)
        Me.CheckBoxUseSSML.Name = "CheckBoxUseSSML"
        Me.CheckBoxUseSSML.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxUseSSML.TabIndex = 4
        Me.CheckBoxUseSSML.Text = "Use SSML"
        Me.CheckBoxUseSSML.UseVisualStyleBackColor = True
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(77, 78)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(509, 21)
        Me.ComboBoxVersion.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Version:"
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(12, 338)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 23
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormBasicDreamScript
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 543)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxUseSSML)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxBasicDreamScriptComments)
        Me.Controls.Add(Me.TextBoxBasicDreamScriptCategory)
        Me.Controls.Add(Me.LabelCategory)
        Me.Controls.Add(Me.ComboBoxBasicDreamScriptAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.ButtonPlayText)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TextBoxBasicDreamScriptText)
        Me.Controls.Add(Me.LabelText)
        Me.Controls.Add(Me.TextBoxBasicDreamScriptName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.StatusStripFormDreamScript)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.ToolStripMenu
        Me.Name = "FormBasicDreamScript"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormDreamScript"
        Me.StatusStripFormDreamScript.ResumeLayout(False)
        Me.StatusStripFormDreamScript.PerformLayout()
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStripFormDreamScript As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolTipDreamScript As System.Windows.Forms.ToolTip
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TextBoxBasicDreamScriptName As System.Windows.Forms.TextBox
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents TextBoxBasicDreamScriptText As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonPlayText As System.Windows.Forms.Button
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents ComboBoxBasicDreamScriptAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCategory As System.Windows.Forms.Label
    Friend WithEvents TextBoxBasicDreamScriptCategory As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBasicDreamScriptComments As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxUseSSML As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripStatusLabelDreamScriptCharacterCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
