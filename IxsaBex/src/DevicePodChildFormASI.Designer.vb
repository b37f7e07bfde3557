Partial Public Class DevicePodChildFormASI
    Inherits DevicePodChildForm

    Friend DeviceOverviewPanel As Panel
    Friend DeviceOutputsFromNetworkPanel_1 As Panel
    Friend DeviceOutputsFromNetworkPanel_2 As Panel
    Friend DevicePresetsPanel As Panel

    Private Sub InitializeComponent()
        Me.DeviceOverviewPanel = New System.Windows.Forms.Panel()
        Me.DeviceOutputsFromNetworkPanel_1 = New System.Windows.Forms.Panel()
        Me.DeviceOutputsFromNetworkPanel_2 = New System.Windows.Forms.Panel()
        Me.DevicePresetsPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'DeviceOverviewPanel
        '
        Me.DeviceOverviewPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.DeviceOverviewPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceOverviewPanel.Location = New System.Drawing.Point(0, 28)
        Me.DeviceOverviewPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DeviceOverviewPanel.Name = "DeviceOverviewPanel"
        Me.DeviceOverviewPanel.Size = New System.Drawing.Size(213, 392)
        Me.DeviceOverviewPanel.TabIndex = 1
        '
        'DeviceOutputsFromNetworkPanel_1
        '
        Me.DeviceOutputsFromNetworkPanel_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DeviceOutputsFromNetworkPanel_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceOutputsFromNetworkPanel_1.Location = New System.Drawing.Point(217, 28)
        Me.DeviceOutputsFromNetworkPanel_1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DeviceOutputsFromNetworkPanel_1.Name = "DeviceOutputsFromNetworkPanel_1"
        Me.DeviceOutputsFromNetworkPanel_1.Size = New System.Drawing.Size(377, 392)
        Me.DeviceOutputsFromNetworkPanel_1.TabIndex = 2
        Me.DeviceOutputsFromNetworkPanel_1.Visible = False
        '
        'DeviceOutputsFromNetworkPanel_2
        '
        Me.DeviceOutputsFromNetworkPanel_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DeviceOutputsFromNetworkPanel_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceOutputsFromNetworkPanel_2.Location = New System.Drawing.Point(598, 28)
        Me.DeviceOutputsFromNetworkPanel_2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DeviceOutputsFromNetworkPanel_2.Name = "DeviceOutputsFromNetworkPanel_2"
        Me.DeviceOutputsFromNetworkPanel_2.Size = New System.Drawing.Size(377, 392)
        Me.DeviceOutputsFromNetworkPanel_2.TabIndex = 3
        Me.DeviceOutputsFromNetworkPanel_2.Visible = False
        '
        'DevicePresetsPanel
        '
        Me.DevicePresetsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DevicePresetsPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevicePresetsPanel.Location = New System.Drawing.Point(0, 423)
        Me.DevicePresetsPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DevicePresetsPanel.Name = "DevicePresetsPanel"
        Me.DevicePresetsPanel.Size = New System.Drawing.Size(975, 149)
        Me.DevicePresetsPanel.TabIndex = 4
        Me.DevicePresetsPanel.Visible = False
        '
        'DevicePodChildForm
        '
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(215, 423)
        Me.Controls.Add(Me.DevicePresetsPanel)
        Me.Controls.Add(Me.DeviceOutputsFromNetworkPanel_2)
        Me.Controls.Add(Me.DeviceOutputsFromNetworkPanel_1)
        Me.Controls.Add(Me.DeviceOverviewPanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "DevicePodChildForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
