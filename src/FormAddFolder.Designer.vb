<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class formAddFolder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formAddFolder))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusAddFilesStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxFolderPath = New System.Windows.Forms.TextBox()
        Me.FolderBrowseDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.checkIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.BackgroundWorkerAddMediaFileInfoObjectsToList = New System.ComponentModel.BackgroundWorker()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusAddFilesStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 93)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(524, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusAddFilesStatus
        '
        Me.ToolStripStatusAddFilesStatus.Name = "ToolStripStatusAddFilesStatus"
        Me.ToolStripStatusAddFilesStatus.Size = New System.Drawing.Size(0, 17)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Folder path:"
        '
        'TextBoxFolderPath
        '
        Me.TextBoxFolderPath.Location = New System.Drawing.Point(92, 11)
        Me.TextBoxFolderPath.Name = "TextBoxFolderPath"
        Me.TextBoxFolderPath.Size = New System.Drawing.Size(339, 20)
        Me.TextBoxFolderPath.TabIndex = 2
        Me.TextBoxFolderPath.Text = "C:\"
        '
        'checkIncludeSubFolders
        '
        Me.checkIncludeSubFolders.AutoSize = True
        Me.checkIncludeSubFolders.Location = New System.Drawing.Point(14, 40)
        Me.checkIncludeSubFolders.Name = "checkIncludeSubFolders"
        Me.checkIncludeSubFolders.Size = New System.Drawing.Size(115, 17)
        Me.checkIncludeSubFolders.TabIndex = 4
        Me.checkIncludeSubFolders.Text = "Include sub folders"
        Me.checkIncludeSubFolders.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(437, 55)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 16
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(356, 55)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 15
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(437, 9)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBrowse.TabIndex = 17
        Me.ButtonBrowse.Text = "Browse"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'formAddFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 115)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.checkIncludeSubFolders)
        Me.Controls.Add(Me.TextBoxFolderPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "formAddFolder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormAddFolder"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxFolderPath As TextBox
    Friend WithEvents FolderBrowseDialog As FolderBrowserDialog
    Friend WithEvents checkIncludeSubFolders As CheckBox
    Friend WithEvents ToolStripStatusAddFilesStatus As ToolStripStatusLabel
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonBrowse As Button
    Friend WithEvents BackgroundWorkerAddMediaFileInfoObjectsToList As System.ComponentModel.BackgroundWorker
End Class
