<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceAudioLineInputsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lineInputsTableLabel = New System.Windows.Forms.Label()
        Me.lineInputsPanel = New System.Windows.Forms.Panel()
        Me.inputChannelContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.activateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deactivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.inputToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.stereoLinkOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.stereoLinkOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.inputToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.clearNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.clearSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lineInputsWideTableLabel = New System.Windows.Forms.Label()
        Me.lineInputsDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.channelIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.channelActiveFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channelStereoLinkFlagColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.channelNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.anetSlotIdColumn = New Pro64CustomControls.DGV_AudioInSlotSelectionComboBoxColumn()
        Me.channelMuteFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channelGainColumn = New Pro64CustomControls.DGV_NumericUpDownColumn()
        Me.channelPhaseFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channelLowCutFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channelPadFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channel48VFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.channelSRCFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.lineInputsPanel.SuspendLayout()
        Me.inputChannelContextMenuStrip.SuspendLayout()
        CType(Me.lineInputsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lineInputsTableLabel
        '
        Me.lineInputsTableLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lineInputsTableLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lineInputsTableLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lineInputsTableLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineInputsTableLabel.ForeColor = System.Drawing.Color.White
        Me.lineInputsTableLabel.Location = New System.Drawing.Point(0, 0)
        Me.lineInputsTableLabel.Name = "lineInputsTableLabel"
        Me.lineInputsTableLabel.Size = New System.Drawing.Size(305, 23)
        Me.lineInputsTableLabel.TabIndex = 54
        Me.lineInputsTableLabel.Text = "Inputs to Network"
        Me.lineInputsTableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lineInputsPanel
        '
        Me.lineInputsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lineInputsPanel.Controls.Add(Me.lineInputsDataGridView)
        Me.lineInputsPanel.Controls.Add(Me.lineInputsTableLabel)
        Me.lineInputsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lineInputsPanel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lineInputsPanel.Location = New System.Drawing.Point(0, 0)
        Me.lineInputsPanel.Name = "lineInputsPanel"
        Me.lineInputsPanel.Size = New System.Drawing.Size(596, 386)
        Me.lineInputsPanel.TabIndex = 55
        '
        'inputChannelContextMenuStrip
        '
        Me.inputChannelContextMenuStrip.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.inputChannelContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.activateToolStripMenuItem, Me.deactivateToolStripMenuItem, Me.inputToolStripSeparator1, Me.stereoLinkOnToolStripMenuItem, Me.stereoLinkOffToolStripMenuItem, Me.inputToolStripSeparator2, Me.clearNameToolStripMenuItem, Me.clearSettingsToolStripMenuItem})
        Me.inputChannelContextMenuStrip.Name = "stereoLinkContextMenuStrip"
        Me.inputChannelContextMenuStrip.Size = New System.Drawing.Size(148, 148)
        '
        'activateToolStripMenuItem
        '
        Me.activateToolStripMenuItem.Name = "activateToolStripMenuItem"
        Me.activateToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.activateToolStripMenuItem.Text = "Activate"
        Me.activateToolStripMenuItem.Visible = False
        '
        'deactivateToolStripMenuItem
        '
        Me.deactivateToolStripMenuItem.Name = "deactivateToolStripMenuItem"
        Me.deactivateToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.deactivateToolStripMenuItem.Text = "Deactivate"
        Me.deactivateToolStripMenuItem.Visible = False
        '
        'inputToolStripSeparator1
        '
        Me.inputToolStripSeparator1.Name = "inputToolStripSeparator1"
        Me.inputToolStripSeparator1.Size = New System.Drawing.Size(144, 6)
        Me.inputToolStripSeparator1.Visible = False
        '
        'stereoLinkOnToolStripMenuItem
        '
        Me.stereoLinkOnToolStripMenuItem.Name = "stereoLinkOnToolStripMenuItem"
        Me.stereoLinkOnToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.stereoLinkOnToolStripMenuItem.Text = "Stereo Link On"
        Me.stereoLinkOnToolStripMenuItem.Visible = False
        '
        'stereoLinkOffToolStripMenuItem
        '
        Me.stereoLinkOffToolStripMenuItem.Name = "stereoLinkOffToolStripMenuItem"
        Me.stereoLinkOffToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.stereoLinkOffToolStripMenuItem.Text = "Stereo Link Off"
        Me.stereoLinkOffToolStripMenuItem.Visible = False
        '
        'inputToolStripSeparator2
        '
        Me.inputToolStripSeparator2.Name = "inputToolStripSeparator2"
        Me.inputToolStripSeparator2.Size = New System.Drawing.Size(144, 6)
        Me.inputToolStripSeparator2.Visible = False
        '
        'clearNameToolStripMenuItem
        '
        Me.clearNameToolStripMenuItem.Name = "clearNameToolStripMenuItem"
        Me.clearNameToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.clearNameToolStripMenuItem.Text = "Clear Name"
        Me.clearNameToolStripMenuItem.Visible = False
        '
        'clearSettingsToolStripMenuItem
        '
        Me.clearSettingsToolStripMenuItem.Name = "clearSettingsToolStripMenuItem"
        Me.clearSettingsToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.clearSettingsToolStripMenuItem.Text = "Clear Settings"
        Me.clearSettingsToolStripMenuItem.Visible = False
        '
        'lineInputsWideTableLabel
        '
        Me.lineInputsWideTableLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lineInputsWideTableLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lineInputsWideTableLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lineInputsWideTableLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineInputsWideTableLabel.ForeColor = System.Drawing.Color.White
        Me.lineInputsWideTableLabel.Location = New System.Drawing.Point(0, 0)
        Me.lineInputsWideTableLabel.Name = "lineInputsWideTableLabel"
        Me.lineInputsWideTableLabel.Size = New System.Drawing.Size(595, 23)
        Me.lineInputsWideTableLabel.TabIndex = 56
        Me.lineInputsWideTableLabel.Text = "Inputs to Network                   Channel Settings"
        Me.lineInputsWideTableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lineInputsDataGridView
        '
        Me.lineInputsDataGridView.AllowUserToAddRows = False
        Me.lineInputsDataGridView.AllowUserToDeleteRows = False
        Me.lineInputsDataGridView.AllowUserToResizeColumns = False
        Me.lineInputsDataGridView.AllowUserToResizeRows = False
        Me.lineInputsDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lineInputsDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lineInputsDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.lineInputsDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lineInputsDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.lineInputsDataGridView.ColumnHeadersHeight = 33
        Me.lineInputsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.lineInputsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.channelIDColumn, Me.channelActiveFlagColumn, Me.channelStereoLinkFlagColumn, Me.channelNameColumn, Me.anetSlotIdColumn, Me.channelMuteFlagColumn, Me.channelGainColumn, Me.channelPhaseFlagColumn, Me.channelLowCutFlagColumn, Me.channelPadFlagColumn, Me.channel48VFlagColumn, Me.channelSRCFlagColumn})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lineInputsDataGridView.DefaultCellStyle = DataGridViewCellStyle5
        Me.lineInputsDataGridView.EnableHeadersVisualStyles = False
        Me.lineInputsDataGridView.GridColor = System.Drawing.Color.White
        Me.lineInputsDataGridView.Location = New System.Drawing.Point(0, 23)
        Me.lineInputsDataGridView.Name = "lineInputsDataGridView"
        Me.lineInputsDataGridView.RowHeadersVisible = False
        Me.lineInputsDataGridView.RowTemplate.Height = 20
        Me.lineInputsDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lineInputsDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.lineInputsDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.lineInputsDataGridView.Size = New System.Drawing.Size(596, 362)
        Me.lineInputsDataGridView.TabIndex = 55
        Me.lineInputsDataGridView.VirtualMode = True
        '
        'channelIDColumn
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.channelIDColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.channelIDColumn.HeaderText = "Ch"
        Me.channelIDColumn.MaxInputLength = 0
        Me.channelIDColumn.Name = "channelIDColumn"
        Me.channelIDColumn.ReadOnly = True
        Me.channelIDColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.channelIDColumn.ToolTipText = "Device Channel ID"
        Me.channelIDColumn.Width = 40
        '
        'channelActiveFlagColumn
        '
        Me.channelActiveFlagColumn.HeaderText = "Active"
        Me.channelActiveFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsAudioInActiveColor
        Me.channelActiveFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelActiveFlagColumn.LEDDisabledColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
        Me.channelActiveFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelActiveFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelActiveFlagColumn.Name = "channelActiveFlagColumn"
        Me.channelActiveFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelActiveFlagColumn.Width = 50
        '
        'channelStereoLinkFlagColumn
        '
        Me.channelStereoLinkFlagColumn.HeaderText = "StereoLinkFlag"
        Me.channelStereoLinkFlagColumn.Name = "channelStereoLinkFlagColumn"
        Me.channelStereoLinkFlagColumn.ReadOnly = True
        Me.channelStereoLinkFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelStereoLinkFlagColumn.Visible = False
        '
        'channelNameColumn
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelNameColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.channelNameColumn.HeaderText = "Channel Name"
        Me.channelNameColumn.MaxInputLength = 16
        Me.channelNameColumn.Name = "channelNameColumn"
        Me.channelNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.channelNameColumn.ToolTipText = "CHANNEL NAME - Click to edit text."
        Me.channelNameColumn.Width = 175
        '
        'anetSlotIdColumn
        '
        Me.anetSlotIdColumn.HeaderText = "Slot"
        Me.anetSlotIdColumn.Name = "anetSlotIdColumn"
        Me.anetSlotIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.anetSlotIdColumn.Resources = Nothing
        Me.anetSlotIdColumn.ToolTipText = "Network slot assignment"
        Me.anetSlotIdColumn.Width = 40
        '
        'channelMuteFlagColumn
        '
        Me.channelMuteFlagColumn.HeaderText = "Mute"
        Me.channelMuteFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsMicMuteActiveOnColor
        Me.channelMuteFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelMuteFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelMuteFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelMuteFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelMuteFlagColumn.Name = "channelMuteFlagColumn"
        Me.channelMuteFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelMuteFlagColumn.Width = 40
        '
        'channelGainColumn
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.channelGainColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.channelGainColumn.HeaderText = "Gain"
        Me.channelGainColumn.Maximum = New Decimal(New Integer() {55, 0, 0, 0})
        Me.channelGainColumn.MaxInputLength = 2
        Me.channelGainColumn.MinimumWidth = 50
        Me.channelGainColumn.Name = "channelGainColumn"
        Me.channelGainColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelGainColumn.ToolTipText = "Channel Preamp Gain - Click to edit."
        Me.channelGainColumn.Width = 50
        '
        'channelPhaseFlagColumn
        '
        Me.channelPhaseFlagColumn.HeaderText = "Phase"
        Me.channelPhaseFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsMicPhaseActiveOnColor
        Me.channelPhaseFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelPhaseFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelPhaseFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelPhaseFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelPhaseFlagColumn.Name = "channelPhaseFlagColumn"
        Me.channelPhaseFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelPhaseFlagColumn.ToolTipText = "Invert Phase On/Off"
        Me.channelPhaseFlagColumn.Width = 40
        '
        'channelLowCutFlagColumn
        '
        Me.channelLowCutFlagColumn.HeaderText = "Low Cut"
        Me.channelLowCutFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsMicLowCutActiveOnColor
        Me.channelLowCutFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelLowCutFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelLowCutFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelLowCutFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelLowCutFlagColumn.Name = "channelLowCutFlagColumn"
        Me.channelLowCutFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelLowCutFlagColumn.ToolTipText = "Low Cut Filter On/Off"
        Me.channelLowCutFlagColumn.Width = 40
        '
        'channelPadFlagColumn
        '
        Me.channelPadFlagColumn.HeaderText = "Pad"
        Me.channelPadFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsMicPadActiveOnColor
        Me.channelPadFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelPadFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelPadFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelPadFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelPadFlagColumn.Name = "channelPadFlagColumn"
        Me.channelPadFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelPadFlagColumn.ToolTipText = "-24dB Pad On/Off"
        Me.channelPadFlagColumn.Width = 40
        '
        'channel48VFlagColumn
        '
        Me.channel48VFlagColumn.HeaderText = "+48V"
        Me.channel48VFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsMicPlus48VActiveOnColor
        Me.channel48VFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channel48VFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channel48VFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channel48VFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channel48VFlagColumn.Name = "channel48VFlagColumn"
        Me.channel48VFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channel48VFlagColumn.ToolTipText = "+48V Phantom Power On/Off"
        Me.channel48VFlagColumn.Width = 40
        '
        'channelSRCFlagColumn
        '
        Me.channelSRCFlagColumn.HeaderText = "SRC"
        Me.channelSRCFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsSRCActiveOnColor
        Me.channelSRCFlagColumn.LEDOffColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelSRCFlagColumn.LEDDisabledColor = Me.lineInputsDataGridView.BackgroundColor
        Me.channelSRCFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelSRCFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelSRCFlagColumn.Name = "channelSRCFlagColumn"
        Me.channelSRCFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelSRCFlagColumn.ToolTipText = "Sample Rate Converter On/Off"
        Me.channelSRCFlagColumn.Width = 40
        '
        'DeviceAudioLineInputsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lineInputsWideTableLabel)
        Me.Controls.Add(Me.lineInputsPanel)
        Me.Name = "DeviceAudioLineInputsControl"
        Me.Size = New System.Drawing.Size(596, 386)
        Me.lineInputsPanel.ResumeLayout(False)
        Me.inputChannelContextMenuStrip.ResumeLayout(False)
        CType(Me.lineInputsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lineInputsTableLabel As System.Windows.Forms.Label
    Friend WithEvents lineInputsPanel As System.Windows.Forms.Panel
    Friend WithEvents inputChannelContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents stereoLinkOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stereoLinkOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lineInputsDataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents lineInputsWideTableLabel As System.Windows.Forms.Label
    Friend WithEvents activateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents deactivateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents inputToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents inputToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents clearNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clearSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents channelIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents channelActiveFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channelStereoLinkFlagColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents channelNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents anetSlotIdColumn As Pro64CustomControls.DGV_AudioInSlotSelectionComboBoxColumn
    Friend WithEvents channelMuteFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channelGainColumn As Pro64CustomControls.DGV_NumericUpDownColumn
    Friend WithEvents channelPhaseFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channelLowCutFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channelPadFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channel48VFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents channelSRCFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn

End Class
