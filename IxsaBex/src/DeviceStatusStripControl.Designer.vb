<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DeviceStatusStripControl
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
        Me.deviceStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.activeStatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.controlMasterToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.clockMasterToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.deviceStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'deviceStatusStrip
        '
        Me.deviceStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.deviceStatusStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.activeStatusToolStripStatusLabel, Me.controlMasterToolStripStatusLabel, Me.clockMasterToolStripStatusLabel})
        Me.deviceStatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.deviceStatusStrip.Name = "deviceStatusStrip"
        Me.deviceStatusStrip.ShowItemToolTips = True
        Me.deviceStatusStrip.Size = New System.Drawing.Size(213, 23)
        Me.deviceStatusStrip.SizingGrip = False
        Me.deviceStatusStrip.TabIndex = 70
        Me.deviceStatusStrip.Text = "StatusStrip"
        '
        'activeStatusToolStripStatusLabel
        '
        Me.activeStatusToolStripStatusLabel.AutoSize = False
        Me.activeStatusToolStripStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.activeStatusToolStripStatusLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.activeStatusToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.activeStatusToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.activeStatusToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.activeStatusToolStripStatusLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.activeStatusToolStripStatusLabel.Name = "activeStatusToolStripStatusLabel"
        Me.activeStatusToolStripStatusLabel.Size = New System.Drawing.Size(36, 18)
        '
        'controlMasterToolStripStatusLabel
        '
        Me.controlMasterToolStripStatusLabel.AutoSize = False
        Me.controlMasterToolStripStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.controlMasterToolStripStatusLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.controlMasterToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.controlMasterToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.controlMasterToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.controlMasterToolStripStatusLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.controlMasterToolStripStatusLabel.Name = "controlMasterToolStripStatusLabel"
        Me.controlMasterToolStripStatusLabel.Size = New System.Drawing.Size(92, 18)
        '
        'clockMasterToolStripStatusLabel
        '
        Me.clockMasterToolStripStatusLabel.AutoSize = False
        Me.clockMasterToolStripStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.clockMasterToolStripStatusLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.clockMasterToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.clockMasterToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.clockMasterToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.clockMasterToolStripStatusLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.clockMasterToolStripStatusLabel.Name = "clockMasterToolStripStatusLabel"
        Me.clockMasterToolStripStatusLabel.Size = New System.Drawing.Size(86, 18)
        '
        'DeviceStatusStripControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.deviceStatusStrip)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DeviceStatusStripControl"
        Me.Size = New System.Drawing.Size(213, 23)
        Me.deviceStatusStrip.ResumeLayout(False)
        Me.deviceStatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents deviceStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents activeStatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents controlMasterToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents clockMasterToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
End Class
