<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVoiceDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormVoiceDetails))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.labelSupportedAudioFormats = New System.Windows.Forms.Label()
        Me.labelDescription = New System.Windows.Forms.Label()
        Me.labelCulture = New System.Windows.Forms.Label()
        Me.labelAge = New System.Windows.Forms.Label()
        Me.labelGender = New System.Windows.Forms.Label()
        Me.labelID = New System.Windows.Forms.Label()
        Me.labelName = New System.Windows.Forms.Label()
        Me.comboVoice = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.labelSupportedAudioFormats)
        Me.GroupBox1.Controls.Add(Me.labelDescription)
        Me.GroupBox1.Controls.Add(Me.labelCulture)
        Me.GroupBox1.Controls.Add(Me.labelAge)
        Me.GroupBox1.Controls.Add(Me.labelGender)
        Me.GroupBox1.Controls.Add(Me.labelID)
        Me.GroupBox1.Controls.Add(Me.labelName)
        Me.GroupBox1.Controls.Add(Me.comboVoice)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(495, 231)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'labelSupportedAudioFormats
        '
        Me.labelSupportedAudioFormats.AutoSize = True
        Me.labelSupportedAudioFormats.Location = New System.Drawing.Point(10, 199)
        Me.labelSupportedAudioFormats.Name = "labelSupportedAudioFormats"
        Me.labelSupportedAudioFormats.Size = New System.Drawing.Size(41, 13)
        Me.labelSupportedAudioFormats.TabIndex = 39
        Me.labelSupportedAudioFormats.Text = "Name: "
        '
        'labelDescription
        '
        Me.labelDescription.AutoSize = True
        Me.labelDescription.Location = New System.Drawing.Point(10, 177)
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(41, 13)
        Me.labelDescription.TabIndex = 38
        Me.labelDescription.Text = "Name: "
        '
        'labelCulture
        '
        Me.labelCulture.AutoSize = True
        Me.labelCulture.Location = New System.Drawing.Point(10, 152)
        Me.labelCulture.Name = "labelCulture"
        Me.labelCulture.Size = New System.Drawing.Size(41, 13)
        Me.labelCulture.TabIndex = 37
        Me.labelCulture.Text = "Name: "
        '
        'labelAge
        '
        Me.labelAge.AutoSize = True
        Me.labelAge.Location = New System.Drawing.Point(10, 128)
        Me.labelAge.Name = "labelAge"
        Me.labelAge.Size = New System.Drawing.Size(41, 13)
        Me.labelAge.TabIndex = 36
        Me.labelAge.Text = "Name: "
        '
        'labelGender
        '
        Me.labelGender.AutoSize = True
        Me.labelGender.Location = New System.Drawing.Point(10, 103)
        Me.labelGender.Name = "labelGender"
        Me.labelGender.Size = New System.Drawing.Size(41, 13)
        Me.labelGender.TabIndex = 35
        Me.labelGender.Text = "Name: "
        '
        'labelID
        '
        Me.labelID.AutoSize = True
        Me.labelID.Location = New System.Drawing.Point(10, 81)
        Me.labelID.Name = "labelID"
        Me.labelID.Size = New System.Drawing.Size(41, 13)
        Me.labelID.TabIndex = 34
        Me.labelID.Text = "Name: "
        '
        'labelName
        '
        Me.labelName.AutoSize = True
        Me.labelName.Location = New System.Drawing.Point(10, 56)
        Me.labelName.Name = "labelName"
        Me.labelName.Size = New System.Drawing.Size(41, 13)
        Me.labelName.TabIndex = 33
        Me.labelName.Text = "Name: "
        '
        'comboVoice
        '
        Me.comboVoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboVoice.FormattingEnabled = True
        Me.comboVoice.Location = New System.Drawing.Point(79, 19)
        Me.comboVoice.Name = "comboVoice"
        Me.comboVoice.Size = New System.Drawing.Size(399, 21)
        Me.comboVoice.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Voice:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 278)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(515, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(432, 249)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'FormVoiceDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 300)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormVoiceDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormVoiceDetails"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents labelSupportedAudioFormats As System.Windows.Forms.Label
    Friend WithEvents labelDescription As System.Windows.Forms.Label
    Friend WithEvents labelCulture As System.Windows.Forms.Label
    Friend WithEvents labelAge As System.Windows.Forms.Label
    Friend WithEvents labelGender As System.Windows.Forms.Label
    Friend WithEvents labelID As System.Windows.Forms.Label
    Friend WithEvents labelName As System.Windows.Forms.Label
    Friend WithEvents comboVoice As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
End Class
