<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NETAudioSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NETAudioSetup))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AutoNameText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AutoPortText = New System.Windows.Forms.TextBox()
        Me.EncodingAAC = New System.Windows.Forms.RadioButton()
        Me.EncodingOGG = New System.Windows.Forms.RadioButton()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.DefaultButton = New System.Windows.Forms.Button()
        Me.SettingsButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AutoPort = New System.Windows.Forms.CheckBox()
        Me.Speakers = New System.Windows.Forms.GroupBox()
        Me.SpeakersListBox = New System.Windows.Forms.ListBox()
        Me.Computer = New System.Windows.Forms.GroupBox()
        Me.AutoName = New System.Windows.Forms.CheckBox()
        Me.AudioEncoding = New System.Windows.Forms.GroupBox()
        Me.AboutHelp = New System.Windows.Forms.PictureBox()
        Me.Speakers.SuspendLayout()
        Me.Computer.SuspendLayout()
        Me.AudioEncoding.SuspendLayout()
        CType(Me.AboutHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(78, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AutoNameText
        '
        Me.AutoNameText.BackColor = System.Drawing.Color.Black
        Me.AutoNameText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoNameText.ForeColor = System.Drawing.Color.SkyBlue
        Me.AutoNameText.Location = New System.Drawing.Point(153, 22)
        Me.AutoNameText.MaxLength = 15
        Me.AutoNameText.Name = "AutoNameText"
        Me.AutoNameText.Size = New System.Drawing.Size(128, 21)
        Me.AutoNameText.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(78, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Port:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AutoPortText
        '
        Me.AutoPortText.BackColor = System.Drawing.Color.Black
        Me.AutoPortText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoPortText.ForeColor = System.Drawing.Color.SkyBlue
        Me.AutoPortText.Location = New System.Drawing.Point(153, 50)
        Me.AutoPortText.MaxLength = 5
        Me.AutoPortText.Name = "AutoPortText"
        Me.AutoPortText.Size = New System.Drawing.Size(41, 21)
        Me.AutoPortText.TabIndex = 17
        '
        'EncodingAAC
        '
        Me.EncodingAAC.AutoSize = True
        Me.EncodingAAC.Checked = True
        Me.EncodingAAC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncodingAAC.ForeColor = System.Drawing.Color.White
        Me.EncodingAAC.Location = New System.Drawing.Point(81, 20)
        Me.EncodingAAC.Name = "EncodingAAC"
        Me.EncodingAAC.Size = New System.Drawing.Size(48, 19)
        Me.EncodingAAC.TabIndex = 19
        Me.EncodingAAC.TabStop = True
        Me.EncodingAAC.Text = "AAC"
        Me.EncodingAAC.UseVisualStyleBackColor = True
        '
        'EncodingOGG
        '
        Me.EncodingOGG.AutoSize = True
        Me.EncodingOGG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncodingOGG.ForeColor = System.Drawing.Color.White
        Me.EncodingOGG.Location = New System.Drawing.Point(81, 41)
        Me.EncodingOGG.Name = "EncodingOGG"
        Me.EncodingOGG.Size = New System.Drawing.Size(52, 19)
        Me.EncodingOGG.TabIndex = 20
        Me.EncodingOGG.Text = "OGG"
        Me.EncodingOGG.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.Black
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.OKButton.ForeColor = System.Drawing.Color.White
        Me.OKButton.Location = New System.Drawing.Point(331, 295)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 22
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'DefaultButton
        '
        Me.DefaultButton.BackColor = System.Drawing.Color.Black
        Me.DefaultButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.DefaultButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DefaultButton.ForeColor = System.Drawing.Color.White
        Me.DefaultButton.Location = New System.Drawing.Point(250, 295)
        Me.DefaultButton.Name = "DefaultButton"
        Me.DefaultButton.Size = New System.Drawing.Size(75, 23)
        Me.DefaultButton.TabIndex = 23
        Me.DefaultButton.Text = "&Default"
        Me.DefaultButton.UseVisualStyleBackColor = False
        '
        'SettingsButton
        '
        Me.SettingsButton.BackColor = System.Drawing.Color.Black
        Me.SettingsButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SettingsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SettingsButton.ForeColor = System.Drawing.Color.White
        Me.SettingsButton.Location = New System.Drawing.Point(291, 20)
        Me.SettingsButton.Name = "SettingsButton"
        Me.SettingsButton.Size = New System.Drawing.Size(75, 23)
        Me.SettingsButton.TabIndex = 24
        Me.SettingsButton.Text = "&Setting"
        Me.SettingsButton.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.SkyBlue
        Me.Label5.Location = New System.Drawing.Point(150, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "NETAudio Players"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.SkyBlue
        Me.Label6.Location = New System.Drawing.Point(150, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 15)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Compatible Audio Players"
        '
        'AutoPort
        '
        Me.AutoPort.AutoSize = True
        Me.AutoPort.Checked = True
        Me.AutoPort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoPort.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoPort.ForeColor = System.Drawing.Color.White
        Me.AutoPort.Location = New System.Drawing.Point(291, 53)
        Me.AutoPort.Name = "AutoPort"
        Me.AutoPort.Size = New System.Drawing.Size(75, 19)
        Me.AutoPort.TabIndex = 27
        Me.AutoPort.Text = "Auto Port"
        Me.AutoPort.UseVisualStyleBackColor = True
        '
        'Speakers
        '
        Me.Speakers.Controls.Add(Me.SettingsButton)
        Me.Speakers.Controls.Add(Me.SpeakersListBox)
        Me.Speakers.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Speakers.ForeColor = System.Drawing.Color.SkyBlue
        Me.Speakers.Location = New System.Drawing.Point(23, 18)
        Me.Speakers.Name = "Speakers"
        Me.Speakers.Size = New System.Drawing.Size(383, 61)
        Me.Speakers.TabIndex = 28
        Me.Speakers.TabStop = False
        Me.Speakers.Text = "Speakers"
        '
        'SpeakersListBox
        '
        Me.SpeakersListBox.BackColor = System.Drawing.Color.Black
        Me.SpeakersListBox.ForeColor = System.Drawing.Color.SkyBlue
        Me.SpeakersListBox.FormattingEnabled = True
        Me.SpeakersListBox.ItemHeight = 15
        Me.SpeakersListBox.Location = New System.Drawing.Point(13, 17)
        Me.SpeakersListBox.Name = "SpeakersListBox"
        Me.SpeakersListBox.Size = New System.Drawing.Size(268, 34)
        Me.SpeakersListBox.TabIndex = 25
        '
        'Computer
        '
        Me.Computer.Controls.Add(Me.AutoName)
        Me.Computer.Controls.Add(Me.Label2)
        Me.Computer.Controls.Add(Me.AutoPort)
        Me.Computer.Controls.Add(Me.Label3)
        Me.Computer.Controls.Add(Me.AutoPortText)
        Me.Computer.Controls.Add(Me.AutoNameText)
        Me.Computer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Computer.ForeColor = System.Drawing.Color.SkyBlue
        Me.Computer.Location = New System.Drawing.Point(23, 96)
        Me.Computer.Name = "Computer"
        Me.Computer.Size = New System.Drawing.Size(383, 84)
        Me.Computer.TabIndex = 29
        Me.Computer.TabStop = False
        Me.Computer.Text = "Computer"
        '
        'AutoName
        '
        Me.AutoName.AutoSize = True
        Me.AutoName.Checked = True
        Me.AutoName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoName.ForeColor = System.Drawing.Color.White
        Me.AutoName.Location = New System.Drawing.Point(291, 23)
        Me.AutoName.Name = "AutoName"
        Me.AutoName.Size = New System.Drawing.Size(87, 19)
        Me.AutoName.TabIndex = 28
        Me.AutoName.Text = "Auto Name"
        Me.AutoName.UseVisualStyleBackColor = True
        '
        'AudioEncoding
        '
        Me.AudioEncoding.Controls.Add(Me.EncodingAAC)
        Me.AudioEncoding.Controls.Add(Me.EncodingOGG)
        Me.AudioEncoding.Controls.Add(Me.Label6)
        Me.AudioEncoding.Controls.Add(Me.Label5)
        Me.AudioEncoding.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AudioEncoding.ForeColor = System.Drawing.Color.SkyBlue
        Me.AudioEncoding.Location = New System.Drawing.Point(23, 201)
        Me.AudioEncoding.Name = "AudioEncoding"
        Me.AudioEncoding.Size = New System.Drawing.Size(383, 73)
        Me.AudioEncoding.TabIndex = 30
        Me.AudioEncoding.TabStop = False
        Me.AudioEncoding.Text = "Audio Encoding"
        '
        'AboutHelp
        '
        Me.AboutHelp.BackColor = System.Drawing.Color.Transparent
        Me.AboutHelp.Image = My.Resources.Resources.HelpIconBlack
        Me.AboutHelp.ImageLocation = ""
        Me.AboutHelp.Location = New System.Drawing.Point(101, 300)
        Me.AboutHelp.Name = "AboutHelp"
        Me.AboutHelp.Size = New System.Drawing.Size(18, 18)
        Me.AboutHelp.TabIndex = 9
        Me.AboutHelp.TabStop = False
        '
        'NETAudioSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(431, 324)
        Me.Controls.Add(Me.AudioEncoding)
        Me.Controls.Add(Me.Computer)
        Me.Controls.Add(Me.Speakers)
        Me.Controls.Add(Me.DefaultButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.AboutHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NETAudioSetup"
        Me.Text = "NETAudio Setup"
        Me.Speakers.ResumeLayout(False)
        Me.Computer.ResumeLayout(False)
        Me.Computer.PerformLayout()
        Me.AudioEncoding.ResumeLayout(False)
        Me.AudioEncoding.PerformLayout()
        CType(Me.AboutHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AboutHelp As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AutoNameText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AutoPortText As System.Windows.Forms.TextBox
    Friend WithEvents EncodingAAC As System.Windows.Forms.RadioButton
    Friend WithEvents EncodingOGG As System.Windows.Forms.RadioButton
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents DefaultButton As System.Windows.Forms.Button
    Friend WithEvents SettingsButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AutoPort As System.Windows.Forms.CheckBox
    Friend WithEvents Speakers As System.Windows.Forms.GroupBox
    Friend WithEvents Computer As System.Windows.Forms.GroupBox
    Friend WithEvents AudioEncoding As System.Windows.Forms.GroupBox
    Friend WithEvents AutoName As System.Windows.Forms.CheckBox
    Friend WithEvents SpeakersListBox As System.Windows.Forms.ListBox

End Class
