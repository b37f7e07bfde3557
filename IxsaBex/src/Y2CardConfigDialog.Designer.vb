<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Y2CardConfigDialog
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cardConfigurationSettingsOKButton = New System.Windows.Forms.Button()
        Me.cardConfigurationSettingsCancelButton = New System.Windows.Forms.Button()
        Me.mControlSettingsRadioButton1 = New System.Windows.Forms.RadioButton()
        Me.mControlSettingsRadioButton2 = New System.Windows.Forms.RadioButton()
        Me.mControlSettingsCheckBox1 = New System.Windows.Forms.CheckBox()
        Me.mControlSettingsCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.mControlSettingsCheckBox3 = New System.Windows.Forms.CheckBox()
        Me.mControlSettingsCheckBox4 = New System.Windows.Forms.CheckBox()
        Me.mControlSettingsNetworkSlotsGroupBox = New System.Windows.Forms.GroupBox()
        Me.mControlSettingsRS422CommunicationGroupBox = New System.Windows.Forms.GroupBox()
        Me.cardConfigurationlGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mControlSettingsOffLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mControlSettingsOnLabel = New System.Windows.Forms.Label()
        Me.cardModelSettingsStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.my8Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.my16Label = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.padModeGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.padModeSettingManualRadioButton = New System.Windows.Forms.RadioButton()
        Me.padModeSettingAutoRadioButton = New System.Windows.Forms.RadioButton()
        Me.mControlSettingsNetworkSlotsGroupBox.SuspendLayout()
        Me.mControlSettingsRS422CommunicationGroupBox.SuspendLayout()
        Me.cardConfigurationlGroupBox.SuspendLayout()
        Me.cardModelSettingsStatusGroupBox.SuspendLayout()
        Me.padModeGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(6, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(336, 38)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Be sure to set DIP switch #10 on the front panel of the 6416Y2 card to activate m" & _
            "-control."
        '
        'cardConfigurationSettingsOKButton
        '
        Me.cardConfigurationSettingsOKButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cardConfigurationSettingsOKButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cardConfigurationSettingsOKButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cardConfigurationSettingsOKButton.Location = New System.Drawing.Point(83, 678)
        Me.cardConfigurationSettingsOKButton.Name = "cardConfigurationSettingsOKButton"
        Me.cardConfigurationSettingsOKButton.Size = New System.Drawing.Size(75, 23)
        Me.cardConfigurationSettingsOKButton.TabIndex = 7
        Me.cardConfigurationSettingsOKButton.Text = "OK"
        Me.cardConfigurationSettingsOKButton.UseVisualStyleBackColor = True
        '
        'cardConfigurationSettingsCancelButton
        '
        Me.cardConfigurationSettingsCancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cardConfigurationSettingsCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cardConfigurationSettingsCancelButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cardConfigurationSettingsCancelButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cardConfigurationSettingsCancelButton.Location = New System.Drawing.Point(223, 678)
        Me.cardConfigurationSettingsCancelButton.Name = "cardConfigurationSettingsCancelButton"
        Me.cardConfigurationSettingsCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.cardConfigurationSettingsCancelButton.TabIndex = 5
        Me.cardConfigurationSettingsCancelButton.Text = "Cancel"
        Me.cardConfigurationSettingsCancelButton.UseVisualStyleBackColor = True
        '
        'mControlSettingsRadioButton1
        '
        Me.mControlSettingsRadioButton1.AutoSize = True
        Me.mControlSettingsRadioButton1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mControlSettingsRadioButton1.Location = New System.Drawing.Point(7, 22)
        Me.mControlSettingsRadioButton1.Name = "mControlSettingsRadioButton1"
        Me.mControlSettingsRadioButton1.Size = New System.Drawing.Size(335, 18)
        Me.mControlSettingsRadioButton1.TabIndex = 1
        Me.mControlSettingsRadioButton1.TabStop = True
        Me.mControlSettingsRadioButton1.Text = "Rear Panel (All devices except LS9; requires a DB9 serial cable)"
        Me.mControlSettingsRadioButton1.UseVisualStyleBackColor = True
        '
        'mControlSettingsRadioButton2
        '
        Me.mControlSettingsRadioButton2.AutoSize = True
        Me.mControlSettingsRadioButton2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mControlSettingsRadioButton2.Location = New System.Drawing.Point(7, 46)
        Me.mControlSettingsRadioButton2.Name = "mControlSettingsRadioButton2"
        Me.mControlSettingsRadioButton2.Size = New System.Drawing.Size(128, 18)
        Me.mControlSettingsRadioButton2.TabIndex = 2
        Me.mControlSettingsRadioButton2.TabStop = True
        Me.mControlSettingsRadioButton2.Text = "Backplane (LS9 only)"
        Me.mControlSettingsRadioButton2.UseVisualStyleBackColor = True
        '
        'mControlSettingsCheckBox1
        '
        Me.mControlSettingsCheckBox1.AutoSize = True
        Me.mControlSettingsCheckBox1.Location = New System.Drawing.Point(6, 21)
        Me.mControlSettingsCheckBox1.Name = "mControlSettingsCheckBox1"
        Me.mControlSettingsCheckBox1.Size = New System.Drawing.Size(54, 18)
        Me.mControlSettingsCheckBox1.TabIndex = 3
        Me.mControlSettingsCheckBox1.Text = "1 - 16"
        Me.mControlSettingsCheckBox1.UseVisualStyleBackColor = True
        '
        'mControlSettingsCheckBox2
        '
        Me.mControlSettingsCheckBox2.AutoSize = True
        Me.mControlSettingsCheckBox2.Location = New System.Drawing.Point(6, 44)
        Me.mControlSettingsCheckBox2.Name = "mControlSettingsCheckBox2"
        Me.mControlSettingsCheckBox2.Size = New System.Drawing.Size(60, 18)
        Me.mControlSettingsCheckBox2.TabIndex = 4
        Me.mControlSettingsCheckBox2.Text = "17 - 32"
        Me.mControlSettingsCheckBox2.UseVisualStyleBackColor = True
        '
        'mControlSettingsCheckBox3
        '
        Me.mControlSettingsCheckBox3.AutoSize = True
        Me.mControlSettingsCheckBox3.Location = New System.Drawing.Point(6, 67)
        Me.mControlSettingsCheckBox3.Name = "mControlSettingsCheckBox3"
        Me.mControlSettingsCheckBox3.Size = New System.Drawing.Size(60, 18)
        Me.mControlSettingsCheckBox3.TabIndex = 5
        Me.mControlSettingsCheckBox3.Text = "33 - 48"
        Me.mControlSettingsCheckBox3.UseVisualStyleBackColor = True
        '
        'mControlSettingsCheckBox4
        '
        Me.mControlSettingsCheckBox4.AutoSize = True
        Me.mControlSettingsCheckBox4.Location = New System.Drawing.Point(6, 90)
        Me.mControlSettingsCheckBox4.Name = "mControlSettingsCheckBox4"
        Me.mControlSettingsCheckBox4.Size = New System.Drawing.Size(60, 18)
        Me.mControlSettingsCheckBox4.TabIndex = 6
        Me.mControlSettingsCheckBox4.Text = "49 - 64"
        Me.mControlSettingsCheckBox4.UseVisualStyleBackColor = True
        '
        'mControlSettingsNetworkSlotsGroupBox
        '
        Me.mControlSettingsNetworkSlotsGroupBox.Controls.Add(Me.mControlSettingsCheckBox4)
        Me.mControlSettingsNetworkSlotsGroupBox.Controls.Add(Me.mControlSettingsCheckBox1)
        Me.mControlSettingsNetworkSlotsGroupBox.Controls.Add(Me.mControlSettingsCheckBox3)
        Me.mControlSettingsNetworkSlotsGroupBox.Controls.Add(Me.mControlSettingsCheckBox2)
        Me.mControlSettingsNetworkSlotsGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mControlSettingsNetworkSlotsGroupBox.Location = New System.Drawing.Point(16, 537)
        Me.mControlSettingsNetworkSlotsGroupBox.Name = "mControlSettingsNetworkSlotsGroupBox"
        Me.mControlSettingsNetworkSlotsGroupBox.Size = New System.Drawing.Size(348, 116)
        Me.mControlSettingsNetworkSlotsGroupBox.TabIndex = 3
        Me.mControlSettingsNetworkSlotsGroupBox.TabStop = False
        Me.mControlSettingsNetworkSlotsGroupBox.Text = "Network Slots to be remote controlled (m-control only)"
        '
        'mControlSettingsRS422CommunicationGroupBox
        '
        Me.mControlSettingsRS422CommunicationGroupBox.Controls.Add(Me.mControlSettingsRadioButton2)
        Me.mControlSettingsRS422CommunicationGroupBox.Controls.Add(Me.mControlSettingsRadioButton1)
        Me.mControlSettingsRS422CommunicationGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mControlSettingsRS422CommunicationGroupBox.Location = New System.Drawing.Point(16, 456)
        Me.mControlSettingsRS422CommunicationGroupBox.Name = "mControlSettingsRS422CommunicationGroupBox"
        Me.mControlSettingsRS422CommunicationGroupBox.Size = New System.Drawing.Size(348, 75)
        Me.mControlSettingsRS422CommunicationGroupBox.TabIndex = 2
        Me.mControlSettingsRS422CommunicationGroupBox.TabStop = False
        Me.mControlSettingsRS422CommunicationGroupBox.Text = "Serial Interface (m-control only)"
        '
        'cardConfigurationlGroupBox
        '
        Me.cardConfigurationlGroupBox.Controls.Add(Me.Label2)
        Me.cardConfigurationlGroupBox.Controls.Add(Me.mControlSettingsOffLabel)
        Me.cardConfigurationlGroupBox.Controls.Add(Me.Label1)
        Me.cardConfigurationlGroupBox.Controls.Add(Me.mControlSettingsOnLabel)
        Me.cardConfigurationlGroupBox.Controls.Add(Me.Label4)
        Me.cardConfigurationlGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cardConfigurationlGroupBox.Location = New System.Drawing.Point(16, 120)
        Me.cardConfigurationlGroupBox.Name = "cardConfigurationlGroupBox"
        Me.cardConfigurationlGroupBox.Size = New System.Drawing.Size(348, 100)
        Me.cardConfigurationlGroupBox.TabIndex = 1
        Me.cardConfigurationlGroupBox.TabStop = False
        Me.cardConfigurationlGroupBox.Text = "m-control (Read-Only)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(257, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 14)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Off"
        '
        'mControlSettingsOffLabel
        '
        Me.mControlSettingsOffLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mControlSettingsOffLabel.Location = New System.Drawing.Point(237, 32)
        Me.mControlSettingsOffLabel.Name = "mControlSettingsOffLabel"
        Me.mControlSettingsOffLabel.Size = New System.Drawing.Size(10, 10)
        Me.mControlSettingsOffLabel.TabIndex = 49
        Me.mControlSettingsOffLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 14)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "On"
        '
        'mControlSettingsOnLabel
        '
        Me.mControlSettingsOnLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mControlSettingsOnLabel.Location = New System.Drawing.Point(71, 32)
        Me.mControlSettingsOnLabel.Name = "mControlSettingsOnLabel"
        Me.mControlSettingsOnLabel.Size = New System.Drawing.Size(10, 10)
        Me.mControlSettingsOnLabel.TabIndex = 48
        Me.mControlSettingsOnLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cardModelSettingsStatusGroupBox
        '
        Me.cardModelSettingsStatusGroupBox.Controls.Add(Me.Label3)
        Me.cardModelSettingsStatusGroupBox.Controls.Add(Me.my8Label)
        Me.cardModelSettingsStatusGroupBox.Controls.Add(Me.Label6)
        Me.cardModelSettingsStatusGroupBox.Controls.Add(Me.my16Label)
        Me.cardModelSettingsStatusGroupBox.Controls.Add(Me.Label8)
        Me.cardModelSettingsStatusGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cardModelSettingsStatusGroupBox.Location = New System.Drawing.Point(16, 12)
        Me.cardModelSettingsStatusGroupBox.Name = "cardModelSettingsStatusGroupBox"
        Me.cardModelSettingsStatusGroupBox.Size = New System.Drawing.Size(348, 100)
        Me.cardModelSettingsStatusGroupBox.TabIndex = 8
        Me.cardModelSettingsStatusGroupBox.TabStop = False
        Me.cardModelSettingsStatusGroupBox.Text = "Card Mode (Read-Only)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(239, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 14)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "MY8 (8 Channels)"
        '
        'my8Label
        '
        Me.my8Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.my8Label.Location = New System.Drawing.Point(220, 28)
        Me.my8Label.Name = "my8Label"
        Me.my8Label.Size = New System.Drawing.Size(10, 10)
        Me.my8Label.TabIndex = 49
        Me.my8Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 14)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "MY16 (16 Channels)"
        '
        'my16Label
        '
        Me.my16Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.my16Label.Location = New System.Drawing.Point(16, 28)
        Me.my16Label.Name = "my16Label"
        Me.my16Label.Size = New System.Drawing.Size(10, 10)
        Me.my16Label.TabIndex = 48
        Me.my16Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(336, 44)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "The MY mode is set using DIP switch #10, found in block SW8." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MY8 mode is required for use " & _
            "with the PM1D and 88.2/96kHz sample rates."
        '
        'padModeGroupBox
        '
        Me.padModeGroupBox.Controls.Add(Me.Label9)
        Me.padModeGroupBox.Controls.Add(Me.Label7)
        Me.padModeGroupBox.Controls.Add(Me.Label5)
        Me.padModeGroupBox.Controls.Add(Me.padModeSettingManualRadioButton)
        Me.padModeGroupBox.Controls.Add(Me.padModeSettingAutoRadioButton)
        Me.padModeGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.padModeGroupBox.Location = New System.Drawing.Point(16, 226)
        Me.padModeGroupBox.Name = "padModeGroupBox"
        Me.padModeGroupBox.Size = New System.Drawing.Size(348, 224)
        Me.padModeGroupBox.TabIndex = 9
        Me.padModeGroupBox.TabStop = False
        Me.padModeGroupBox.Text = "Pad Mode (m-control only)"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(23, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(310, 28)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "NOTE: Audio briefly mutes on the selected channel when the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "pad state changes."
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(23, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(310, 51)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Pads on the Garvavik preamps cannot be changed from the console and must be engaged " & _
            "manually from IxsaBex or an RCI/MCS. The gain range is 0 to 55dB."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(23, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(310, 51)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "The pads on the Garvavik preamps are automatically engaged and disengaged as console" & _
            " settings change, offering the widest range of gain settings (80dB total). "
        '
        'padModeSettingManualRadioButton
        '
        Me.padModeSettingManualRadioButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.padModeSettingManualRadioButton.Location = New System.Drawing.Point(7, 140)
        Me.padModeSettingManualRadioButton.Name = "padModeSettingManualRadioButton"
        Me.padModeSettingManualRadioButton.Size = New System.Drawing.Size(326, 22)
        Me.padModeSettingManualRadioButton.TabIndex = 2
        Me.padModeSettingManualRadioButton.TabStop = True
        Me.padModeSettingManualRadioButton.Text = "Manual Pad"
        Me.padModeSettingManualRadioButton.UseVisualStyleBackColor = True
        '
        'padModeSettingAutoRadioButton
        '
        Me.padModeSettingAutoRadioButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.padModeSettingAutoRadioButton.Location = New System.Drawing.Point(6, 22)
        Me.padModeSettingAutoRadioButton.Name = "padModeSettingAutoRadioButton"
        Me.padModeSettingAutoRadioButton.Size = New System.Drawing.Size(327, 22)
        Me.padModeSettingAutoRadioButton.TabIndex = 1
        Me.padModeSettingAutoRadioButton.TabStop = True
        Me.padModeSettingAutoRadioButton.Text = "Auto Pad"
        Me.padModeSettingAutoRadioButton.UseVisualStyleBackColor = True
        '
        'Y2CardConfigDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton = Me.cardConfigurationSettingsCancelButton
        Me.ClientSize = New System.Drawing.Size(378, 713)
        Me.Controls.Add(Me.padModeGroupBox)
        Me.Controls.Add(Me.cardModelSettingsStatusGroupBox)
        Me.Controls.Add(Me.cardConfigurationlGroupBox)
        Me.Controls.Add(Me.mControlSettingsRS422CommunicationGroupBox)
        Me.Controls.Add(Me.mControlSettingsNetworkSlotsGroupBox)
        Me.Controls.Add(Me.cardConfigurationSettingsCancelButton)
        Me.Controls.Add(Me.cardConfigurationSettingsOKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Y2CardConfigDialog"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Card Configuration"
        Me.mControlSettingsNetworkSlotsGroupBox.ResumeLayout(False)
        Me.mControlSettingsNetworkSlotsGroupBox.PerformLayout()
        Me.mControlSettingsRS422CommunicationGroupBox.ResumeLayout(False)
        Me.mControlSettingsRS422CommunicationGroupBox.PerformLayout()
        Me.cardConfigurationlGroupBox.ResumeLayout(False)
        Me.cardConfigurationlGroupBox.PerformLayout()
        Me.cardModelSettingsStatusGroupBox.ResumeLayout(False)
        Me.cardModelSettingsStatusGroupBox.PerformLayout()
        Me.padModeGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cardConfigurationSettingsOKButton As System.Windows.Forms.Button
    Friend WithEvents cardConfigurationSettingsCancelButton As System.Windows.Forms.Button
    Friend WithEvents mControlSettingsRadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents mControlSettingsRadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents mControlSettingsCheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents mControlSettingsCheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents mControlSettingsCheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents mControlSettingsCheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents mControlSettingsNetworkSlotsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents mControlSettingsRS422CommunicationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cardConfigurationlGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mControlSettingsOnLabel As System.Windows.Forms.Label
    Friend WithEvents mControlSettingsOffLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cardModelSettingsStatusGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents my16Label As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents my8Label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents padModeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents padModeSettingManualRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents padModeSettingAutoRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class
