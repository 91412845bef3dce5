<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTestSpeech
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTestSpeech))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Options = New System.Windows.Forms.TabControl()
        Me.TabPageTextToSpeech = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxUseSSML = New System.Windows.Forms.CheckBox()
        Me.buttonDetails = New System.Windows.Forms.Button()
        Me.comboVoice = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxTestText = New System.Windows.Forms.TextBox()
        Me.volumeLabel = New System.Windows.Forms.Label()
        Me.Volume = New System.Windows.Forms.NumericUpDown()
        Me.speedLabel = New System.Windows.Forms.Label()
        Me.Speed = New System.Windows.Forms.NumericUpDown()
        Me.ButtonPlay = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Options.SuspendLayout()
        Me.TabPageTextToSpeech.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Volume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 328)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(478, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Options
        '
        Me.Options.Controls.Add(Me.TabPageTextToSpeech)
        Me.Options.Location = New System.Drawing.Point(12, 12)
        Me.Options.Name = "Options"
        Me.Options.SelectedIndex = 0
        Me.Options.Size = New System.Drawing.Size(454, 281)
        Me.Options.TabIndex = 33
        '
        'TabPageTextToSpeech
        '
        Me.TabPageTextToSpeech.Controls.Add(Me.GroupBox1)
        Me.TabPageTextToSpeech.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTextToSpeech.Name = "TabPageTextToSpeech"
        Me.TabPageTextToSpeech.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTextToSpeech.Size = New System.Drawing.Size(446, 255)
        Me.TabPageTextToSpeech.TabIndex = 0
        Me.TabPageTextToSpeech.Text = "Text to speech"
        Me.TabPageTextToSpeech.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxUseSSML)
        Me.GroupBox1.Controls.Add(Me.buttonDetails)
        Me.GroupBox1.Controls.Add(Me.comboVoice)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBoxTestText)
        Me.GroupBox1.Controls.Add(Me.volumeLabel)
        Me.GroupBox1.Controls.Add(Me.Volume)
        Me.GroupBox1.Controls.Add(Me.speedLabel)
        Me.GroupBox1.Controls.Add(Me.Speed)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 241)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Test settings"
        '
        'CheckBoxUseSSML
        '
        Me.CheckBoxUseSSML.AutoSize = True
        Me.CheckBoxUseSSML.Location = New System.Drawing.Point(11, 212)
        Me.CheckBoxUseSSML.Name = "CheckBoxUseSSML"
        Me.CheckBoxUseSSML.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxUseSSML.TabIndex = 30
        Me.CheckBoxUseSSML.Text = "Use SSML"
        Me.CheckBoxUseSSML.UseVisualStyleBackColor = True
        '
        'buttonDetails
        '
        Me.buttonDetails.Location = New System.Drawing.Point(346, 71)
        Me.buttonDetails.Name = "buttonDetails"
        Me.buttonDetails.Size = New System.Drawing.Size(75, 23)
        Me.buttonDetails.TabIndex = 3
        Me.buttonDetails.Text = "Details"
        Me.buttonDetails.UseVisualStyleBackColor = True
        '
        'comboVoice
        '
        Me.comboVoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboVoice.FormattingEnabled = True
        Me.comboVoice.Location = New System.Drawing.Point(80, 71)
        Me.comboVoice.Name = "comboVoice"
        Me.comboVoice.Size = New System.Drawing.Size(260, 21)
        Me.comboVoice.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Voice:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Text to test:"
        '
        'TextBoxTestText
        '
        Me.TextBoxTestText.Location = New System.Drawing.Point(80, 98)
        Me.TextBoxTestText.Multiline = True
        Me.TextBoxTestText.Name = "TextBoxTestText"
        Me.TextBoxTestText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxTestText.Size = New System.Drawing.Size(341, 108)
        Me.TextBoxTestText.TabIndex = 4
        '
        'volumeLabel
        '
        Me.volumeLabel.AutoSize = True
        Me.volumeLabel.Location = New System.Drawing.Point(11, 21)
        Me.volumeLabel.Name = "volumeLabel"
        Me.volumeLabel.Size = New System.Drawing.Size(45, 13)
        Me.volumeLabel.TabIndex = 26
        Me.volumeLabel.Text = "Volume:"
        '
        'Volume
        '
        Me.Volume.Location = New System.Drawing.Point(80, 19)
        Me.Volume.Name = "Volume"
        Me.Volume.Size = New System.Drawing.Size(63, 20)
        Me.Volume.TabIndex = 0
        Me.Volume.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'speedLabel
        '
        Me.speedLabel.AutoSize = True
        Me.speedLabel.Location = New System.Drawing.Point(11, 47)
        Me.speedLabel.Name = "speedLabel"
        Me.speedLabel.Size = New System.Drawing.Size(41, 13)
        Me.speedLabel.TabIndex = 25
        Me.speedLabel.Text = "Speed:"
        '
        'Speed
        '
        Me.Speed.Location = New System.Drawing.Point(80, 45)
        Me.Speed.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Speed.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.Speed.Name = "Speed"
        Me.Speed.Size = New System.Drawing.Size(65, 20)
        Me.Speed.TabIndex = 1
        Me.Speed.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ButtonPlay
        '
        Me.ButtonPlay.Location = New System.Drawing.Point(312, 299)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(73, 23)
        Me.ButtonPlay.TabIndex = 5
        Me.ButtonPlay.Text = "Play"
        Me.ButtonPlay.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(391, 299)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 34
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormTestSpeech
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 350)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.Options)
        Me.Controls.Add(Me.ButtonPlay)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormTestSpeech"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormTestSpeech"
        Me.Options.ResumeLayout(False)
        Me.TabPageTextToSpeech.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Volume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Options As System.Windows.Forms.TabControl
    Friend WithEvents TabPageTextToSpeech As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents buttonDetails As System.Windows.Forms.Button
    Friend WithEvents comboVoice As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTestText As System.Windows.Forms.TextBox
    Private WithEvents volumeLabel As System.Windows.Forms.Label
    Private WithEvents Volume As System.Windows.Forms.NumericUpDown
    Private WithEvents speedLabel As System.Windows.Forms.Label
    Private WithEvents Speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonPlay As System.Windows.Forms.Button
    Friend WithEvents CheckBoxUseSSML As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
