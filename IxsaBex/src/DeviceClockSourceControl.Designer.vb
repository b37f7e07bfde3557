<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceClockSourceControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.clockSourcePanel = New System.Windows.Forms.Panel
        Me.aesClockSourceLabel = New System.Windows.Forms.Label
        Me.wordClockSourceLabel = New System.Windows.Forms.Label
        Me.networkClockSourceLabel = New System.Windows.Forms.Label
        Me.clockSourceLabel = New System.Windows.Forms.Label
        Me.AES3ClockSourceRadioButton = New System.Windows.Forms.RadioButton
        Me.wordClockSourceRadioButton = New System.Windows.Forms.RadioButton
        Me.networkClockSourceRadioButton = New System.Windows.Forms.RadioButton
        Me.clockSourcePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'clockSourcePanel
        '
        Me.clockSourcePanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.clockSourcePanel.Controls.Add(Me.aesClockSourceLabel)
        Me.clockSourcePanel.Controls.Add(Me.wordClockSourceLabel)
        Me.clockSourcePanel.Controls.Add(Me.networkClockSourceLabel)
        Me.clockSourcePanel.Controls.Add(Me.clockSourceLabel)
        Me.clockSourcePanel.Controls.Add(Me.AES3ClockSourceRadioButton)
        Me.clockSourcePanel.Controls.Add(Me.wordClockSourceRadioButton)
        Me.clockSourcePanel.Controls.Add(Me.networkClockSourceRadioButton)
        Me.clockSourcePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clockSourcePanel.Location = New System.Drawing.Point(0, 0)
        Me.clockSourcePanel.Name = "clockSourcePanel"
        Me.clockSourcePanel.Size = New System.Drawing.Size(193, 60)
        Me.clockSourcePanel.TabIndex = 0
        '
        'aesClockSourceLabel
        '
        Me.aesClockSourceLabel.AutoSize = True
        Me.aesClockSourceLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aesClockSourceLabel.Location = New System.Drawing.Point(142, 20)
        Me.aesClockSourceLabel.Name = "aesClockSourceLabel"
        Me.aesClockSourceLabel.Size = New System.Drawing.Size(28, 14)
        Me.aesClockSourceLabel.TabIndex = 91
        Me.aesClockSourceLabel.Text = "AES"
        '
        'wordClockSourceLabel
        '
        Me.wordClockSourceLabel.AutoSize = True
        Me.wordClockSourceLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wordClockSourceLabel.Location = New System.Drawing.Point(80, 20)
        Me.wordClockSourceLabel.Name = "wordClockSourceLabel"
        Me.wordClockSourceLabel.Size = New System.Drawing.Size(33, 14)
        Me.wordClockSourceLabel.TabIndex = 90
        Me.wordClockSourceLabel.Text = "Word"
        '
        'networkClockSourceLabel
        '
        Me.networkClockSourceLabel.AutoSize = True
        Me.networkClockSourceLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.networkClockSourceLabel.Location = New System.Drawing.Point(12, 20)
        Me.networkClockSourceLabel.Name = "networkClockSourceLabel"
        Me.networkClockSourceLabel.Size = New System.Drawing.Size(48, 14)
        Me.networkClockSourceLabel.TabIndex = 89
        Me.networkClockSourceLabel.Text = "Network"
        '
        'clockSourceLabel
        '
        Me.clockSourceLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clockSourceLabel.Location = New System.Drawing.Point(21, 1)
        Me.clockSourceLabel.Name = "clockSourceLabel"
        Me.clockSourceLabel.Size = New System.Drawing.Size(150, 19)
        Me.clockSourceLabel.TabIndex = 88
        Me.clockSourceLabel.Text = "Audio Clock Source"
        Me.clockSourceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AES3ClockSourceRadioButton
        '
        Me.AES3ClockSourceRadioButton.AutoCheck = False
        Me.AES3ClockSourceRadioButton.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AES3ClockSourceRadioButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AES3ClockSourceRadioButton.Location = New System.Drawing.Point(149, 36)
        Me.AES3ClockSourceRadioButton.Name = "AES3ClockSourceRadioButton"
        Me.AES3ClockSourceRadioButton.Size = New System.Drawing.Size(15, 15)
        Me.AES3ClockSourceRadioButton.TabIndex = 87
        Me.AES3ClockSourceRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AES3ClockSourceRadioButton.UseVisualStyleBackColor = True
        '
        'wordClockSourceRadioButton
        '
        Me.wordClockSourceRadioButton.AutoCheck = False
        Me.wordClockSourceRadioButton.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.wordClockSourceRadioButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wordClockSourceRadioButton.Location = New System.Drawing.Point(89, 36)
        Me.wordClockSourceRadioButton.Name = "wordClockSourceRadioButton"
        Me.wordClockSourceRadioButton.Size = New System.Drawing.Size(15, 15)
        Me.wordClockSourceRadioButton.TabIndex = 86
        Me.wordClockSourceRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.wordClockSourceRadioButton.UseVisualStyleBackColor = True
        '
        'networkClockSourceRadioButton
        '
        Me.networkClockSourceRadioButton.AutoCheck = False
        Me.networkClockSourceRadioButton.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.networkClockSourceRadioButton.Checked = True
        Me.networkClockSourceRadioButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.networkClockSourceRadioButton.Location = New System.Drawing.Point(29, 36)
        Me.networkClockSourceRadioButton.Name = "networkClockSourceRadioButton"
        Me.networkClockSourceRadioButton.Size = New System.Drawing.Size(15, 15)
        Me.networkClockSourceRadioButton.TabIndex = 85
        Me.networkClockSourceRadioButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.networkClockSourceRadioButton.UseVisualStyleBackColor = True
        '
        'DeviceClockSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.clockSourcePanel)
        Me.Name = "DeviceClockSourceControl"
        Me.Size = New System.Drawing.Size(193, 60)
        Me.clockSourcePanel.ResumeLayout(False)
        Me.clockSourcePanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents clockSourcePanel As System.Windows.Forms.Panel
    Friend WithEvents aesClockSourceLabel As System.Windows.Forms.Label
    Friend WithEvents wordClockSourceLabel As System.Windows.Forms.Label
    Friend WithEvents networkClockSourceLabel As System.Windows.Forms.Label
    Friend WithEvents clockSourceLabel As System.Windows.Forms.Label
    Friend WithEvents AES3ClockSourceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents wordClockSourceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents networkClockSourceRadioButton As System.Windows.Forms.RadioButton

End Class
