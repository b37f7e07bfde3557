Partial Public Class DevicePodChildFormAllFrame
    Inherits DevicePodChildForm

    Private DeviceOverviewPanel As Panel
    Private DeviceInputsToNetworkPanel As Panel
    Private DeviceOutputsFromNetworkPanel As Panel
    Private DevicePresetsPanel As Panel

    Private Sub InitializeComponent()
        Me.DeviceOverviewPanel = New System.Windows.Forms.Panel()
        Me.DeviceInputsToNetworkPanel = New System.Windows.Forms.Panel()
        Me.DeviceOutputsFromNetworkPanel = New System.Windows.Forms.Panel()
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
        Me.DeviceOverviewPanel.Size = New System.Drawing.Size(213, 551)
        Me.DeviceOverviewPanel.TabIndex = 1
        '
        'DeviceInputsToNetworkPanel
        '
        Me.DeviceInputsToNetworkPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DeviceInputsToNetworkPanel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceInputsToNetworkPanel.Location = New System.Drawing.Point(217, 28)
        Me.DeviceInputsToNetworkPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DeviceInputsToNetworkPanel.Name = "DeviceInputsToNetworkPanel"
        Me.DeviceInputsToNetworkPanel.Size = New System.Drawing.Size(332, 551)
        Me.DeviceInputsToNetworkPanel.TabIndex = 2
        Me.DeviceInputsToNetworkPanel.Visible = False
        '
        'DeviceOutputsFromNetworkPanel
        '
        Me.DeviceOutputsFromNetworkPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DeviceOutputsFromNetworkPanel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceOutputsFromNetworkPanel.Location = New System.Drawing.Point(553, 28)
        Me.DeviceOutputsFromNetworkPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DeviceOutputsFromNetworkPanel.Name = "DeviceOutputsFromNetworkPanel"
        Me.DeviceOutputsFromNetworkPanel.Size = New System.Drawing.Size(377, 551)
        Me.DeviceOutputsFromNetworkPanel.TabIndex = 3
        Me.DeviceOutputsFromNetworkPanel.Visible = False
        '
        'DevicePresetsPanel
        '
        Me.DevicePresetsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.DevicePresetsPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevicePresetsPanel.Location = New System.Drawing.Point(0, 583)
        Me.DevicePresetsPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.DevicePresetsPanel.Name = "DevicePresetsPanel"
        Me.DevicePresetsPanel.Size = New System.Drawing.Size(930, 153)
        Me.DevicePresetsPanel.TabIndex = 4
        Me.DevicePresetsPanel.Visible = False
        '
        'DevicePodChildFormAllFrame
        '
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(215, 551)
        Me.Controls.Add(Me.DevicePresetsPanel)
        Me.Controls.Add(Me.DeviceOutputsFromNetworkPanel)
        Me.Controls.Add(Me.DeviceInputsToNetworkPanel)
        Me.Controls.Add(Me.DeviceOverviewPanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "DevicePodChildFormAllFrame"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
