<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSound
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSound))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LabelSoundComments = New System.Windows.Forms.Label()
        Me.TextBoxSoundComments = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.LabelSoundFileName = New System.Windows.Forms.Label()
        Me.TextBoxSoundName = New System.Windows.Forms.TextBox()
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.ComboBoxSoundFileName = New System.Windows.Forms.ComboBox()
        Me.ToolTipSound = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonPlaySound = New System.Windows.Forms.Button()
        Me.TextBoxSoundVolume = New System.Windows.Forms.TextBox()
        Me.LabelSoundVolume = New System.Windows.Forms.Label()
        Me.ComboBoxAuthor = New System.Windows.Forms.ComboBox()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.ComboBoxVersion = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonManage = New System.Windows.Forms.Button()
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 339)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(453, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'LabelSoundComments
        '
        Me.LabelSoundComments.AutoSize = True
        Me.LabelSoundComments.Location = New System.Drawing.Point(11, 182)
        Me.LabelSoundComments.Name = "LabelSoundComments"
        Me.LabelSoundComments.Size = New System.Drawing.Size(59, 13)
        Me.LabelSoundComments.TabIndex = 22
        Me.LabelSoundComments.Text = "Comments:"
        '
        'TextBoxSoundComments
        '
        Me.TextBoxSoundComments.Location = New System.Drawing.Point(91, 178)
        Me.TextBoxSoundComments.Multiline = True
        Me.TextBoxSoundComments.Name = "TextBoxSoundComments"
        Me.TextBoxSoundComments.Size = New System.Drawing.Size(348, 124)
        Me.TextBoxSoundComments.TabIndex = 4
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(364, 308)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(283, 308)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'LabelSoundFileName
        '
        Me.LabelSoundFileName.AutoSize = True
        Me.LabelSoundFileName.Location = New System.Drawing.Point(11, 108)
        Me.LabelSoundFileName.Name = "LabelSoundFileName"
        Me.LabelSoundFileName.Size = New System.Drawing.Size(54, 13)
        Me.LabelSoundFileName.TabIndex = 15
        Me.LabelSoundFileName.Text = "FileName:"
        '
        'TextBoxSoundName
        '
        Me.TextBoxSoundName.Location = New System.Drawing.Point(92, 25)
        Me.TextBoxSoundName.Name = "TextBoxSoundName"
        Me.TextBoxSoundName.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxSoundName.TabIndex = 1
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(12, 28)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 13
        Me.LabelSoundName.Text = "Name:"
        '
        'ComboBoxSoundFileName
        '
        Me.ComboBoxSoundFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSoundFileName.FormattingEnabled = True
        Me.ComboBoxSoundFileName.Location = New System.Drawing.Point(92, 105)
        Me.ComboBoxSoundFileName.Name = "ComboBoxSoundFileName"
        Me.ComboBoxSoundFileName.Size = New System.Drawing.Size(266, 21)
        Me.ComboBoxSoundFileName.TabIndex = 2
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(453, 24)
        Me.ToolStripMenu.TabIndex = 30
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
        'ButtonPlaySound
        '
        Me.ButtonPlaySound.Location = New System.Drawing.Point(202, 308)
        Me.ButtonPlaySound.Name = "ButtonPlaySound"
        Me.ButtonPlaySound.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPlaySound.TabIndex = 5
        Me.ButtonPlaySound.Text = "Play Sound"
        Me.ButtonPlaySound.UseVisualStyleBackColor = True
        '
        'TextBoxSoundVolume
        '
        Me.TextBoxSoundVolume.Location = New System.Drawing.Point(91, 132)
        Me.TextBoxSoundVolume.Name = "TextBoxSoundVolume"
        Me.TextBoxSoundVolume.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxSoundVolume.TabIndex = 3
        '
        'LabelSoundVolume
        '
        Me.LabelSoundVolume.AutoSize = True
        Me.LabelSoundVolume.Location = New System.Drawing.Point(11, 135)
        Me.LabelSoundVolume.Name = "LabelSoundVolume"
        Me.LabelSoundVolume.Size = New System.Drawing.Size(45, 13)
        Me.LabelSoundVolume.TabIndex = 31
        Me.LabelSoundVolume.Text = "Volume:"
        '
        'ComboBoxAuthor
        '
        Me.ComboBoxAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAuthor.FormattingEnabled = True
        Me.ComboBoxAuthor.Location = New System.Drawing.Point(92, 51)
        Me.ComboBoxAuthor.Name = "ComboBoxAuthor"
        Me.ComboBoxAuthor.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxAuthor.TabIndex = 51
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(12, 54)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 52
        Me.LabelAuthor.Text = "Author:"
        '
        'ComboBoxVersion
        '
        Me.ComboBoxVersion.FormattingEnabled = True
        Me.ComboBoxVersion.Items.AddRange(New Object() {"1.0.0.0"})
        Me.ComboBoxVersion.Location = New System.Drawing.Point(92, 78)
        Me.ComboBoxVersion.Name = "ComboBoxVersion"
        Me.ComboBoxVersion.Size = New System.Drawing.Size(349, 21)
        Me.ComboBoxVersion.TabIndex = 107
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "Version:"
        '
        'ButtonManage
        '
        Me.ButtonManage.Location = New System.Drawing.Point(366, 105)
        Me.ButtonManage.Name = "ButtonManage"
        Me.ButtonManage.Size = New System.Drawing.Size(75, 23)
        Me.ButtonManage.TabIndex = 108
        Me.ButtonManage.Text = "Manage"
        Me.ButtonManage.UseVisualStyleBackColor = True
        '
        'CheckBoxLocked
        '
        Me.CheckBoxLocked.AutoSize = True
        Me.CheckBoxLocked.Location = New System.Drawing.Point(11, 158)
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        Me.CheckBoxLocked.Size = New System.Drawing.Size(62, 17)
        Me.CheckBoxLocked.TabIndex = 109
        Me.CheckBoxLocked.Text = "Locked"
        Me.CheckBoxLocked.UseVisualStyleBackColor = True
        '
        'FormSound
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 361)
        Me.Controls.Add(Me.CheckBoxLocked)
        Me.Controls.Add(Me.ButtonManage)
        Me.Controls.Add(Me.ComboBoxVersion)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBoxAuthor)
        Me.Controls.Add(Me.LabelAuthor)
        Me.Controls.Add(Me.TextBoxSoundVolume)
        Me.Controls.Add(Me.LabelSoundVolume)
        Me.Controls.Add(Me.ButtonPlaySound)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxSoundFileName)
        Me.Controls.Add(Me.LabelSoundComments)
        Me.Controls.Add(Me.TextBoxSoundComments)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelSoundFileName)
        Me.Controls.Add(Me.TextBoxSoundName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormSound"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormSound"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents LabelSoundComments As System.Windows.Forms.Label
    Friend WithEvents TextBoxSoundComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelSoundFileName As System.Windows.Forms.Label
    Friend WithEvents TextBoxSoundName As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSoundFileName As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipSound As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonPlaySound As System.Windows.Forms.Button
    Friend WithEvents TextBoxSoundVolume As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundVolume As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAuthor As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonManage As System.Windows.Forms.Button
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
End Class
