<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSettings))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Speed = New System.Windows.Forms.NumericUpDown()
        Me.Volume = New System.Windows.Forms.NumericUpDown()
        Me.buttonDetails = New System.Windows.Forms.Button()
        Me.comboVoice = New System.Windows.Forms.ComboBox()
        Me.volumeLabel = New System.Windows.Forms.Label()
        Me.speedLabel = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Volume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 162)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(381, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'buttonCancel
        '
        Me.buttonCancel.Location = New System.Drawing.Point(294, 128)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.TabIndex = 6
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(213, 128)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 23)
        Me.buttonOK.TabIndex = 5
        Me.buttonOK.Text = "OK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Speed)
        Me.GroupBox1.Controls.Add(Me.Volume)
        Me.GroupBox1.Controls.Add(Me.buttonDetails)
        Me.GroupBox1.Controls.Add(Me.comboVoice)
        Me.GroupBox1.Controls.Add(Me.volumeLabel)
        Me.GroupBox1.Controls.Add(Me.speedLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(357, 110)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Voice:"
        '
        'Speed
        '
        Me.Speed.Location = New System.Drawing.Point(174, 26)
        Me.Speed.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Speed.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(64, 20)
        Me.Speed.TabIndex = 2
        Me.Speed.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Volume
        '
        Me.Volume.Location = New System.Drawing.Point(57, 26)
        Me.Volume.Name = "Volume"
        Me.Volume.Size = New System.Drawing.Size(64, 20)
        Me.Volume.TabIndex = 1
        Me.Volume.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'buttonDetails
        '
        Me.buttonDetails.Location = New System.Drawing.Point(272, 71)
        Me.buttonDetails.Name = "buttonDetails"
        Me.buttonDetails.Size = New System.Drawing.Size(75, 23)
        Me.buttonDetails.TabIndex = 4
        Me.buttonDetails.Text = "Details"
        Me.buttonDetails.UseVisualStyleBackColor = True
        '
        'comboVoice
        '
        Me.comboVoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboVoice.FormattingEnabled = True
        Me.comboVoice.Location = New System.Drawing.Point(6, 73)
        Me.comboVoice.Name = "comboVoice"
        Me.comboVoice.Size = New System.Drawing.Size(260, 21)
        Me.comboVoice.TabIndex = 3
        '
        'volumeLabel
        '
        Me.volumeLabel.AutoSize = True
        Me.volumeLabel.Location = New System.Drawing.Point(6, 28)
        Me.volumeLabel.Name = "volumeLabel"
        Me.volumeLabel.Size = New System.Drawing.Size(45, 13)
        Me.volumeLabel.TabIndex = 22
        Me.volumeLabel.Text = "Volume:"
        '
        'speedLabel
        '
        Me.speedLabel.AutoSize = True
        Me.speedLabel.Location = New System.Drawing.Point(127, 30)
        Me.speedLabel.Name = "speedLabel"
        Me.speedLabel.Size = New System.Drawing.Size(41, 13)
        Me.speedLabel.TabIndex = 21
        Me.speedLabel.Text = "Speed:"
        '
        'FormSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 184)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Volume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Volume As System.Windows.Forms.NumericUpDown
    Friend WithEvents buttonDetails As System.Windows.Forms.Button
    Friend WithEvents comboVoice As System.Windows.Forms.ComboBox
    Private WithEvents volumeLabel As System.Windows.Forms.Label
    Private WithEvents speedLabel As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
End Class
