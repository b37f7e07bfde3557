<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommonDeviceOverviewControl
    Inherits DeviceOverviewControl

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
        Me.overviewControlsPanel = New System.Windows.Forms.Panel
        Me.deviceNotControllableLabel = New System.Windows.Forms.Label
        Me.deviceIDLabel = New System.Windows.Forms.Label
        Me.userLabelTextBox = New System.Windows.Forms.TextBox
        Me.inputChannelsPanel = New System.Windows.Forms.Panel
        Me.inputsLabel = New System.Windows.Forms.Label
        Me.inputSlotRangeComboBox = New IxsaBex.NetworkManagerComboBox
        Me.inputChannelIDLabel01 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel02 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel03 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel04 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel05 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel06 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel07 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel08 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel09 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel10 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel11 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel12 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel13 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel14 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel15 = New System.Windows.Forms.Label
        Me.inputChannelIDLabel16 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel01 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel02 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel03 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel04 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel05 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel06 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel07 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel08 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel09 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel10 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel11 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel12 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel13 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel14 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel15 = New System.Windows.Forms.Label
        Me.inputChannelStatusLabel16 = New System.Windows.Forms.Label
        Me.inputPortLabel = New System.Windows.Forms.Label
        Me.outputChannelsPanel = New System.Windows.Forms.Panel
        Me.outputsLabel = New System.Windows.Forms.Label
        Me.outputSlotRangeComboBox = New IxsaBex.NetworkManagerComboBox
        Me.outputChannelIDLabel01 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel02 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel03 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel04 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel05 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel06 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel07 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel08 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel09 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel10 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel11 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel12 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel13 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel14 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel15 = New System.Windows.Forms.Label
        Me.outputChannelIDLabel16 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel01 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel02 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel03 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel04 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel05 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel06 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel07 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel08 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel09 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel10 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel11 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel12 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel13 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel14 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel15 = New System.Windows.Forms.Label
        Me.outputChannelStatusLabel16 = New System.Windows.Forms.Label
        Me.outputPortLabel = New System.Windows.Forms.Label
        Me.remoteControlGroupComboBox = New IxsaBex.NetworkManagerComboBox
        Me.mControlPictureBox = New System.Windows.Forms.PictureBox
        Me.overviewControlsPanel.SuspendLayout()
        Me.inputChannelsPanel.SuspendLayout()
        Me.outputChannelsPanel.SuspendLayout()
        CType(Me.mControlPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'overviewControlsPanel
        '
        Me.overviewControlsPanel.Controls.Add(Me.deviceNotControllableLabel)
        Me.overviewControlsPanel.Controls.Add(Me.deviceIDLabel)
        Me.overviewControlsPanel.Controls.Add(Me.userLabelTextBox)
        Me.overviewControlsPanel.Controls.Add(Me.inputChannelsPanel)
        Me.overviewControlsPanel.Controls.Add(Me.inputPortLabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputChannelsPanel)
        Me.overviewControlsPanel.Controls.Add(Me.outputPortLabel)
        Me.overviewControlsPanel.Controls.Add(Me.remoteControlGroupComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.mControlPictureBox)
        Me.overviewControlsPanel.Location = New System.Drawing.Point(0, 0)
        Me.overviewControlsPanel.Name = "overviewControlsPanel"
        Me.overviewControlsPanel.Size = New System.Drawing.Size(199, 391)
        Me.overviewControlsPanel.TabIndex = 0
        '
        'deviceNotControllableLabel
        '
        Me.deviceNotControllableLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceNotControllableLabel.Location = New System.Drawing.Point(3, 1)
        Me.deviceNotControllableLabel.Name = "deviceNotControllableLabel"
        Me.deviceNotControllableLabel.Size = New System.Drawing.Size(193, 18)
        Me.deviceNotControllableLabel.TabIndex = 101
        Me.deviceNotControllableLabel.Text = "[ Not Controllable ]"
        Me.deviceNotControllableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.deviceNotControllableLabel.Visible = False
        '
        'deviceIDLabel
        '
        Me.deviceIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.deviceIDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceIDLabel.Location = New System.Drawing.Point(3, 19)
        Me.deviceIDLabel.Name = "deviceIDLabel"
        Me.deviceIDLabel.Size = New System.Drawing.Size(193, 23)
        Me.deviceIDLabel.TabIndex = 100
        Me.deviceIDLabel.Text = "Label1"
        Me.deviceIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'userLabelTextBox
        '
        Me.userLabelTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.userLabelTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.userLabelTextBox.Location = New System.Drawing.Point(3, 48)
        Me.userLabelTextBox.MaxLength = 16
        Me.userLabelTextBox.Name = "userLabelTextBox"
        Me.userLabelTextBox.Size = New System.Drawing.Size(193, 21)
        Me.userLabelTextBox.TabIndex = 95
        Me.userLabelTextBox.Text = "User Label"
        '
        'inputChannelsPanel
        '
        Me.inputChannelsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.inputChannelsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.inputChannelsPanel.Controls.Add(Me.inputsLabel)
        Me.inputChannelsPanel.Controls.Add(Me.inputSlotRangeComboBox)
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
        Me.inputChannelsPanel.Location = New System.Drawing.Point(3, 75)
        Me.inputChannelsPanel.Name = "inputChannelsPanel"
        Me.inputChannelsPanel.Size = New System.Drawing.Size(193, 100)
        Me.inputChannelsPanel.TabIndex = 96
        '
        'inputsLabel
        '
        Me.inputsLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.inputsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputsLabel.ForeColor = System.Drawing.Color.White
        Me.inputsLabel.Location = New System.Drawing.Point(10, 0)
        Me.inputsLabel.Name = "inputsLabel"
        Me.inputsLabel.Size = New System.Drawing.Size(53, 23)
        Me.inputsLabel.TabIndex = 75
        Me.inputsLabel.Text = "Inputs"
        Me.inputsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'inputSlotRangeComboBox
        '
        Me.inputSlotRangeComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.inputSlotRangeComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.inputSlotRangeComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.inputSlotRangeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.inputSlotRangeComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.inputSlotRangeComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputSlotRangeComboBox.FormattingEnabled = True
        Me.inputSlotRangeComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.inputSlotRangeComboBox.Location = New System.Drawing.Point(91, 0)
        Me.inputSlotRangeComboBox.MaxDropDownItems = 4
        Me.inputSlotRangeComboBox.Name = "inputSlotRangeComboBox"
        Me.inputSlotRangeComboBox.Size = New System.Drawing.Size(98, 23)
        Me.inputSlotRangeComboBox.TabIndex = 4
        '
        'inputChannelIDLabel01
        '
        Me.inputChannelIDLabel01.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel01.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel01.Location = New System.Drawing.Point(13, 28)
        Me.inputChannelIDLabel01.Name = "inputChannelIDLabel01"
        Me.inputChannelIDLabel01.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel01.TabIndex = 48
        Me.inputChannelIDLabel01.Text = "1"
        '
        'inputChannelIDLabel02
        '
        Me.inputChannelIDLabel02.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel02.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel02.Location = New System.Drawing.Point(34, 28)
        Me.inputChannelIDLabel02.Name = "inputChannelIDLabel02"
        Me.inputChannelIDLabel02.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel02.TabIndex = 49
        Me.inputChannelIDLabel02.Text = "2"
        '
        'inputChannelIDLabel03
        '
        Me.inputChannelIDLabel03.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel03.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel03.Location = New System.Drawing.Point(55, 28)
        Me.inputChannelIDLabel03.Name = "inputChannelIDLabel03"
        Me.inputChannelIDLabel03.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel03.TabIndex = 50
        Me.inputChannelIDLabel03.Text = "3"
        '
        'inputChannelIDLabel04
        '
        Me.inputChannelIDLabel04.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel04.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel04.Location = New System.Drawing.Point(76, 28)
        Me.inputChannelIDLabel04.Name = "inputChannelIDLabel04"
        Me.inputChannelIDLabel04.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel04.TabIndex = 51
        Me.inputChannelIDLabel04.Text = "4"
        '
        'inputChannelIDLabel05
        '
        Me.inputChannelIDLabel05.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel05.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel05.Location = New System.Drawing.Point(97, 28)
        Me.inputChannelIDLabel05.Name = "inputChannelIDLabel05"
        Me.inputChannelIDLabel05.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel05.TabIndex = 52
        Me.inputChannelIDLabel05.Text = "5"
        '
        'inputChannelIDLabel06
        '
        Me.inputChannelIDLabel06.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel06.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel06.Location = New System.Drawing.Point(118, 28)
        Me.inputChannelIDLabel06.Name = "inputChannelIDLabel06"
        Me.inputChannelIDLabel06.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel06.TabIndex = 53
        Me.inputChannelIDLabel06.Text = "6"
        '
        'inputChannelIDLabel07
        '
        Me.inputChannelIDLabel07.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel07.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel07.Location = New System.Drawing.Point(139, 28)
        Me.inputChannelIDLabel07.Name = "inputChannelIDLabel07"
        Me.inputChannelIDLabel07.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel07.TabIndex = 54
        Me.inputChannelIDLabel07.Text = "7"
        '
        'inputChannelIDLabel08
        '
        Me.inputChannelIDLabel08.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel08.ForeColor = System.Drawing.Color.White
        Me.inputChannelIDLabel08.Location = New System.Drawing.Point(160, 28)
        Me.inputChannelIDLabel08.Name = "inputChannelIDLabel08"
        Me.inputChannelIDLabel08.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel08.TabIndex = 55
        Me.inputChannelIDLabel08.Text = "8"
        '
        'inputChannelIDLabel09
        '
        Me.inputChannelIDLabel09.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel09.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel09.Location = New System.Drawing.Point(13, 62)
        Me.inputChannelIDLabel09.Name = "inputChannelIDLabel09"
        Me.inputChannelIDLabel09.Size = New System.Drawing.Size(11, 11)
        Me.inputChannelIDLabel09.TabIndex = 56
        Me.inputChannelIDLabel09.Text = "9"
        '
        'inputChannelIDLabel10
        '
        Me.inputChannelIDLabel10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel10.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel10.Location = New System.Drawing.Point(30, 62)
        Me.inputChannelIDLabel10.Name = "inputChannelIDLabel10"
        Me.inputChannelIDLabel10.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel10.TabIndex = 57
        Me.inputChannelIDLabel10.Text = "10"
        '
        'inputChannelIDLabel11
        '
        Me.inputChannelIDLabel11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel11.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel11.Location = New System.Drawing.Point(51, 62)
        Me.inputChannelIDLabel11.Name = "inputChannelIDLabel11"
        Me.inputChannelIDLabel11.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel11.TabIndex = 58
        Me.inputChannelIDLabel11.Text = "11"
        '
        'inputChannelIDLabel12
        '
        Me.inputChannelIDLabel12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel12.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel12.Location = New System.Drawing.Point(72, 62)
        Me.inputChannelIDLabel12.Name = "inputChannelIDLabel12"
        Me.inputChannelIDLabel12.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel12.TabIndex = 59
        Me.inputChannelIDLabel12.Text = "12"
        '
        'inputChannelIDLabel13
        '
        Me.inputChannelIDLabel13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel13.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel13.Location = New System.Drawing.Point(93, 62)
        Me.inputChannelIDLabel13.Name = "inputChannelIDLabel13"
        Me.inputChannelIDLabel13.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel13.TabIndex = 60
        Me.inputChannelIDLabel13.Text = "13"
        '
        'inputChannelIDLabel14
        '
        Me.inputChannelIDLabel14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel14.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel14.Location = New System.Drawing.Point(114, 62)
        Me.inputChannelIDLabel14.Name = "inputChannelIDLabel14"
        Me.inputChannelIDLabel14.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel14.TabIndex = 61
        Me.inputChannelIDLabel14.Text = "14"
        '
        'inputChannelIDLabel15
        '
        Me.inputChannelIDLabel15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel15.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel15.Location = New System.Drawing.Point(135, 62)
        Me.inputChannelIDLabel15.Name = "inputChannelIDLabel15"
        Me.inputChannelIDLabel15.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel15.TabIndex = 62
        Me.inputChannelIDLabel15.Text = "15"
        '
        'inputChannelIDLabel16
        '
        Me.inputChannelIDLabel16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputChannelIDLabel16.ForeColor = System.Drawing.Color.Gray
        Me.inputChannelIDLabel16.Location = New System.Drawing.Point(156, 62)
        Me.inputChannelIDLabel16.Name = "inputChannelIDLabel16"
        Me.inputChannelIDLabel16.Size = New System.Drawing.Size(19, 12)
        Me.inputChannelIDLabel16.TabIndex = 63
        Me.inputChannelIDLabel16.Text = "16"
        '
        'inputChannelStatusLabel01
        '
        Me.inputChannelStatusLabel01.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel01.ForeColor = System.Drawing.Color.Black
        Me.inputChannelStatusLabel01.Location = New System.Drawing.Point(13, 44)
        Me.inputChannelStatusLabel01.Name = "inputChannelStatusLabel01"
        Me.inputChannelStatusLabel01.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel01.TabIndex = 33
        '
        'inputChannelStatusLabel02
        '
        Me.inputChannelStatusLabel02.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel02.Location = New System.Drawing.Point(34, 44)
        Me.inputChannelStatusLabel02.Name = "inputChannelStatusLabel02"
        Me.inputChannelStatusLabel02.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel02.TabIndex = 34
        '
        'inputChannelStatusLabel03
        '
        Me.inputChannelStatusLabel03.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel03.Location = New System.Drawing.Point(55, 44)
        Me.inputChannelStatusLabel03.Name = "inputChannelStatusLabel03"
        Me.inputChannelStatusLabel03.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel03.TabIndex = 35
        '
        'inputChannelStatusLabel04
        '
        Me.inputChannelStatusLabel04.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel04.Location = New System.Drawing.Point(76, 44)
        Me.inputChannelStatusLabel04.Name = "inputChannelStatusLabel04"
        Me.inputChannelStatusLabel04.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel04.TabIndex = 36
        '
        'inputChannelStatusLabel05
        '
        Me.inputChannelStatusLabel05.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel05.Location = New System.Drawing.Point(97, 44)
        Me.inputChannelStatusLabel05.Name = "inputChannelStatusLabel05"
        Me.inputChannelStatusLabel05.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel05.TabIndex = 37
        '
        'inputChannelStatusLabel06
        '
        Me.inputChannelStatusLabel06.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel06.Location = New System.Drawing.Point(118, 44)
        Me.inputChannelStatusLabel06.Name = "inputChannelStatusLabel06"
        Me.inputChannelStatusLabel06.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel06.TabIndex = 38
        '
        'inputChannelStatusLabel07
        '
        Me.inputChannelStatusLabel07.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel07.Location = New System.Drawing.Point(139, 44)
        Me.inputChannelStatusLabel07.Name = "inputChannelStatusLabel07"
        Me.inputChannelStatusLabel07.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel07.TabIndex = 39
        '
        'inputChannelStatusLabel08
        '
        Me.inputChannelStatusLabel08.BackColor = System.Drawing.Color.Transparent
        Me.inputChannelStatusLabel08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.inputChannelStatusLabel08.Location = New System.Drawing.Point(160, 44)
        Me.inputChannelStatusLabel08.Name = "inputChannelStatusLabel08"
        Me.inputChannelStatusLabel08.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel08.TabIndex = 40
        '
        'inputChannelStatusLabel09
        '
        Me.inputChannelStatusLabel09.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel09.Enabled = False
        Me.inputChannelStatusLabel09.Location = New System.Drawing.Point(13, 78)
        Me.inputChannelStatusLabel09.Name = "inputChannelStatusLabel09"
        Me.inputChannelStatusLabel09.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel09.TabIndex = 41
        '
        'inputChannelStatusLabel10
        '
        Me.inputChannelStatusLabel10.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel10.Enabled = False
        Me.inputChannelStatusLabel10.Location = New System.Drawing.Point(34, 78)
        Me.inputChannelStatusLabel10.Name = "inputChannelStatusLabel10"
        Me.inputChannelStatusLabel10.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel10.TabIndex = 42
        '
        'inputChannelStatusLabel11
        '
        Me.inputChannelStatusLabel11.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel11.Enabled = False
        Me.inputChannelStatusLabel11.Location = New System.Drawing.Point(55, 78)
        Me.inputChannelStatusLabel11.Name = "inputChannelStatusLabel11"
        Me.inputChannelStatusLabel11.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel11.TabIndex = 43
        '
        'inputChannelStatusLabel12
        '
        Me.inputChannelStatusLabel12.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel12.Enabled = False
        Me.inputChannelStatusLabel12.Location = New System.Drawing.Point(76, 78)
        Me.inputChannelStatusLabel12.Name = "inputChannelStatusLabel12"
        Me.inputChannelStatusLabel12.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel12.TabIndex = 44
        '
        'inputChannelStatusLabel13
        '
        Me.inputChannelStatusLabel13.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel13.Enabled = False
        Me.inputChannelStatusLabel13.Location = New System.Drawing.Point(97, 78)
        Me.inputChannelStatusLabel13.Name = "inputChannelStatusLabel13"
        Me.inputChannelStatusLabel13.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel13.TabIndex = 45
        '
        'inputChannelStatusLabel14
        '
        Me.inputChannelStatusLabel14.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel14.Enabled = False
        Me.inputChannelStatusLabel14.Location = New System.Drawing.Point(118, 78)
        Me.inputChannelStatusLabel14.Name = "inputChannelStatusLabel14"
        Me.inputChannelStatusLabel14.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel14.TabIndex = 46
        '
        'inputChannelStatusLabel15
        '
        Me.inputChannelStatusLabel15.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel15.Enabled = False
        Me.inputChannelStatusLabel15.Location = New System.Drawing.Point(139, 78)
        Me.inputChannelStatusLabel15.Name = "inputChannelStatusLabel15"
        Me.inputChannelStatusLabel15.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel15.TabIndex = 47
        '
        'inputChannelStatusLabel16
        '
        Me.inputChannelStatusLabel16.BackColor = System.Drawing.Color.Gray
        Me.inputChannelStatusLabel16.Enabled = False
        Me.inputChannelStatusLabel16.Location = New System.Drawing.Point(160, 78)
        Me.inputChannelStatusLabel16.Name = "inputChannelStatusLabel16"
        Me.inputChannelStatusLabel16.Size = New System.Drawing.Size(10, 10)
        Me.inputChannelStatusLabel16.TabIndex = 16
        '
        'inputPortLabel
        '
        Me.inputPortLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.inputPortLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.inputPortLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inputPortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.inputPortLabel.Location = New System.Drawing.Point(3, 174)
        Me.inputPortLabel.Name = "inputPortLabel"
        Me.inputPortLabel.Size = New System.Drawing.Size(193, 23)
        Me.inputPortLabel.TabIndex = 99
        Me.inputPortLabel.Text = "Auto Mode"
        Me.inputPortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'outputChannelsPanel
        '
        Me.outputChannelsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.outputChannelsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputChannelsPanel.Controls.Add(Me.outputsLabel)
        Me.outputChannelsPanel.Controls.Add(Me.outputSlotRangeComboBox)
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
        Me.outputChannelsPanel.Location = New System.Drawing.Point(3, 204)
        Me.outputChannelsPanel.Name = "outputChannelsPanel"
        Me.outputChannelsPanel.Size = New System.Drawing.Size(193, 100)
        Me.outputChannelsPanel.TabIndex = 97
        '
        'outputsLabel
        '
        Me.outputsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputsLabel.ForeColor = System.Drawing.Color.White
        Me.outputsLabel.Location = New System.Drawing.Point(1, 0)
        Me.outputsLabel.Name = "outputsLabel"
        Me.outputsLabel.Size = New System.Drawing.Size(66, 23)
        Me.outputsLabel.TabIndex = 74
        Me.outputsLabel.Text = "Outputs"
        Me.outputsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'outputSlotRangeComboBox
        '
        Me.outputSlotRangeComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.outputSlotRangeComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.outputSlotRangeComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputSlotRangeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.outputSlotRangeComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outputSlotRangeComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputSlotRangeComboBox.FormattingEnabled = True
        Me.outputSlotRangeComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.outputSlotRangeComboBox.Location = New System.Drawing.Point(91, 0)
        Me.outputSlotRangeComboBox.MaxDropDownItems = 4
        Me.outputSlotRangeComboBox.Name = "outputSlotRangeComboBox"
        Me.outputSlotRangeComboBox.Size = New System.Drawing.Size(98, 23)
        Me.outputSlotRangeComboBox.TabIndex = 7
        '
        'outputChannelIDLabel01
        '
        Me.outputChannelIDLabel01.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel01.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel01.Location = New System.Drawing.Point(13, 28)
        Me.outputChannelIDLabel01.Name = "outputChannelIDLabel01"
        Me.outputChannelIDLabel01.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel01.TabIndex = 80
        Me.outputChannelIDLabel01.Text = "1"
        '
        'outputChannelIDLabel02
        '
        Me.outputChannelIDLabel02.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel02.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel02.Location = New System.Drawing.Point(34, 28)
        Me.outputChannelIDLabel02.Name = "outputChannelIDLabel02"
        Me.outputChannelIDLabel02.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel02.TabIndex = 81
        Me.outputChannelIDLabel02.Text = "2"
        '
        'outputChannelIDLabel03
        '
        Me.outputChannelIDLabel03.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel03.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel03.Location = New System.Drawing.Point(55, 28)
        Me.outputChannelIDLabel03.Name = "outputChannelIDLabel03"
        Me.outputChannelIDLabel03.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel03.TabIndex = 82
        Me.outputChannelIDLabel03.Text = "3"
        '
        'outputChannelIDLabel04
        '
        Me.outputChannelIDLabel04.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel04.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel04.Location = New System.Drawing.Point(76, 28)
        Me.outputChannelIDLabel04.Name = "outputChannelIDLabel04"
        Me.outputChannelIDLabel04.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel04.TabIndex = 83
        Me.outputChannelIDLabel04.Text = "4"
        '
        'outputChannelIDLabel05
        '
        Me.outputChannelIDLabel05.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel05.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel05.Location = New System.Drawing.Point(97, 28)
        Me.outputChannelIDLabel05.Name = "outputChannelIDLabel05"
        Me.outputChannelIDLabel05.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel05.TabIndex = 84
        Me.outputChannelIDLabel05.Text = "5"
        '
        'outputChannelIDLabel06
        '
        Me.outputChannelIDLabel06.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel06.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel06.Location = New System.Drawing.Point(118, 28)
        Me.outputChannelIDLabel06.Name = "outputChannelIDLabel06"
        Me.outputChannelIDLabel06.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel06.TabIndex = 85
        Me.outputChannelIDLabel06.Text = "6"
        '
        'outputChannelIDLabel07
        '
        Me.outputChannelIDLabel07.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel07.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel07.Location = New System.Drawing.Point(139, 28)
        Me.outputChannelIDLabel07.Name = "outputChannelIDLabel07"
        Me.outputChannelIDLabel07.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel07.TabIndex = 86
        Me.outputChannelIDLabel07.Text = "7"
        '
        'outputChannelIDLabel08
        '
        Me.outputChannelIDLabel08.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel08.ForeColor = System.Drawing.Color.White
        Me.outputChannelIDLabel08.Location = New System.Drawing.Point(160, 28)
        Me.outputChannelIDLabel08.Name = "outputChannelIDLabel08"
        Me.outputChannelIDLabel08.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel08.TabIndex = 87
        Me.outputChannelIDLabel08.Text = "8"
        '
        'outputChannelIDLabel09
        '
        Me.outputChannelIDLabel09.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.outputChannelIDLabel09.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel09.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel09.Location = New System.Drawing.Point(13, 62)
        Me.outputChannelIDLabel09.Name = "outputChannelIDLabel09"
        Me.outputChannelIDLabel09.Size = New System.Drawing.Size(11, 11)
        Me.outputChannelIDLabel09.TabIndex = 88
        Me.outputChannelIDLabel09.Text = "9"
        '
        'outputChannelIDLabel10
        '
        Me.outputChannelIDLabel10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel10.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel10.Location = New System.Drawing.Point(30, 62)
        Me.outputChannelIDLabel10.Name = "outputChannelIDLabel10"
        Me.outputChannelIDLabel10.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel10.TabIndex = 89
        Me.outputChannelIDLabel10.Text = "10"
        '
        'outputChannelIDLabel11
        '
        Me.outputChannelIDLabel11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel11.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel11.Location = New System.Drawing.Point(51, 62)
        Me.outputChannelIDLabel11.Name = "outputChannelIDLabel11"
        Me.outputChannelIDLabel11.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel11.TabIndex = 90
        Me.outputChannelIDLabel11.Text = "11"
        '
        'outputChannelIDLabel12
        '
        Me.outputChannelIDLabel12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel12.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel12.Location = New System.Drawing.Point(72, 62)
        Me.outputChannelIDLabel12.Name = "outputChannelIDLabel12"
        Me.outputChannelIDLabel12.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel12.TabIndex = 91
        Me.outputChannelIDLabel12.Text = "12"
        '
        'outputChannelIDLabel13
        '
        Me.outputChannelIDLabel13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel13.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel13.Location = New System.Drawing.Point(93, 62)
        Me.outputChannelIDLabel13.Name = "outputChannelIDLabel13"
        Me.outputChannelIDLabel13.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel13.TabIndex = 92
        Me.outputChannelIDLabel13.Text = "13"
        '
        'outputChannelIDLabel14
        '
        Me.outputChannelIDLabel14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel14.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel14.Location = New System.Drawing.Point(114, 62)
        Me.outputChannelIDLabel14.Name = "outputChannelIDLabel14"
        Me.outputChannelIDLabel14.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel14.TabIndex = 93
        Me.outputChannelIDLabel14.Text = "14"
        '
        'outputChannelIDLabel15
        '
        Me.outputChannelIDLabel15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel15.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel15.Location = New System.Drawing.Point(135, 62)
        Me.outputChannelIDLabel15.Name = "outputChannelIDLabel15"
        Me.outputChannelIDLabel15.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel15.TabIndex = 94
        Me.outputChannelIDLabel15.Text = "15"
        '
        'outputChannelIDLabel16
        '
        Me.outputChannelIDLabel16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputChannelIDLabel16.ForeColor = System.Drawing.Color.Gray
        Me.outputChannelIDLabel16.Location = New System.Drawing.Point(156, 62)
        Me.outputChannelIDLabel16.Name = "outputChannelIDLabel16"
        Me.outputChannelIDLabel16.Size = New System.Drawing.Size(19, 12)
        Me.outputChannelIDLabel16.TabIndex = 95
        Me.outputChannelIDLabel16.Text = "16"
        '
        'outputChannelStatusLabel01
        '
        Me.outputChannelStatusLabel01.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel01.Location = New System.Drawing.Point(13, 44)
        Me.outputChannelStatusLabel01.Name = "outputChannelStatusLabel01"
        Me.outputChannelStatusLabel01.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel01.TabIndex = 65
        '
        'outputChannelStatusLabel02
        '
        Me.outputChannelStatusLabel02.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel02.Location = New System.Drawing.Point(34, 44)
        Me.outputChannelStatusLabel02.Name = "outputChannelStatusLabel02"
        Me.outputChannelStatusLabel02.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel02.TabIndex = 66
        '
        'outputChannelStatusLabel03
        '
        Me.outputChannelStatusLabel03.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel03.Location = New System.Drawing.Point(55, 44)
        Me.outputChannelStatusLabel03.Name = "outputChannelStatusLabel03"
        Me.outputChannelStatusLabel03.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel03.TabIndex = 67
        '
        'outputChannelStatusLabel04
        '
        Me.outputChannelStatusLabel04.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel04.Location = New System.Drawing.Point(76, 44)
        Me.outputChannelStatusLabel04.Name = "outputChannelStatusLabel04"
        Me.outputChannelStatusLabel04.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel04.TabIndex = 68
        '
        'outputChannelStatusLabel05
        '
        Me.outputChannelStatusLabel05.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel05.Location = New System.Drawing.Point(97, 44)
        Me.outputChannelStatusLabel05.Name = "outputChannelStatusLabel05"
        Me.outputChannelStatusLabel05.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel05.TabIndex = 69
        '
        'outputChannelStatusLabel06
        '
        Me.outputChannelStatusLabel06.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel06.Location = New System.Drawing.Point(118, 44)
        Me.outputChannelStatusLabel06.Name = "outputChannelStatusLabel06"
        Me.outputChannelStatusLabel06.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel06.TabIndex = 70
        '
        'outputChannelStatusLabel07
        '
        Me.outputChannelStatusLabel07.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel07.Location = New System.Drawing.Point(139, 44)
        Me.outputChannelStatusLabel07.Name = "outputChannelStatusLabel07"
        Me.outputChannelStatusLabel07.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel07.TabIndex = 71
        '
        'outputChannelStatusLabel08
        '
        Me.outputChannelStatusLabel08.BackColor = System.Drawing.Color.Transparent
        Me.outputChannelStatusLabel08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputChannelStatusLabel08.Location = New System.Drawing.Point(160, 44)
        Me.outputChannelStatusLabel08.Name = "outputChannelStatusLabel08"
        Me.outputChannelStatusLabel08.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel08.TabIndex = 72
        '
        'outputChannelStatusLabel09
        '
        Me.outputChannelStatusLabel09.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel09.Enabled = False
        Me.outputChannelStatusLabel09.Location = New System.Drawing.Point(13, 78)
        Me.outputChannelStatusLabel09.Name = "outputChannelStatusLabel09"
        Me.outputChannelStatusLabel09.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel09.TabIndex = 73
        '
        'outputChannelStatusLabel10
        '
        Me.outputChannelStatusLabel10.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel10.Enabled = False
        Me.outputChannelStatusLabel10.Location = New System.Drawing.Point(34, 78)
        Me.outputChannelStatusLabel10.Name = "outputChannelStatusLabel10"
        Me.outputChannelStatusLabel10.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel10.TabIndex = 74
        '
        'outputChannelStatusLabel11
        '
        Me.outputChannelStatusLabel11.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel11.Enabled = False
        Me.outputChannelStatusLabel11.Location = New System.Drawing.Point(55, 78)
        Me.outputChannelStatusLabel11.Name = "outputChannelStatusLabel11"
        Me.outputChannelStatusLabel11.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel11.TabIndex = 75
        '
        'outputChannelStatusLabel12
        '
        Me.outputChannelStatusLabel12.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel12.Enabled = False
        Me.outputChannelStatusLabel12.Location = New System.Drawing.Point(76, 78)
        Me.outputChannelStatusLabel12.Name = "outputChannelStatusLabel12"
        Me.outputChannelStatusLabel12.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel12.TabIndex = 76
        '
        'outputChannelStatusLabel13
        '
        Me.outputChannelStatusLabel13.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel13.Enabled = False
        Me.outputChannelStatusLabel13.Location = New System.Drawing.Point(97, 78)
        Me.outputChannelStatusLabel13.Name = "outputChannelStatusLabel13"
        Me.outputChannelStatusLabel13.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel13.TabIndex = 77
        '
        'outputChannelStatusLabel14
        '
        Me.outputChannelStatusLabel14.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel14.Enabled = False
        Me.outputChannelStatusLabel14.Location = New System.Drawing.Point(118, 78)
        Me.outputChannelStatusLabel14.Name = "outputChannelStatusLabel14"
        Me.outputChannelStatusLabel14.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel14.TabIndex = 78
        '
        'outputChannelStatusLabel15
        '
        Me.outputChannelStatusLabel15.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel15.Enabled = False
        Me.outputChannelStatusLabel15.Location = New System.Drawing.Point(139, 78)
        Me.outputChannelStatusLabel15.Name = "outputChannelStatusLabel15"
        Me.outputChannelStatusLabel15.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel15.TabIndex = 79
        '
        'outputChannelStatusLabel16
        '
        Me.outputChannelStatusLabel16.BackColor = System.Drawing.Color.Gray
        Me.outputChannelStatusLabel16.Enabled = False
        Me.outputChannelStatusLabel16.Location = New System.Drawing.Point(160, 78)
        Me.outputChannelStatusLabel16.Name = "outputChannelStatusLabel16"
        Me.outputChannelStatusLabel16.Size = New System.Drawing.Size(10, 10)
        Me.outputChannelStatusLabel16.TabIndex = 64
        '
        'outputPortLabel
        '
        Me.outputPortLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputPortLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputPortLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputPortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.outputPortLabel.Location = New System.Drawing.Point(3, 304)
        Me.outputPortLabel.Name = "outputPortLabel"
        Me.outputPortLabel.Size = New System.Drawing.Size(193, 23)
        Me.outputPortLabel.TabIndex = 98
        Me.outputPortLabel.Text = "Auto Mode"
        Me.outputPortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.remoteControlGroupComboBox.Location = New System.Drawing.Point(3, 332)
        Me.remoteControlGroupComboBox.MaxDropDownItems = 4
        Me.remoteControlGroupComboBox.Name = "remoteControlGroupComboBox"
        Me.remoteControlGroupComboBox.Size = New System.Drawing.Size(193, 23)
        Me.remoteControlGroupComboBox.TabIndex = 102
        '
        'mControlPictureBox
        '
        Me.mControlPictureBox.Image = My.Resources.Resources.m_control_logo
        Me.mControlPictureBox.Location = New System.Drawing.Point(129, 361)
        Me.mControlPictureBox.Name = "mControlPictureBox"
        Me.mControlPictureBox.Size = New System.Drawing.Size(67, 15)
        Me.mControlPictureBox.TabIndex = 103
        Me.mControlPictureBox.TabStop = False
        '
        'CommonDeviceOverviewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Controls.Add(Me.overviewControlsPanel)
        Me.Name = "CommonDeviceOverviewControl"
        Me.Size = New System.Drawing.Size(199, 391)
        Me.overviewControlsPanel.ResumeLayout(False)
        Me.overviewControlsPanel.PerformLayout()
        Me.inputChannelsPanel.ResumeLayout(False)
        Me.outputChannelsPanel.ResumeLayout(False)
        CType(Me.mControlPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents overviewControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents outputPortLabel As System.Windows.Forms.Label
    Friend WithEvents inputPortLabel As System.Windows.Forms.Label
    Friend WithEvents deviceIDLabel As System.Windows.Forms.Label
    Friend WithEvents outputChannelsPanel As System.Windows.Forms.Panel
    Friend WithEvents outputChannelStatusLabel16 As System.Windows.Forms.Label
    Friend WithEvents outputsLabel As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel16 As System.Windows.Forms.Label
    Friend WithEvents outputSlotRangeComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents outputChannelIDLabel15 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel12 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel14 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel13 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel13 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel12 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel14 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel11 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel11 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel10 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel15 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel09 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel10 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel08 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel09 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel08 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel01 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel01 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel07 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel07 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel02 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel02 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel06 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel06 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel03 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel03 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel05 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel05 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel04 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel04 As System.Windows.Forms.Label
    Friend WithEvents inputChannelsPanel As System.Windows.Forms.Panel
    Friend WithEvents inputChannelStatusLabel16 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel08 As System.Windows.Forms.Label
    Friend WithEvents inputsLabel As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel01 As System.Windows.Forms.Label
    Friend WithEvents inputSlotRangeComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents inputChannelStatusLabel02 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel13 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel03 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel01 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel04 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel02 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel05 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel03 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel06 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel04 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel07 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel05 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel09 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel06 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel10 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel07 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel15 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel08 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel11 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel09 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel14 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel10 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel12 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel11 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel13 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel12 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel16 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel14 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel15 As System.Windows.Forms.Label
    Friend WithEvents userLabelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents deviceNotControllableLabel As System.Windows.Forms.Label
    Friend WithEvents remoteControlGroupComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents mControlPictureBox As System.Windows.Forms.PictureBox

End Class
