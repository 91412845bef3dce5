<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormViewItemDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormViewItemDetails))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxItemFilename = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelAudioFileDuration = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.listviewItemDetails = New System.Windows.Forms.ListView()
        Me.columnAttributeName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnAttributeValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.buttonRefresh = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 419)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(706, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "FileName:"
        '
        'TextBoxItemFilename
        '
        Me.TextBoxItemFilename.Location = New System.Drawing.Point(70, 12)
        Me.TextBoxItemFilename.Name = "TextBoxItemFilename"
        Me.TextBoxItemFilename.Size = New System.Drawing.Size(546, 20)
        Me.TextBoxItemFilename.TabIndex = 2
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(622, 10)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBrowse.TabIndex = 3
        Me.ButtonBrowse.Text = "Browse"
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelAudioFileDuration)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.listviewItemDetails)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(681, 339)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details:"
        '
        'LabelAudioFileDuration
        '
        Me.LabelAudioFileDuration.AutoSize = True
        Me.LabelAudioFileDuration.Location = New System.Drawing.Point(115, 309)
        Me.LabelAudioFileDuration.Name = "LabelAudioFileDuration"
        Me.LabelAudioFileDuration.Size = New System.Drawing.Size(27, 13)
        Me.LabelAudioFileDuration.TabIndex = 2
        Me.LabelAudioFileDuration.Text = "N/A"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 309)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Audio file duration:"
        '
        'listviewItemDetails
        '
        Me.listviewItemDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnAttributeName, Me.columnAttributeValue})
        Me.listviewItemDetails.FullRowSelect = True
        Me.listviewItemDetails.Location = New System.Drawing.Point(5, 24)
        Me.listviewItemDetails.MultiSelect = False
        Me.listviewItemDetails.Name = "listviewItemDetails"
        Me.listviewItemDetails.Size = New System.Drawing.Size(662, 272)
        Me.listviewItemDetails.TabIndex = 0
        Me.listviewItemDetails.UseCompatibleStateImageBehavior = False
        Me.listviewItemDetails.View = System.Windows.Forms.View.Details
        '
        'columnAttributeName
        '
        Me.columnAttributeName.Text = "Attribute Name"
        Me.columnAttributeName.Width = 300
        '
        'columnAttributeValue
        '
        Me.columnAttributeValue.Text = "Attribute Value"
        Me.columnAttributeValue.Width = 300
        '
        'buttonRefresh
        '
        Me.buttonRefresh.Location = New System.Drawing.Point(541, 387)
        Me.buttonRefresh.Name = "buttonRefresh"
        Me.buttonRefresh.Size = New System.Drawing.Size(75, 23)
        Me.buttonRefresh.TabIndex = 5
        Me.buttonRefresh.Text = "Refresh"
        Me.buttonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(622, 387)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 25
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormViewItemDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(706, 441)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.buttonRefresh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxItemFilename)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormViewItemDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "formViewItemDetails"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxItemFilename As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents listviewItemDetails As System.Windows.Forms.ListView
    Friend WithEvents columnAttributeName As System.Windows.Forms.ColumnHeader
    Friend WithEvents columnAttributeValue As System.Windows.Forms.ColumnHeader
    Friend WithEvents buttonRefresh As System.Windows.Forms.Button
    Friend WithEvents LabelAudioFileDuration As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
