<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLoop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLoop))
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.LabelSoundComments = New System.Windows.Forms.Label()
        Me.TextBoxLoopComments = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenu = New System.Windows.Forms.MenuStrip()
        Me.ComboBoxLoopItemToLoopTo = New System.Windows.Forms.ComboBox()
        Me.TextBoxLoopName = New System.Windows.Forms.TextBox()
        Me.ToolTipSound = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelSoundName = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TextBoxLoopXTimes = New System.Windows.Forms.TextBox()
        Me.LabelSoundVolume = New System.Windows.Forms.Label()
        Me.LabelSoundFileName = New System.Windows.Forms.Label()
        Me.ToolStripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelSoundComments
        '
        Me.LabelSoundComments.AutoSize = True
        Me.LabelSoundComments.Location = New System.Drawing.Point(15, 113)
        Me.LabelSoundComments.Name = "LabelSoundComments"
        Me.LabelSoundComments.Size = New System.Drawing.Size(59, 13)
        Me.LabelSoundComments.TabIndex = 40
        Me.LabelSoundComments.Text = "Comments:"
        '
        'TextBoxLoopComments
        '
        Me.TextBoxLoopComments.Location = New System.Drawing.Point(95, 110)
        Me.TextBoxLoopComments.Multiline = True
        Me.TextBoxLoopComments.Name = "TextBoxLoopComments"
        Me.TextBoxLoopComments.Size = New System.Drawing.Size(348, 124)
        Me.TextBoxLoopComments.TabIndex = 39
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(368, 240)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 38
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(287, 240)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 37
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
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
        Me.ToolStripMenuSaveAs.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuSaveAs.Text = "Save As..."
        '
        'ToolStripMenu
        '
        Me.ToolStripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.ToolStripMenu.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMenu.Name = "ToolStripMenu"
        Me.ToolStripMenu.Size = New System.Drawing.Size(457, 24)
        Me.ToolStripMenu.TabIndex = 42
        '
        'ComboBoxLoopItemToLoopTo
        '
        Me.ComboBoxLoopItemToLoopTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLoopItemToLoopTo.FormattingEnabled = True
        Me.ComboBoxLoopItemToLoopTo.Location = New System.Drawing.Point(96, 56)
        Me.ComboBoxLoopItemToLoopTo.Name = "ComboBoxLoopItemToLoopTo"
        Me.ComboBoxLoopItemToLoopTo.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxLoopItemToLoopTo.TabIndex = 41
        '
        'TextBoxLoopName
        '
        Me.TextBoxLoopName.Location = New System.Drawing.Point(95, 30)
        Me.TextBoxLoopName.Name = "TextBoxLoopName"
        Me.TextBoxLoopName.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxLoopName.TabIndex = 33
        '
        'LabelSoundName
        '
        Me.LabelSoundName.AutoSize = True
        Me.LabelSoundName.Location = New System.Drawing.Point(15, 33)
        Me.LabelSoundName.Name = "LabelSoundName"
        Me.LabelSoundName.Size = New System.Drawing.Size(38, 13)
        Me.LabelSoundName.TabIndex = 32
        Me.LabelSoundName.Text = "Name:"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 267)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(457, 22)
        Me.StatusStrip1.TabIndex = 31
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TextBoxLoopXTimes
        '
        Me.TextBoxLoopXTimes.Location = New System.Drawing.Point(95, 82)
        Me.TextBoxLoopXTimes.Name = "TextBoxLoopXTimes"
        Me.TextBoxLoopXTimes.Size = New System.Drawing.Size(348, 20)
        Me.TextBoxLoopXTimes.TabIndex = 36
        '
        'LabelSoundVolume
        '
        Me.LabelSoundVolume.AutoSize = True
        Me.LabelSoundVolume.Location = New System.Drawing.Point(15, 85)
        Me.LabelSoundVolume.Name = "LabelSoundVolume"
        Me.LabelSoundVolume.Size = New System.Drawing.Size(65, 13)
        Me.LabelSoundVolume.TabIndex = 35
        Me.LabelSoundVolume.Text = "Loop Times:"
        '
        'LabelSoundFileName
        '
        Me.LabelSoundFileName.AutoSize = True
        Me.LabelSoundFileName.Location = New System.Drawing.Point(15, 59)
        Me.LabelSoundFileName.Name = "LabelSoundFileName"
        Me.LabelSoundFileName.Size = New System.Drawing.Size(77, 13)
        Me.LabelSoundFileName.TabIndex = 34
        Me.LabelSoundFileName.Text = "Item to loop to:"
        '
        'FormLoop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 289)
        Me.Controls.Add(Me.LabelSoundComments)
        Me.Controls.Add(Me.TextBoxLoopComments)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxLoopXTimes)
        Me.Controls.Add(Me.LabelSoundVolume)
        Me.Controls.Add(Me.LabelSoundFileName)
        Me.Controls.Add(Me.ToolStripMenu)
        Me.Controls.Add(Me.ComboBoxLoopItemToLoopTo)
        Me.Controls.Add(Me.TextBoxLoopName)
        Me.Controls.Add(Me.LabelSoundName)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormLoop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormLoop"
        Me.ToolStripMenu.ResumeLayout(False)
        Me.ToolStripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LabelSoundComments As System.Windows.Forms.Label
    Friend WithEvents TextBoxLoopComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents ComboBoxLoopItemToLoopTo As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxLoopName As System.Windows.Forms.TextBox
    Friend WithEvents ToolTipSound As System.Windows.Forms.ToolTip
    Friend WithEvents LabelSoundName As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TextBoxLoopXTimes As System.Windows.Forms.TextBox
    Friend WithEvents LabelSoundVolume As System.Windows.Forms.Label
    Friend WithEvents LabelSoundFileName As System.Windows.Forms.Label
End Class
