Partial Class AllFrameDeviceOverviewControl
    Inherits DeviceOverviewControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.overviewControlsPanel = New System.Windows.Forms.Panel()
        Me.AllFrameClockSourceControl1 = New IxsaBex.AllFrameClockSourceControl()
        Me.deviceIDLabel = New System.Windows.Forms.Label()
        Me.IOCardOverviewPanel = New System.Windows.Forms.Panel()
        Me.cardInventoryPanelABC = New System.Windows.Forms.Panel()
        Me.LabelModCType = New System.Windows.Forms.Label()
        Me.LabelModBType = New System.Windows.Forms.Label()
        Me.LabelInvC = New System.Windows.Forms.Label()
        Me.LabelInvB = New System.Windows.Forms.Label()
        Me.LabelModAType = New System.Windows.Forms.Label()
        Me.LabelInvA = New System.Windows.Forms.Label()
        Me.IOCardsUnderscore = New System.Windows.Forms.Label()
        Me.IOCardsLabel = New System.Windows.Forms.Label()
        Me.cardInventoryPanelDEF = New System.Windows.Forms.Panel()
        Me.LabelInvD = New System.Windows.Forms.Label()
        Me.LabelModDType = New System.Windows.Forms.Label()
        Me.LabelInvE = New System.Windows.Forms.Label()
        Me.LabelModFType = New System.Windows.Forms.Label()
        Me.LabelInvF = New System.Windows.Forms.Label()
        Me.LabelModEType = New System.Windows.Forms.Label()
        Me.userLabelTextBox = New System.Windows.Forms.TextBox()
        Me.inputChannelsPanel = New System.Windows.Forms.Panel()
        Me.inputSlotRangeComboBox = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelF = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel21 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel22 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel23 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel24 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel21 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel22 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel23 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel24 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelE = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel17 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel18 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel19 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel20 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel17 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel18 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel19 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel20 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelD = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelC = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelB = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.inputModuleIDLabelA = New System.Windows.Forms.Label()
        Me.inputsLabel = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel01 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel02 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel03 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel04 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel05 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel06 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel07 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel08 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel09 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel10 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel11 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel12 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel13 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel14 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel15 = New System.Windows.Forms.Label()
        Me.inputChannelIDLabel16 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel01 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel02 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel03 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel04 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel05 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel06 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel07 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel08 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel09 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel10 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel11 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel12 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel13 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel14 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel15 = New System.Windows.Forms.Label()
        Me.inputChannelStatusLabel16 = New System.Windows.Forms.Label()
        Me.outputChannelsPanel = New System.Windows.Forms.Panel()
        Me.outputSlotRangeComboBox = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelD = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelF = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel17 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel18 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel19 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel20 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel21 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel22 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel23 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel24 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel17 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel18 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel19 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel20 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel21 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel22 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel23 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel24 = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelE = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelC = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelB = New System.Windows.Forms.Label()
        Me.outputModuleIDLabelA = New System.Windows.Forms.Label()
        Me.outputsLabel = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel01 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel02 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel03 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel04 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel05 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel06 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel07 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel08 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel09 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel10 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel11 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel12 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel13 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel14 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel15 = New System.Windows.Forms.Label()
        Me.outputChannelIDLabel16 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel01 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel02 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel03 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel04 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel05 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel06 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel07 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel08 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel09 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel10 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel11 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel12 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel13 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel14 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel15 = New System.Windows.Forms.Label()
        Me.outputChannelStatusLabel16 = New System.Windows.Forms.Label()
        Me.remoteControlGroupComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.AllFrameStandbyControl1 = New IxsaBex.AllFrameStandbyControl()
        Me.overviewControlsPanel.SuspendLayout()
        Me.IOCardOverviewPanel.SuspendLayout()
        Me.cardInventoryPanelABC.SuspendLayout()
        Me.cardInventoryPanelDEF.SuspendLayout()
        Me.inputChannelsPanel.SuspendLayout()
        Me.outputChannelsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'overviewControlsPanel
        '
        Me.overviewControlsPanel.Controls.Add(Me.AllFrameClockSourceControl1)
        Me.overviewControlsPanel.Controls.Add(Me.deviceIDLabel)
        Me.overviewControlsPanel.Controls.Add(Me.IOCardOverviewPanel)
        Me.overviewControlsPanel.Controls.Add(Me.userLabelTextBox)
        Me.overviewControlsPanel.Controls.Add(Me.inputChannelsPanel)
        Me.overviewControlsPanel.Controls.Add(Me.outputChannelsPanel)
        Me.overviewControlsPanel.Controls.Add(Me.remoteControlGroupComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.AllFrameStandbyControl1)
        Me.overviewControlsPanel.Location = New System.Drawing.Point(0, 0)
        Me.overviewControlsPanel.Name = "overviewControlsPanel"
        Me.overviewControlsPanel.Size = New System.Drawing.Size(220, 551)
        Me.overviewControlsPanel.TabIndex = 0
        '
        'AllFrameClockSourceControl1
        '
        Me.AllFrameClockSourceControl1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllFrameClockSourceControl1.Location = New System.Drawing.Point(3, 461)
        Me.AllFrameClockSourceControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.AllFrameClockSourceControl1.Name = "AllFrameClockSourceControl1"
        Me.AllFrameClockSourceControl1.Size = New System.Drawing.Size(214, 26)
        Me.AllFrameClockSourceControl1.TabIndex = 107
        '
        'deviceIDLabel
        '
        Me.deviceIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.deviceIDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceIDLabel.Location = New System.Drawing.Point(3, 1)
        Me.deviceIDLabel.Name = "deviceIDLabel"
        Me.deviceIDLabel.Size = New System.Drawing.Size(214, 23)
        Me.deviceIDLabel.TabIndex = 100
        Me.deviceIDLabel.Text = "Label1"
        Me.deviceIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IOCardOverviewPanel
        '
        Me.IOCardOverviewPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IOCardOverviewPanel.Controls.Add(Me.cardInventoryPanelABC)
        Me.IOCardOverviewPanel.Controls.Add(Me.IOCardsUnderscore)
        Me.IOCardOverviewPanel.Controls.Add(Me.IOCardsLabel)
        Me.IOCardOverviewPanel.Controls.Add(Me.cardInventoryPanelDEF)
        Me.IOCardOverviewPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IOCardOverviewPanel.Location = New System.Drawing.Point(3, 53)
        Me.IOCardOverviewPanel.Name = "IOCardOverviewPanel"
        Me.IOCardOverviewPanel.Size = New System.Drawing.Size(214, 92)
        Me.IOCardOverviewPanel.TabIndex = 104
        '
        'cardInventoryPanelABC
        '
        Me.cardInventoryPanelABC.BackColor = System.Drawing.Color.Silver
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelModCType)
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelModBType)
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelInvC)
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelInvB)
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelModAType)
        Me.cardInventoryPanelABC.Controls.Add(Me.LabelInvA)
        Me.cardInventoryPanelABC.Location = New System.Drawing.Point(12, 27)
        Me.cardInventoryPanelABC.Margin = New System.Windows.Forms.Padding(0)
        Me.cardInventoryPanelABC.Name = "cardInventoryPanelABC"
        Me.cardInventoryPanelABC.Size = New System.Drawing.Size(84, 58)
        Me.cardInventoryPanelABC.TabIndex = 4
        '
        'LabelModCType
        '
        Me.LabelModCType.BackColor = System.Drawing.Color.Silver
        Me.LabelModCType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModCType.ForeColor = System.Drawing.Color.Black
        Me.LabelModCType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModCType.Location = New System.Drawing.Point(19, 38)
        Me.LabelModCType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModCType.Name = "LabelModCType"
        Me.LabelModCType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModCType.TabIndex = 5
        Me.LabelModCType.Text = "C4m"
        Me.LabelModCType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelModBType
        '
        Me.LabelModBType.BackColor = System.Drawing.Color.Silver
        Me.LabelModBType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModBType.ForeColor = System.Drawing.Color.Black
        Me.LabelModBType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModBType.Location = New System.Drawing.Point(19, 19)
        Me.LabelModBType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModBType.Name = "LabelModBType"
        Me.LabelModBType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModBType.TabIndex = 4
        Me.LabelModBType.Text = "C4o"
        Me.LabelModBType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelInvC
        '
        Me.LabelInvC.BackColor = System.Drawing.Color.Silver
        Me.LabelInvC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvC.ForeColor = System.Drawing.Color.White
        Me.LabelInvC.Location = New System.Drawing.Point(0, 38)
        Me.LabelInvC.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvC.Name = "LabelInvC"
        Me.LabelInvC.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvC.TabIndex = 3
        Me.LabelInvC.Text = "C"
        Me.LabelInvC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelInvB
        '
        Me.LabelInvB.BackColor = System.Drawing.Color.Silver
        Me.LabelInvB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvB.ForeColor = System.Drawing.Color.White
        Me.LabelInvB.Location = New System.Drawing.Point(0, 19)
        Me.LabelInvB.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvB.Name = "LabelInvB"
        Me.LabelInvB.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvB.TabIndex = 2
        Me.LabelInvB.Text = "B"
        Me.LabelInvB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelModAType
        '
        Me.LabelModAType.BackColor = System.Drawing.Color.Silver
        Me.LabelModAType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModAType.ForeColor = System.Drawing.Color.Black
        Me.LabelModAType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModAType.Location = New System.Drawing.Point(19, 0)
        Me.LabelModAType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModAType.Name = "LabelModAType"
        Me.LabelModAType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModAType.TabIndex = 0
        Me.LabelModAType.Text = "C4dio"
        Me.LabelModAType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelInvA
        '
        Me.LabelInvA.BackColor = System.Drawing.Color.Silver
        Me.LabelInvA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvA.ForeColor = System.Drawing.Color.White
        Me.LabelInvA.Location = New System.Drawing.Point(0, 0)
        Me.LabelInvA.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvA.Name = "LabelInvA"
        Me.LabelInvA.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvA.TabIndex = 1
        Me.LabelInvA.Text = "A"
        Me.LabelInvA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IOCardsUnderscore
        '
        Me.IOCardsUnderscore.BackColor = System.Drawing.Color.White
        Me.IOCardsUnderscore.Location = New System.Drawing.Point(13, 21)
        Me.IOCardsUnderscore.Margin = New System.Windows.Forms.Padding(0)
        Me.IOCardsUnderscore.Name = "IOCardsUnderscore"
        Me.IOCardsUnderscore.Size = New System.Drawing.Size(182, 1)
        Me.IOCardsUnderscore.TabIndex = 1
        '
        'IOCardsLabel
        '
        Me.IOCardsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IOCardsLabel.Location = New System.Drawing.Point(10, 1)
        Me.IOCardsLabel.Name = "IOCardsLabel"
        Me.IOCardsLabel.Size = New System.Drawing.Size(100, 23)
        Me.IOCardsLabel.TabIndex = 0
        Me.IOCardsLabel.Text = "I/O Cards"
        Me.IOCardsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cardInventoryPanelDEF
        '
        Me.cardInventoryPanelDEF.BackColor = System.Drawing.Color.Silver
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelInvD)
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelModDType)
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelInvE)
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelModFType)
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelInvF)
        Me.cardInventoryPanelDEF.Controls.Add(Me.LabelModEType)
        Me.cardInventoryPanelDEF.Location = New System.Drawing.Point(110, 27)
        Me.cardInventoryPanelDEF.Name = "cardInventoryPanelDEF"
        Me.cardInventoryPanelDEF.Size = New System.Drawing.Size(84, 58)
        Me.cardInventoryPanelDEF.TabIndex = 3
        '
        'LabelInvD
        '
        Me.LabelInvD.BackColor = System.Drawing.Color.Silver
        Me.LabelInvD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvD.ForeColor = System.Drawing.Color.White
        Me.LabelInvD.Location = New System.Drawing.Point(0, 0)
        Me.LabelInvD.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvD.Name = "LabelInvD"
        Me.LabelInvD.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvD.TabIndex = 7
        Me.LabelInvD.Text = "D"
        Me.LabelInvD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelModDType
        '
        Me.LabelModDType.BackColor = System.Drawing.Color.Silver
        Me.LabelModDType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModDType.ForeColor = System.Drawing.Color.Gray
        Me.LabelModDType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModDType.Location = New System.Drawing.Point(19, 0)
        Me.LabelModDType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModDType.Name = "LabelModDType"
        Me.LabelModDType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModDType.TabIndex = 6
        Me.LabelModDType.Text = "empty"
        Me.LabelModDType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelInvE
        '
        Me.LabelInvE.BackColor = System.Drawing.Color.Silver
        Me.LabelInvE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvE.ForeColor = System.Drawing.Color.White
        Me.LabelInvE.Location = New System.Drawing.Point(0, 19)
        Me.LabelInvE.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvE.Name = "LabelInvE"
        Me.LabelInvE.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvE.TabIndex = 8
        Me.LabelInvE.Text = "E"
        Me.LabelInvE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelModFType
        '
        Me.LabelModFType.BackColor = System.Drawing.Color.Silver
        Me.LabelModFType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModFType.ForeColor = System.Drawing.Color.Gray
        Me.LabelModFType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModFType.Location = New System.Drawing.Point(19, 38)
        Me.LabelModFType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModFType.Name = "LabelModFType"
        Me.LabelModFType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModFType.TabIndex = 11
        Me.LabelModFType.Text = "empty"
        Me.LabelModFType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelInvF
        '
        Me.LabelInvF.BackColor = System.Drawing.Color.Silver
        Me.LabelInvF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInvF.ForeColor = System.Drawing.Color.White
        Me.LabelInvF.Location = New System.Drawing.Point(0, 38)
        Me.LabelInvF.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInvF.Name = "LabelInvF"
        Me.LabelInvF.Size = New System.Drawing.Size(20, 20)
        Me.LabelInvF.TabIndex = 9
        Me.LabelInvF.Text = "F"
        Me.LabelInvF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelModEType
        '
        Me.LabelModEType.BackColor = System.Drawing.Color.Silver
        Me.LabelModEType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModEType.ForeColor = System.Drawing.Color.Gray
        Me.LabelModEType.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelModEType.Location = New System.Drawing.Point(19, 19)
        Me.LabelModEType.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelModEType.Name = "LabelModEType"
        Me.LabelModEType.Size = New System.Drawing.Size(65, 20)
        Me.LabelModEType.TabIndex = 10
        Me.LabelModEType.Text = "empty"
        Me.LabelModEType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'userLabelTextBox
        '
        Me.userLabelTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.userLabelTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.userLabelTextBox.Location = New System.Drawing.Point(3, 26)
        Me.userLabelTextBox.MaxLength = 16
        Me.userLabelTextBox.Name = "userLabelTextBox"
        Me.userLabelTextBox.Size = New System.Drawing.Size(214, 21)
        Me.userLabelTextBox.TabIndex = 95
        Me.userLabelTextBox.Text = "User Label"
        '
        'inputChannelsPanel
        '
        Me.inputChannelsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.inputChannelsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.inputChannelsPanel.Controls.Add(Me.inputSlotRangeComboBox)
        Me.inputChannelsPanel.Controls.Add(Me.Label52)
        Me.inputChannelsPanel.Controls.Add(Me.Label42)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelF)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel21)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel22)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel23)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel24)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel21)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel22)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel23)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel24)
        Me.inputChannelsPanel.Controls.Add(Me.Label32)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelE)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel17)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel18)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel19)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel20)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel17)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel18)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel19)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel20)
        Me.inputChannelsPanel.Controls.Add(Me.Label30)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelD)
        Me.inputChannelsPanel.Controls.Add(Me.Label28)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelC)
        Me.inputChannelsPanel.Controls.Add(Me.Label3)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelB)
        Me.inputChannelsPanel.Controls.Add(Me.Label1)
        Me.inputChannelsPanel.Controls.Add(Me.inputModuleIDLabelA)
        Me.inputChannelsPanel.Controls.Add(Me.inputsLabel)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel01)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel02)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel03)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel04)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel05)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel06)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel07)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel08)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel09)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel10)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel11)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel12)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel13)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel14)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel15)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelIDLabel16)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel01)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel02)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel03)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel04)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel05)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel06)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel07)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel08)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel09)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel10)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel11)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel12)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel13)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel14)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel15)
        Me.inputChannelsPanel.Controls.Add(Me.inputChannelStatusLabel16)
        Me.inputChannelsPanel.Location = New System.Drawing.Point(3, 151)
        Me.inputChannelsPanel.Name = "inputChannelsPanel"
        Me.inputChannelsPanel.Size = New System.Drawing.Size(214, 134)
        Me.inputChannelsPanel.TabIndex = 96
        '
        'inputSlotRangeComboBox
        '
        Me.inputSlotRangeComboBox.FormattingEnabled = True
        Me.inputSlotRangeComboBox.Location = New System.Drawing.Point(155, -2)
        Me.inputSlotRangeComboBox.Name = "inputSlotRangeComboBox"
        Me.inputSlotRangeComboBox.Size = New System.Drawing.Size(54, 21)
        Me.inputSlotRangeComboBox.TabIndex = 105
        Me.inputSlotRangeComboBox.Visible = False
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Gray
        Me.Label52.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label52.Location = New System.Drawing.Point(124, 20)
        Me.Label52.Margin = New System.Windows.Forms.Padding(0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(70, 1)
        Me.Label52.TabIndex = 150
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Gray
        Me.Label42.ForeColor = System.Drawing.Color.DimGray
        Me.Label42.Location = New System.Drawing.Point(124, 94)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(70, 1)
        Me.Label42.TabIndex = 149
        '
        'inputModuleIDLabelF
        '
        Me.inputModuleIDLabelF.AutoSize = True
        Me.inputModuleIDLabelF.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelF.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelF.Location = New System.Drawing.Point(108, 95)
        Me.inputModuleIDLabelF.Name = "inputModuleIDLabelF"
        Me.inputModuleIDLabelF.Size = New System.Drawing.Size(14, 15)
        Me.inputModuleIDLabelF.TabIndex = 148
        Me.inputModuleIDLabelF.Text = "F"
        '
        'inputChannelIDLabel21
        '
        Me.inputChannelIDLabel21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel21.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel21.Location = New System.Drawing.Point(121, 95)
        Me.inputChannelIDLabel21.Name = "inputChannelIDLabel21"
        Me.inputChannelIDLabel21.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel21.TabIndex = 144
        Me.inputChannelIDLabel21.Text = "1"
        '
        'inputChannelIDLabel22
        '
        Me.inputChannelIDLabel22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel22.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel22.Location = New System.Drawing.Point(142, 95)
        Me.inputChannelIDLabel22.Name = "inputChannelIDLabel22"
        Me.inputChannelIDLabel22.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel22.TabIndex = 145
        Me.inputChannelIDLabel22.Text = "2"
        '
        'inputChannelIDLabel23
        '
        Me.inputChannelIDLabel23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel23.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel23.Location = New System.Drawing.Point(163, 95)
        Me.inputChannelIDLabel23.Name = "inputChannelIDLabel23"
        Me.inputChannelIDLabel23.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel23.TabIndex = 146
        Me.inputChannelIDLabel23.Text = "3"
        '
        'inputChannelIDLabel24
        '
        Me.inputChannelIDLabel24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel24.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel24.Location = New System.Drawing.Point(184, 95)
        Me.inputChannelIDLabel24.Name = "inputChannelIDLabel24"
        Me.inputChannelIDLabel24.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel24.TabIndex = 147
        Me.inputChannelIDLabel24.Text = "4"
        '
        'inputChannelStatusLabel21
        '
        Me.inputChannelStatusLabel21.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel21.Location = New System.Drawing.Point(122, 111)
        Me.inputChannelStatusLabel21.Name = "inputChannelStatusLabel21"
        Me.inputChannelStatusLabel21.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel21.TabIndex = 140
        '
        'inputChannelStatusLabel22
        '
        Me.inputChannelStatusLabel22.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel22.Location = New System.Drawing.Point(143, 111)
        Me.inputChannelStatusLabel22.Name = "inputChannelStatusLabel22"
        Me.inputChannelStatusLabel22.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel22.TabIndex = 141
        '
        'inputChannelStatusLabel23
        '
        Me.inputChannelStatusLabel23.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel23.Location = New System.Drawing.Point(164, 111)
        Me.inputChannelStatusLabel23.Name = "inputChannelStatusLabel23"
        Me.inputChannelStatusLabel23.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel23.TabIndex = 142
        '
        'inputChannelStatusLabel24
        '
        Me.inputChannelStatusLabel24.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel24.Location = New System.Drawing.Point(185, 111)
        Me.inputChannelStatusLabel24.Name = "inputChannelStatusLabel24"
        Me.inputChannelStatusLabel24.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel24.TabIndex = 143
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Gray
        Me.Label32.ForeColor = System.Drawing.Color.DimGray
        Me.Label32.Location = New System.Drawing.Point(124, 57)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 1)
        Me.Label32.TabIndex = 139
        '
        'inputModuleIDLabelE
        '
        Me.inputModuleIDLabelE.AutoSize = True
        Me.inputModuleIDLabelE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelE.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelE.Location = New System.Drawing.Point(108, 58)
        Me.inputModuleIDLabelE.Name = "inputModuleIDLabelE"
        Me.inputModuleIDLabelE.Size = New System.Drawing.Size(15, 15)
        Me.inputModuleIDLabelE.TabIndex = 138
        Me.inputModuleIDLabelE.Text = "E"
        '
        'inputChannelIDLabel17
        '
        Me.inputChannelIDLabel17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel17.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel17.Location = New System.Drawing.Point(121, 58)
        Me.inputChannelIDLabel17.Name = "inputChannelIDLabel17"
        Me.inputChannelIDLabel17.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel17.TabIndex = 134
        Me.inputChannelIDLabel17.Text = "1"
        '
        'inputChannelIDLabel18
        '
        Me.inputChannelIDLabel18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel18.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel18.Location = New System.Drawing.Point(142, 58)
        Me.inputChannelIDLabel18.Name = "inputChannelIDLabel18"
        Me.inputChannelIDLabel18.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel18.TabIndex = 135
        Me.inputChannelIDLabel18.Text = "2"
        '
        'inputChannelIDLabel19
        '
        Me.inputChannelIDLabel19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel19.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel19.Location = New System.Drawing.Point(163, 58)
        Me.inputChannelIDLabel19.Name = "inputChannelIDLabel19"
        Me.inputChannelIDLabel19.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel19.TabIndex = 136
        Me.inputChannelIDLabel19.Text = "3"
        '
        'inputChannelIDLabel20
        '
        Me.inputChannelIDLabel20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel20.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel20.Location = New System.Drawing.Point(184, 58)
        Me.inputChannelIDLabel20.Name = "inputChannelIDLabel20"
        Me.inputChannelIDLabel20.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel20.TabIndex = 137
        Me.inputChannelIDLabel20.Text = "4"
        '
        'inputChannelStatusLabel17
        '
        Me.inputChannelStatusLabel17.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel17.Location = New System.Drawing.Point(122, 74)
        Me.inputChannelStatusLabel17.Name = "inputChannelStatusLabel17"
        Me.inputChannelStatusLabel17.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel17.TabIndex = 130
        '
        'inputChannelStatusLabel18
        '
        Me.inputChannelStatusLabel18.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel18.Location = New System.Drawing.Point(143, 74)
        Me.inputChannelStatusLabel18.Name = "inputChannelStatusLabel18"
        Me.inputChannelStatusLabel18.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel18.TabIndex = 131
        '
        'inputChannelStatusLabel19
        '
        Me.inputChannelStatusLabel19.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel19.Location = New System.Drawing.Point(164, 74)
        Me.inputChannelStatusLabel19.Name = "inputChannelStatusLabel19"
        Me.inputChannelStatusLabel19.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel19.TabIndex = 132
        '
        'inputChannelStatusLabel20
        '
        Me.inputChannelStatusLabel20.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel20.Location = New System.Drawing.Point(185, 74)
        Me.inputChannelStatusLabel20.Name = "inputChannelStatusLabel20"
        Me.inputChannelStatusLabel20.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel20.TabIndex = 133
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Gray
        Me.Label30.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label30.Location = New System.Drawing.Point(124, 20)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 0)
        Me.Label30.TabIndex = 129
        '
        'inputModuleIDLabelD
        '
        Me.inputModuleIDLabelD.AutoSize = True
        Me.inputModuleIDLabelD.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelD.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelD.Location = New System.Drawing.Point(108, 21)
        Me.inputModuleIDLabelD.Name = "inputModuleIDLabelD"
        Me.inputModuleIDLabelD.Size = New System.Drawing.Size(16, 15)
        Me.inputModuleIDLabelD.TabIndex = 128
        Me.inputModuleIDLabelD.Text = "D"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Gray
        Me.Label28.ForeColor = System.Drawing.Color.DimGray
        Me.Label28.Location = New System.Drawing.Point(27, 94)
        Me.Label28.Margin = New System.Windows.Forms.Padding(0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 1)
        Me.Label28.TabIndex = 127
        '
        'inputModuleIDLabelC
        '
        Me.inputModuleIDLabelC.AutoSize = True
        Me.inputModuleIDLabelC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelC.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelC.Location = New System.Drawing.Point(10, 95)
        Me.inputModuleIDLabelC.Name = "inputModuleIDLabelC"
        Me.inputModuleIDLabelC.Size = New System.Drawing.Size(16, 15)
        Me.inputModuleIDLabelC.TabIndex = 126
        Me.inputModuleIDLabelC.Text = "C"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gray
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(27, 57)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 1)
        Me.Label3.TabIndex = 125
        '
        'inputModuleIDLabelB
        '
        Me.inputModuleIDLabelB.AutoSize = True
        Me.inputModuleIDLabelB.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelB.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelB.Location = New System.Drawing.Point(10, 58)
        Me.inputModuleIDLabelB.Name = "inputModuleIDLabelB"
        Me.inputModuleIDLabelB.Size = New System.Drawing.Size(15, 15)
        Me.inputModuleIDLabelB.TabIndex = 124
        Me.inputModuleIDLabelB.Text = "B"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(27, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 1)
        Me.Label1.TabIndex = 123
        '
        'inputModuleIDLabelA
        '
        Me.inputModuleIDLabelA.AutoSize = True
        Me.inputModuleIDLabelA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputModuleIDLabelA.ForeColor = System.Drawing.Color.DimGray
        Me.inputModuleIDLabelA.Location = New System.Drawing.Point(10, 21)
        Me.inputModuleIDLabelA.Name = "inputModuleIDLabelA"
        Me.inputModuleIDLabelA.Size = New System.Drawing.Size(14, 15)
        Me.inputModuleIDLabelA.TabIndex = 122
        Me.inputModuleIDLabelA.Text = "A"
        '
        'inputsLabel
        '
        Me.inputsLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.inputsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputsLabel.ForeColor = System.Drawing.Color.White
        Me.inputsLabel.Location = New System.Drawing.Point(10, -1)
        Me.inputsLabel.Name = "inputsLabel"
        Me.inputsLabel.Size = New System.Drawing.Size(53, 23)
        Me.inputsLabel.TabIndex = 75
        Me.inputsLabel.Text = "Inputs"
        Me.inputsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'inputChannelIDLabel01
        '
        Me.inputChannelIDLabel01.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel01.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel01.Location = New System.Drawing.Point(23, 21)
        Me.inputChannelIDLabel01.Name = "inputChannelIDLabel01"
        Me.inputChannelIDLabel01.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel01.TabIndex = 48
        Me.inputChannelIDLabel01.Text = "1"
        '
        'inputChannelIDLabel02
        '
        Me.inputChannelIDLabel02.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel02.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel02.Location = New System.Drawing.Point(44, 21)
        Me.inputChannelIDLabel02.Name = "inputChannelIDLabel02"
        Me.inputChannelIDLabel02.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel02.TabIndex = 49
        Me.inputChannelIDLabel02.Text = "2"
        '
        'inputChannelIDLabel03
        '
        Me.inputChannelIDLabel03.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel03.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel03.Location = New System.Drawing.Point(65, 21)
        Me.inputChannelIDLabel03.Name = "inputChannelIDLabel03"
        Me.inputChannelIDLabel03.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel03.TabIndex = 50
        Me.inputChannelIDLabel03.Text = "3"
        '
        'inputChannelIDLabel04
        '
        Me.inputChannelIDLabel04.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel04.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel04.Location = New System.Drawing.Point(86, 21)
        Me.inputChannelIDLabel04.Name = "inputChannelIDLabel04"
        Me.inputChannelIDLabel04.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel04.TabIndex = 51
        Me.inputChannelIDLabel04.Text = "4"
        '
        'inputChannelIDLabel05
        '
        Me.inputChannelIDLabel05.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel05.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel05.Location = New System.Drawing.Point(23, 58)
        Me.inputChannelIDLabel05.Name = "inputChannelIDLabel05"
        Me.inputChannelIDLabel05.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel05.TabIndex = 52
        Me.inputChannelIDLabel05.Text = "1"
        '
        'inputChannelIDLabel06
        '
        Me.inputChannelIDLabel06.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel06.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel06.Location = New System.Drawing.Point(44, 58)
        Me.inputChannelIDLabel06.Name = "inputChannelIDLabel06"
        Me.inputChannelIDLabel06.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel06.TabIndex = 53
        Me.inputChannelIDLabel06.Text = "2"
        '
        'inputChannelIDLabel07
        '
        Me.inputChannelIDLabel07.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel07.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel07.Location = New System.Drawing.Point(65, 58)
        Me.inputChannelIDLabel07.Name = "inputChannelIDLabel07"
        Me.inputChannelIDLabel07.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel07.TabIndex = 54
        Me.inputChannelIDLabel07.Text = "3"
        '
        'inputChannelIDLabel08
        '
        Me.inputChannelIDLabel08.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel08.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel08.Location = New System.Drawing.Point(86, 58)
        Me.inputChannelIDLabel08.Name = "inputChannelIDLabel08"
        Me.inputChannelIDLabel08.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel08.TabIndex = 55
        Me.inputChannelIDLabel08.Text = "4"
        '
        'inputChannelIDLabel09
        '
        Me.inputChannelIDLabel09.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel09.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel09.Location = New System.Drawing.Point(23, 95)
        Me.inputChannelIDLabel09.Name = "inputChannelIDLabel09"
        Me.inputChannelIDLabel09.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel09.TabIndex = 56
        Me.inputChannelIDLabel09.Text = "1"
        '
        'inputChannelIDLabel10
        '
        Me.inputChannelIDLabel10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel10.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel10.Location = New System.Drawing.Point(44, 95)
        Me.inputChannelIDLabel10.Name = "inputChannelIDLabel10"
        Me.inputChannelIDLabel10.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel10.TabIndex = 57
        Me.inputChannelIDLabel10.Text = "2"
        '
        'inputChannelIDLabel11
        '
        Me.inputChannelIDLabel11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel11.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel11.Location = New System.Drawing.Point(65, 95)
        Me.inputChannelIDLabel11.Name = "inputChannelIDLabel11"
        Me.inputChannelIDLabel11.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel11.TabIndex = 58
        Me.inputChannelIDLabel11.Text = "3"
        '
        'inputChannelIDLabel12
        '
        Me.inputChannelIDLabel12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel12.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel12.Location = New System.Drawing.Point(86, 95)
        Me.inputChannelIDLabel12.Name = "inputChannelIDLabel12"
        Me.inputChannelIDLabel12.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel12.TabIndex = 59
        Me.inputChannelIDLabel12.Text = "4"
        '
        'inputChannelIDLabel13
        '
        Me.inputChannelIDLabel13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel13.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel13.Location = New System.Drawing.Point(121, 21)
        Me.inputChannelIDLabel13.Name = "inputChannelIDLabel13"
        Me.inputChannelIDLabel13.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel13.TabIndex = 60
        Me.inputChannelIDLabel13.Text = "1"
        '
        'inputChannelIDLabel14
        '
        Me.inputChannelIDLabel14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel14.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel14.Location = New System.Drawing.Point(142, 21)
        Me.inputChannelIDLabel14.Name = "inputChannelIDLabel14"
        Me.inputChannelIDLabel14.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel14.TabIndex = 61
        Me.inputChannelIDLabel14.Text = "2"
        '
        'inputChannelIDLabel15
        '
        Me.inputChannelIDLabel15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel15.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel15.Location = New System.Drawing.Point(163, 21)
        Me.inputChannelIDLabel15.Name = "inputChannelIDLabel15"
        Me.inputChannelIDLabel15.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel15.TabIndex = 62
        Me.inputChannelIDLabel15.Text = "3"
        '
        'inputChannelIDLabel16
        '
        Me.inputChannelIDLabel16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel16.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel16.Location = New System.Drawing.Point(184, 21)
        Me.inputChannelIDLabel16.Name = "inputChannelIDLabel16"
        Me.inputChannelIDLabel16.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel16.TabIndex = 63
        Me.inputChannelIDLabel16.Text = "4"
        '
        'inputChannelStatusLabel01
        '
        Me.inputChannelStatusLabel01.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel01.ForeColor = System.Drawing.Color.Black
        Me.inputChannelStatusLabel01.Location = New System.Drawing.Point(24, 37)
        Me.inputChannelStatusLabel01.Name = "inputChannelStatusLabel01"
        Me.inputChannelStatusLabel01.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel01.TabIndex = 33
        '
        'inputChannelStatusLabel02
        '
        Me.inputChannelStatusLabel02.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel02.Location = New System.Drawing.Point(45, 37)
        Me.inputChannelStatusLabel02.Name = "inputChannelStatusLabel02"
        Me.inputChannelStatusLabel02.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel02.TabIndex = 34
        '
        'inputChannelStatusLabel03
        '
        Me.inputChannelStatusLabel03.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel03.Location = New System.Drawing.Point(66, 37)
        Me.inputChannelStatusLabel03.Name = "inputChannelStatusLabel03"
        Me.inputChannelStatusLabel03.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel03.TabIndex = 35
        '
        'inputChannelStatusLabel04
        '
        Me.inputChannelStatusLabel04.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel04.Location = New System.Drawing.Point(87, 37)
        Me.inputChannelStatusLabel04.Name = "inputChannelStatusLabel04"
        Me.inputChannelStatusLabel04.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel04.TabIndex = 36
        '
        'inputChannelStatusLabel05
        '
        Me.inputChannelStatusLabel05.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel05.Location = New System.Drawing.Point(24, 74)
        Me.inputChannelStatusLabel05.Name = "inputChannelStatusLabel05"
        Me.inputChannelStatusLabel05.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel05.TabIndex = 37
        '
        'inputChannelStatusLabel06
        '
        Me.inputChannelStatusLabel06.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel06.Location = New System.Drawing.Point(45, 74)
        Me.inputChannelStatusLabel06.Name = "inputChannelStatusLabel06"
        Me.inputChannelStatusLabel06.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel06.TabIndex = 38
        '
        'inputChannelStatusLabel07
        '
        Me.inputChannelStatusLabel07.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel07.Location = New System.Drawing.Point(66, 74)
        Me.inputChannelStatusLabel07.Name = "inputChannelStatusLabel07"
        Me.inputChannelStatusLabel07.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel07.TabIndex = 39
        '
        'inputChannelStatusLabel08
        '
        Me.inputChannelStatusLabel08.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel08.Location = New System.Drawing.Point(87, 74)
        Me.inputChannelStatusLabel08.Name = "inputChannelStatusLabel08"
        Me.inputChannelStatusLabel08.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel08.TabIndex = 40
        '
        'inputChannelStatusLabel09
        '
        Me.inputChannelStatusLabel09.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel09.Enabled = False
        Me.inputChannelStatusLabel09.Location = New System.Drawing.Point(24, 111)
        Me.inputChannelStatusLabel09.Name = "inputChannelStatusLabel09"
        Me.inputChannelStatusLabel09.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel09.TabIndex = 41
        '
        'inputChannelStatusLabel10
        '
        Me.inputChannelStatusLabel10.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel10.Enabled = False
        Me.inputChannelStatusLabel10.Location = New System.Drawing.Point(45, 111)
        Me.inputChannelStatusLabel10.Name = "inputChannelStatusLabel10"
        Me.inputChannelStatusLabel10.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel10.TabIndex = 42
        '
        'inputChannelStatusLabel11
        '
        Me.inputChannelStatusLabel11.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel11.Enabled = False
        Me.inputChannelStatusLabel11.Location = New System.Drawing.Point(66, 111)
        Me.inputChannelStatusLabel11.Name = "inputChannelStatusLabel11"
        Me.inputChannelStatusLabel11.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel11.TabIndex = 43
        '
        'inputChannelStatusLabel12
        '
        Me.inputChannelStatusLabel12.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel12.Enabled = False
        Me.inputChannelStatusLabel12.Location = New System.Drawing.Point(87, 111)
        Me.inputChannelStatusLabel12.Name = "inputChannelStatusLabel12"
        Me.inputChannelStatusLabel12.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel12.TabIndex = 44
        '
        'inputChannelStatusLabel13
        '
        Me.inputChannelStatusLabel13.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel13.Enabled = False
        Me.inputChannelStatusLabel13.Location = New System.Drawing.Point(122, 37)
        Me.inputChannelStatusLabel13.Name = "inputChannelStatusLabel13"
        Me.inputChannelStatusLabel13.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel13.TabIndex = 45
        '
        'inputChannelStatusLabel14
        '
        Me.inputChannelStatusLabel14.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel14.Enabled = False
        Me.inputChannelStatusLabel14.Location = New System.Drawing.Point(143, 37)
        Me.inputChannelStatusLabel14.Name = "inputChannelStatusLabel14"
        Me.inputChannelStatusLabel14.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel14.TabIndex = 46
        '
        'inputChannelStatusLabel15
        '
        Me.inputChannelStatusLabel15.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel15.Enabled = False
        Me.inputChannelStatusLabel15.Location = New System.Drawing.Point(164, 37)
        Me.inputChannelStatusLabel15.Name = "inputChannelStatusLabel15"
        Me.inputChannelStatusLabel15.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel15.TabIndex = 47
        '
        'inputChannelStatusLabel16
        '
        Me.inputChannelStatusLabel16.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel16.Enabled = False
        Me.inputChannelStatusLabel16.Location = New System.Drawing.Point(185, 37)
        Me.inputChannelStatusLabel16.Name = "inputChannelStatusLabel16"
        Me.inputChannelStatusLabel16.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel16.TabIndex = 16
        '
        'outputChannelsPanel
        '
        Me.outputChannelsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.outputChannelsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputChannelsPanel.Controls.Add(Me.outputSlotRangeComboBox)
        Me.outputChannelsPanel.Controls.Add(Me.Label27)
        Me.outputChannelsPanel.Controls.Add(Me.Label26)
        Me.outputChannelsPanel.Controls.Add(Me.Label25)
        Me.outputChannelsPanel.Controls.Add(Me.Label24)
        Me.outputChannelsPanel.Controls.Add(Me.Label5)
        Me.outputChannelsPanel.Controls.Add(Me.Label4)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelD)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelF)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel17)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel18)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel19)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel20)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel21)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel22)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel23)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel24)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel17)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel18)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel19)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel20)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel21)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel22)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel23)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel24)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelE)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelC)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelB)
        Me.outputChannelsPanel.Controls.Add(Me.outputModuleIDLabelA)
        Me.outputChannelsPanel.Controls.Add(Me.outputsLabel)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel01)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel02)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel03)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel04)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel05)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel06)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel07)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel08)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel09)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel10)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel11)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel12)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel13)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel14)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel15)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelIDLabel16)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel01)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel02)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel03)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel04)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel05)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel06)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel07)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel08)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel09)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel10)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel11)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel12)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel13)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel14)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel15)
        Me.outputChannelsPanel.Controls.Add(Me.outputChannelStatusLabel16)
        Me.outputChannelsPanel.Location = New System.Drawing.Point(3, 291)
        Me.outputChannelsPanel.Name = "outputChannelsPanel"
        Me.outputChannelsPanel.Size = New System.Drawing.Size(214, 134)
        Me.outputChannelsPanel.TabIndex = 97
        '
        'outputSlotRangeComboBox
        '
        Me.outputSlotRangeComboBox.FormattingEnabled = True
        Me.outputSlotRangeComboBox.Location = New System.Drawing.Point(155, -2)
        Me.outputSlotRangeComboBox.Name = "outputSlotRangeComboBox"
        Me.outputSlotRangeComboBox.Size = New System.Drawing.Size(54, 21)
        Me.outputSlotRangeComboBox.TabIndex = 127
        Me.outputSlotRangeComboBox.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Gray
        Me.Label27.ForeColor = System.Drawing.Color.DimGray
        Me.Label27.Location = New System.Drawing.Point(124, 94)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 1)
        Me.Label27.TabIndex = 126
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Gray
        Me.Label26.ForeColor = System.Drawing.Color.DimGray
        Me.Label26.Location = New System.Drawing.Point(124, 57)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 1)
        Me.Label26.TabIndex = 125
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Gray
        Me.Label25.ForeColor = System.Drawing.Color.DimGray
        Me.Label25.Location = New System.Drawing.Point(124, 20)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 1)
        Me.Label25.TabIndex = 124
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Gray
        Me.Label24.ForeColor = System.Drawing.Color.DimGray
        Me.Label24.Location = New System.Drawing.Point(27, 94)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(70, 1)
        Me.Label24.TabIndex = 123
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Gray
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(27, 57)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 1)
        Me.Label5.TabIndex = 122
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gray
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(27, 20)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 1)
        Me.Label4.TabIndex = 121
        '
        'outputModuleIDLabelD
        '
        Me.outputModuleIDLabelD.AutoSize = True
        Me.outputModuleIDLabelD.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelD.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelD.Location = New System.Drawing.Point(108, 21)
        Me.outputModuleIDLabelD.Name = "outputModuleIDLabelD"
        Me.outputModuleIDLabelD.Size = New System.Drawing.Size(16, 15)
        Me.outputModuleIDLabelD.TabIndex = 120
        Me.outputModuleIDLabelD.Text = "D"
        '
        'outputModuleIDLabelF
        '
        Me.outputModuleIDLabelF.AutoSize = True
        Me.outputModuleIDLabelF.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelF.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelF.Location = New System.Drawing.Point(108, 95)
        Me.outputModuleIDLabelF.Name = "outputModuleIDLabelF"
        Me.outputModuleIDLabelF.Size = New System.Drawing.Size(14, 15)
        Me.outputModuleIDLabelF.TabIndex = 119
        Me.outputModuleIDLabelF.Text = "F"
        '
        'outputChannelIDLabel17
        '
        Me.outputChannelIDLabel17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel17.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel17.Location = New System.Drawing.Point(121, 58)
        Me.outputChannelIDLabel17.Name = "outputChannelIDLabel17"
        Me.outputChannelIDLabel17.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel17.TabIndex = 111
        Me.outputChannelIDLabel17.Text = "1"
        '
        'outputChannelIDLabel18
        '
        Me.outputChannelIDLabel18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel18.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel18.Location = New System.Drawing.Point(142, 58)
        Me.outputChannelIDLabel18.Name = "outputChannelIDLabel18"
        Me.outputChannelIDLabel18.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel18.TabIndex = 112
        Me.outputChannelIDLabel18.Text = "2"
        '
        'outputChannelIDLabel19
        '
        Me.outputChannelIDLabel19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel19.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel19.Location = New System.Drawing.Point(163, 58)
        Me.outputChannelIDLabel19.Name = "outputChannelIDLabel19"
        Me.outputChannelIDLabel19.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel19.TabIndex = 113
        Me.outputChannelIDLabel19.Text = "3"
        '
        'outputChannelIDLabel20
        '
        Me.outputChannelIDLabel20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel20.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel20.Location = New System.Drawing.Point(184, 58)
        Me.outputChannelIDLabel20.Name = "outputChannelIDLabel20"
        Me.outputChannelIDLabel20.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel20.TabIndex = 114
        Me.outputChannelIDLabel20.Text = "4"
        '
        'outputChannelIDLabel21
        '
        Me.outputChannelIDLabel21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel21.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel21.Location = New System.Drawing.Point(121, 95)
        Me.outputChannelIDLabel21.Name = "outputChannelIDLabel21"
        Me.outputChannelIDLabel21.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel21.TabIndex = 115
        Me.outputChannelIDLabel21.Text = "1"
        '
        'outputChannelIDLabel22
        '
        Me.outputChannelIDLabel22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel22.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel22.Location = New System.Drawing.Point(142, 95)
        Me.outputChannelIDLabel22.Name = "outputChannelIDLabel22"
        Me.outputChannelIDLabel22.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel22.TabIndex = 116
        Me.outputChannelIDLabel22.Text = "2"
        '
        'outputChannelIDLabel23
        '
        Me.outputChannelIDLabel23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel23.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel23.Location = New System.Drawing.Point(163, 95)
        Me.outputChannelIDLabel23.Name = "outputChannelIDLabel23"
        Me.outputChannelIDLabel23.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel23.TabIndex = 117
        Me.outputChannelIDLabel23.Text = "3"
        '
        'outputChannelIDLabel24
        '
        Me.outputChannelIDLabel24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel24.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel24.Location = New System.Drawing.Point(184, 95)
        Me.outputChannelIDLabel24.Name = "outputChannelIDLabel24"
        Me.outputChannelIDLabel24.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel24.TabIndex = 118
        Me.outputChannelIDLabel24.Text = "4"
        '
        'outputChannelStatusLabel17
        '
        Me.outputChannelStatusLabel17.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel17.Location = New System.Drawing.Point(122, 74)
        Me.outputChannelStatusLabel17.Name = "outputChannelStatusLabel17"
        Me.outputChannelStatusLabel17.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel17.TabIndex = 103
        '
        'outputChannelStatusLabel18
        '
        Me.outputChannelStatusLabel18.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel18.Location = New System.Drawing.Point(143, 74)
        Me.outputChannelStatusLabel18.Name = "outputChannelStatusLabel18"
        Me.outputChannelStatusLabel18.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel18.TabIndex = 104
        '
        'outputChannelStatusLabel19
        '
        Me.outputChannelStatusLabel19.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel19.Location = New System.Drawing.Point(164, 74)
        Me.outputChannelStatusLabel19.Name = "outputChannelStatusLabel19"
        Me.outputChannelStatusLabel19.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel19.TabIndex = 105
        '
        'outputChannelStatusLabel20
        '
        Me.outputChannelStatusLabel20.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel20.Location = New System.Drawing.Point(185, 74)
        Me.outputChannelStatusLabel20.Name = "outputChannelStatusLabel20"
        Me.outputChannelStatusLabel20.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel20.TabIndex = 106
        '
        'outputChannelStatusLabel21
        '
        Me.outputChannelStatusLabel21.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel21.Location = New System.Drawing.Point(122, 111)
        Me.outputChannelStatusLabel21.Name = "outputChannelStatusLabel21"
        Me.outputChannelStatusLabel21.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel21.TabIndex = 107
        '
        'outputChannelStatusLabel22
        '
        Me.outputChannelStatusLabel22.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel22.Location = New System.Drawing.Point(143, 111)
        Me.outputChannelStatusLabel22.Name = "outputChannelStatusLabel22"
        Me.outputChannelStatusLabel22.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel22.TabIndex = 108
        '
        'outputChannelStatusLabel23
        '
        Me.outputChannelStatusLabel23.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel23.Location = New System.Drawing.Point(164, 111)
        Me.outputChannelStatusLabel23.Name = "outputChannelStatusLabel23"
        Me.outputChannelStatusLabel23.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel23.TabIndex = 109
        '
        'outputChannelStatusLabel24
        '
        Me.outputChannelStatusLabel24.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel24.Location = New System.Drawing.Point(185, 111)
        Me.outputChannelStatusLabel24.Name = "outputChannelStatusLabel24"
        Me.outputChannelStatusLabel24.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel24.TabIndex = 110
        '
        'outputModuleIDLabelE
        '
        Me.outputModuleIDLabelE.AutoSize = True
        Me.outputModuleIDLabelE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelE.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelE.Location = New System.Drawing.Point(108, 58)
        Me.outputModuleIDLabelE.Name = "outputModuleIDLabelE"
        Me.outputModuleIDLabelE.Size = New System.Drawing.Size(15, 15)
        Me.outputModuleIDLabelE.TabIndex = 100
        Me.outputModuleIDLabelE.Text = "E"
        '
        'outputModuleIDLabelC
        '
        Me.outputModuleIDLabelC.AutoSize = True
        Me.outputModuleIDLabelC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelC.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelC.Location = New System.Drawing.Point(10, 95)
        Me.outputModuleIDLabelC.Name = "outputModuleIDLabelC"
        Me.outputModuleIDLabelC.Size = New System.Drawing.Size(16, 15)
        Me.outputModuleIDLabelC.TabIndex = 99
        Me.outputModuleIDLabelC.Text = "C"
        '
        'outputModuleIDLabelB
        '
        Me.outputModuleIDLabelB.AutoSize = True
        Me.outputModuleIDLabelB.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelB.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelB.Location = New System.Drawing.Point(10, 58)
        Me.outputModuleIDLabelB.Name = "outputModuleIDLabelB"
        Me.outputModuleIDLabelB.Size = New System.Drawing.Size(15, 15)
        Me.outputModuleIDLabelB.TabIndex = 98
        Me.outputModuleIDLabelB.Text = "B"
        '
        'outputModuleIDLabelA
        '
        Me.outputModuleIDLabelA.AutoSize = True
        Me.outputModuleIDLabelA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputModuleIDLabelA.ForeColor = System.Drawing.Color.DimGray
        Me.outputModuleIDLabelA.Location = New System.Drawing.Point(10, 21)
        Me.outputModuleIDLabelA.Name = "outputModuleIDLabelA"
        Me.outputModuleIDLabelA.Size = New System.Drawing.Size(14, 15)
        Me.outputModuleIDLabelA.TabIndex = 96
        Me.outputModuleIDLabelA.Text = "A"
        '
        'outputsLabel
        '
        Me.outputsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputsLabel.ForeColor = System.Drawing.Color.White
        Me.outputsLabel.Location = New System.Drawing.Point(1, -1)
        Me.outputsLabel.Name = "outputsLabel"
        Me.outputsLabel.Size = New System.Drawing.Size(66, 23)
        Me.outputsLabel.TabIndex = 74
        Me.outputsLabel.Text = "Outputs"
        Me.outputsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'outputChannelIDLabel01
        '
        Me.outputChannelIDLabel01.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel01.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel01.Location = New System.Drawing.Point(23, 21)
        Me.outputChannelIDLabel01.Name = "outputChannelIDLabel01"
        Me.outputChannelIDLabel01.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel01.TabIndex = 80
        Me.outputChannelIDLabel01.Text = "1"
        '
        'outputChannelIDLabel02
        '
        Me.outputChannelIDLabel02.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel02.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel02.Location = New System.Drawing.Point(44, 21)
        Me.outputChannelIDLabel02.Name = "outputChannelIDLabel02"
        Me.outputChannelIDLabel02.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel02.TabIndex = 81
        Me.outputChannelIDLabel02.Text = "2"
        '
        'outputChannelIDLabel03
        '
        Me.outputChannelIDLabel03.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel03.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel03.Location = New System.Drawing.Point(65, 21)
        Me.outputChannelIDLabel03.Name = "outputChannelIDLabel03"
        Me.outputChannelIDLabel03.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel03.TabIndex = 82
        Me.outputChannelIDLabel03.Text = "3"
        '
        'outputChannelIDLabel04
        '
        Me.outputChannelIDLabel04.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel04.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel04.Location = New System.Drawing.Point(86, 21)
        Me.outputChannelIDLabel04.Name = "outputChannelIDLabel04"
        Me.outputChannelIDLabel04.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel04.TabIndex = 83
        Me.outputChannelIDLabel04.Text = "4"
        '
        'outputChannelIDLabel05
        '
        Me.outputChannelIDLabel05.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel05.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel05.Location = New System.Drawing.Point(23, 58)
        Me.outputChannelIDLabel05.Name = "outputChannelIDLabel05"
        Me.outputChannelIDLabel05.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel05.TabIndex = 84
        Me.outputChannelIDLabel05.Text = "1"
        '
        'outputChannelIDLabel06
        '
        Me.outputChannelIDLabel06.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel06.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel06.Location = New System.Drawing.Point(44, 58)
        Me.outputChannelIDLabel06.Name = "outputChannelIDLabel06"
        Me.outputChannelIDLabel06.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel06.TabIndex = 85
        Me.outputChannelIDLabel06.Text = "2"
        '
        'outputChannelIDLabel07
        '
        Me.outputChannelIDLabel07.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel07.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel07.Location = New System.Drawing.Point(65, 58)
        Me.outputChannelIDLabel07.Name = "outputChannelIDLabel07"
        Me.outputChannelIDLabel07.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel07.TabIndex = 86
        Me.outputChannelIDLabel07.Text = "3"
        '
        'outputChannelIDLabel08
        '
        Me.outputChannelIDLabel08.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel08.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel08.Location = New System.Drawing.Point(86, 58)
        Me.outputChannelIDLabel08.Name = "outputChannelIDLabel08"
        Me.outputChannelIDLabel08.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel08.TabIndex = 87
        Me.outputChannelIDLabel08.Text = "4"
        '
        'outputChannelIDLabel09
        '
        Me.outputChannelIDLabel09.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.outputChannelIDLabel09.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel09.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel09.Location = New System.Drawing.Point(23, 95)
        Me.outputChannelIDLabel09.Name = "outputChannelIDLabel09"
        Me.outputChannelIDLabel09.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel09.TabIndex = 88
        Me.outputChannelIDLabel09.Text = "1"
        '
        'outputChannelIDLabel10
        '
        Me.outputChannelIDLabel10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel10.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel10.Location = New System.Drawing.Point(44, 95)
        Me.outputChannelIDLabel10.Name = "outputChannelIDLabel10"
        Me.outputChannelIDLabel10.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel10.TabIndex = 89
        Me.outputChannelIDLabel10.Text = "2"
        '
        'outputChannelIDLabel11
        '
        Me.outputChannelIDLabel11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel11.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel11.Location = New System.Drawing.Point(65, 95)
        Me.outputChannelIDLabel11.Name = "outputChannelIDLabel11"
        Me.outputChannelIDLabel11.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel11.TabIndex = 90
        Me.outputChannelIDLabel11.Text = "3"
        '
        'outputChannelIDLabel12
        '
        Me.outputChannelIDLabel12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel12.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel12.Location = New System.Drawing.Point(86, 95)
        Me.outputChannelIDLabel12.Name = "outputChannelIDLabel12"
        Me.outputChannelIDLabel12.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel12.TabIndex = 91
        Me.outputChannelIDLabel12.Text = "4"
        '
        'outputChannelIDLabel13
        '
        Me.outputChannelIDLabel13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel13.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel13.Location = New System.Drawing.Point(121, 21)
        Me.outputChannelIDLabel13.Name = "outputChannelIDLabel13"
        Me.outputChannelIDLabel13.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel13.TabIndex = 92
        Me.outputChannelIDLabel13.Text = "1"
        '
        'outputChannelIDLabel14
        '
        Me.outputChannelIDLabel14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel14.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel14.Location = New System.Drawing.Point(142, 21)
        Me.outputChannelIDLabel14.Name = "outputChannelIDLabel14"
        Me.outputChannelIDLabel14.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel14.TabIndex = 93
        Me.outputChannelIDLabel14.Text = "2"
        '
        'outputChannelIDLabel15
        '
        Me.outputChannelIDLabel15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel15.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel15.Location = New System.Drawing.Point(163, 21)
        Me.outputChannelIDLabel15.Name = "outputChannelIDLabel15"
        Me.outputChannelIDLabel15.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel15.TabIndex = 94
        Me.outputChannelIDLabel15.Text = "3"
        '
        'outputChannelIDLabel16
        '
        Me.outputChannelIDLabel16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel16.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel16.Location = New System.Drawing.Point(184, 21)
        Me.outputChannelIDLabel16.Name = "outputChannelIDLabel16"
        Me.outputChannelIDLabel16.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel16.TabIndex = 95
        Me.outputChannelIDLabel16.Text = "4"
        '
        'outputChannelStatusLabel01
        '
        Me.outputChannelStatusLabel01.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel01.Location = New System.Drawing.Point(24, 37)
        Me.outputChannelStatusLabel01.Name = "outputChannelStatusLabel01"
        Me.outputChannelStatusLabel01.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel01.TabIndex = 65
        '
        'outputChannelStatusLabel02
        '
        Me.outputChannelStatusLabel02.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel02.Location = New System.Drawing.Point(45, 37)
        Me.outputChannelStatusLabel02.Name = "outputChannelStatusLabel02"
        Me.outputChannelStatusLabel02.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel02.TabIndex = 66
        '
        'outputChannelStatusLabel03
        '
        Me.outputChannelStatusLabel03.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel03.Location = New System.Drawing.Point(66, 37)
        Me.outputChannelStatusLabel03.Name = "outputChannelStatusLabel03"
        Me.outputChannelStatusLabel03.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel03.TabIndex = 67
        '
        'outputChannelStatusLabel04
        '
        Me.outputChannelStatusLabel04.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel04.Location = New System.Drawing.Point(87, 37)
        Me.outputChannelStatusLabel04.Name = "outputChannelStatusLabel04"
        Me.outputChannelStatusLabel04.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel04.TabIndex = 68
        '
        'outputChannelStatusLabel05
        '
        Me.outputChannelStatusLabel05.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel05.Location = New System.Drawing.Point(24, 74)
        Me.outputChannelStatusLabel05.Name = "outputChannelStatusLabel05"
        Me.outputChannelStatusLabel05.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel05.TabIndex = 69
        '
        'outputChannelStatusLabel06
        '
        Me.outputChannelStatusLabel06.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel06.Location = New System.Drawing.Point(45, 74)
        Me.outputChannelStatusLabel06.Name = "outputChannelStatusLabel06"
        Me.outputChannelStatusLabel06.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel06.TabIndex = 70
        '
        'outputChannelStatusLabel07
        '
        Me.outputChannelStatusLabel07.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel07.Location = New System.Drawing.Point(66, 74)
        Me.outputChannelStatusLabel07.Name = "outputChannelStatusLabel07"
        Me.outputChannelStatusLabel07.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel07.TabIndex = 71
        '
        'outputChannelStatusLabel08
        '
        Me.outputChannelStatusLabel08.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel08.Location = New System.Drawing.Point(87, 74)
        Me.outputChannelStatusLabel08.Name = "outputChannelStatusLabel08"
        Me.outputChannelStatusLabel08.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel08.TabIndex = 72
        '
        'outputChannelStatusLabel09
        '
        Me.outputChannelStatusLabel09.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel09.Enabled = False
        Me.outputChannelStatusLabel09.Location = New System.Drawing.Point(24, 111)
        Me.outputChannelStatusLabel09.Name = "outputChannelStatusLabel09"
        Me.outputChannelStatusLabel09.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel09.TabIndex = 73
        '
        'outputChannelStatusLabel10
        '
        Me.outputChannelStatusLabel10.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel10.Location = New System.Drawing.Point(45, 111)
        Me.outputChannelStatusLabel10.Name = "outputChannelStatusLabel10"
        Me.outputChannelStatusLabel10.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel10.TabIndex = 74
        '
        'outputChannelStatusLabel11
        '
        Me.outputChannelStatusLabel11.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel11.Enabled = False
        Me.outputChannelStatusLabel11.Location = New System.Drawing.Point(66, 111)
        Me.outputChannelStatusLabel11.Name = "outputChannelStatusLabel11"
        Me.outputChannelStatusLabel11.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel11.TabIndex = 75
        '
        'outputChannelStatusLabel12
        '
        Me.outputChannelStatusLabel12.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel12.Enabled = False
        Me.outputChannelStatusLabel12.Location = New System.Drawing.Point(87, 111)
        Me.outputChannelStatusLabel12.Name = "outputChannelStatusLabel12"
        Me.outputChannelStatusLabel12.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel12.TabIndex = 76
        '
        'outputChannelStatusLabel13
        '
        Me.outputChannelStatusLabel13.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel13.Enabled = False
        Me.outputChannelStatusLabel13.Location = New System.Drawing.Point(122, 37)
        Me.outputChannelStatusLabel13.Name = "outputChannelStatusLabel13"
        Me.outputChannelStatusLabel13.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel13.TabIndex = 77
        '
        'outputChannelStatusLabel14
        '
        Me.outputChannelStatusLabel14.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel14.Enabled = False
        Me.outputChannelStatusLabel14.Location = New System.Drawing.Point(143, 37)
        Me.outputChannelStatusLabel14.Name = "outputChannelStatusLabel14"
        Me.outputChannelStatusLabel14.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel14.TabIndex = 78
        '
        'outputChannelStatusLabel15
        '
        Me.outputChannelStatusLabel15.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel15.Enabled = False
        Me.outputChannelStatusLabel15.Location = New System.Drawing.Point(164, 37)
        Me.outputChannelStatusLabel15.Name = "outputChannelStatusLabel15"
        Me.outputChannelStatusLabel15.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel15.TabIndex = 79
        '
        'outputChannelStatusLabel16
        '
        Me.outputChannelStatusLabel16.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel16.Enabled = False
        Me.outputChannelStatusLabel16.Location = New System.Drawing.Point(185, 37)
        Me.outputChannelStatusLabel16.Name = "outputChannelStatusLabel16"
        Me.outputChannelStatusLabel16.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel16.TabIndex = 64
        '
        'remoteControlGroupComboBox
        '
        Me.remoteControlGroupComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.remoteControlGroupComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.remoteControlGroupComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.remoteControlGroupComboBox.DropDownHeight = 115
        Me.remoteControlGroupComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.remoteControlGroupComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.remoteControlGroupComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.remoteControlGroupComboBox.IntegralHeight = False
        Me.remoteControlGroupComboBox.Items.AddRange(New Object() {"Control Group 1", "Control Group 2", "Control Group 3", "Control Group 4", "Control Group Off"})
        Me.remoteControlGroupComboBox.Location = New System.Drawing.Point(3, 431)
        Me.remoteControlGroupComboBox.MaxDropDownItems = 4
        Me.remoteControlGroupComboBox.Name = "remoteControlGroupComboBox"
        Me.remoteControlGroupComboBox.Size = New System.Drawing.Size(214, 23)
        Me.remoteControlGroupComboBox.TabIndex = 102
        '
        'AllFrameStandbyControl1
        '
        Me.AllFrameStandbyControl1.Location = New System.Drawing.Point(20, 490)
        Me.AllFrameStandbyControl1.Name = "AllFrameStandbyControl1"
        Me.AllFrameStandbyControl1.Size = New System.Drawing.Size(183, 58)
        Me.AllFrameStandbyControl1.TabIndex = 106
        '
        'AllFrameDeviceOverviewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Controls.Add(Me.overviewControlsPanel)
        Me.Name = "AllFrameDeviceOverviewControl"
        Me.Size = New System.Drawing.Size(220, 551)
        Me.overviewControlsPanel.ResumeLayout(False)
        Me.overviewControlsPanel.PerformLayout()
        Me.IOCardOverviewPanel.ResumeLayout(False)
        Me.cardInventoryPanelABC.ResumeLayout(False)
        Me.cardInventoryPanelDEF.ResumeLayout(False)
        Me.inputChannelsPanel.ResumeLayout(False)
        Me.inputChannelsPanel.PerformLayout()
        Me.outputChannelsPanel.ResumeLayout(False)
        Me.outputChannelsPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
