Partial Class FirmwareUpdateChildForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FirmwareUpdateChildForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.FirmwareOverviewMenuToolStrip = New System.Windows.Forms.ToolStrip
        Me.firmwareUpdateFileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.firmwareUpdatePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdatePrintReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateExportReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdatePrintLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.firmwareUpdateCloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateUpdateAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateLocateUpdateFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateRefreshUpdateFilesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateUseDefaultUpdateFilesMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LaunchAutoUpdaterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me._DoneButton = New System.Windows.Forms.Button
        Me._UpdateSelectedButton = New System.Windows.Forms.Button
        Me.firmwareUpdatePrintForm = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.firmwareUpdatePrintDialog = New System.Windows.Forms.PrintDialog
        Me.firmwareUpdateOpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me._UpdateAllButton = New System.Windows.Forms.Button
        Me.firmwareUpdateFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me._WorkOfflineButton = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._FirmwareNotCompatibleTextLabel = New System.Windows.Forms.Label
        Me._FirmwareNotCompatibleColorLabel = New System.Windows.Forms.Label
        Me._MinVersionLabel = New System.Windows.Forms.Label
        Me.NMIDeviceListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NetworkManagerInterfaceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.firmwareUpdateDataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.firmwareUpdateDeviceTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.firmwareUpdateDeviceLocationLabelColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.firmwareUpdateDeviceLocationUserLabelColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.firmwareUpdateCurrentFirmwareVersionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.firmwareUpdateCRCColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.firmwareUpdateAvailableColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.firmwareUpdateSelectColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.updateFirmwareFileColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AllowUserChangeProcessingDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AnetPortCtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AppIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BeaconModeFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ClkMasterPortDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CommunicationErrFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ConnectedPortFlagsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CtrlClkMasterCapabiltyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CtrlMasterFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CtrlMasterPortDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataRxPortDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceFunctionalFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DeviceLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EditLockFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.FanSpeedThresholdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.GpioSrcSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HopsToCtrlMasterDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.InputMeterFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.LocationLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ManagedAppConnectedFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ManagedModeFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.McsSyncModeFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MicCtrlCapableFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MicInputChannelCtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OutputGainAdjustableChannelCtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NetworkIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PresetIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PresetRecallDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.PresetSaveDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.PrimaryRedundantPortDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProhibitUserChangesDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.RciMonitorOutputSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RemoteCtrlGroupDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SlotMeterFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.StandbySoftFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.StandbyHardFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ThermalMeasurementMainDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ThermalWarningFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ThermalErrorFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.LedDarkModeFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.StandbyModeStatusFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.TimeStampDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TypeIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TypeDescriptionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Uart0SrcSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Uart1SrcSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UniqueIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UpdateFirmwareFileDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UpdateFirmwareFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.UpdateFirmwarePathDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UserDataDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UserLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Y2My16ModeFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2SwitchBypassFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2DB9CtrlFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2Ctrl01To16FlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2Ctrl17To32FlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2Ctrl33To48FlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2Ctrl49To64FlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2PadDefeatFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Y2SwitchPositionsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AppFirmwareRevDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AppFirmwareRevFloatDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AppFirmwareCRCDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BootFirmwareRevDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BootFirmwareRevFloatDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BootFirmwareCRCDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AudioInBaseSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AudioInBaseSlotRangeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioInChannelCtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioInManualAnetTxCfgDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioOutBaseSlotDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AudioOutBaseSlotRangeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioOutChannelCtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioOutManualAnetRxCfgDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClkMasterAllowedFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ClkMasterFlagDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ClkSourceCapableFlagsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SampleRateCapableFlagsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ActualClkSourceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DesiredClkSourceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VdcFunctionalPortFlagsDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MergerPortCfgDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LocationDeviceLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CustomSortKeyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EHIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FirmwareOverviewMenuToolStrip.SuspendLayout()
        CType(Me.NMIDeviceListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.firmwareUpdateDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FirmwareOverviewMenuToolStrip
        '
        Me.FirmwareOverviewMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirmwareOverviewMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FirmwareOverviewMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.firmwareUpdateFileToolStripDropDownButton, Me.firmwareUpdateUpdateOptionsToolStripDropDownButton})
        Me.FirmwareOverviewMenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.FirmwareOverviewMenuToolStrip.Name = "FirmwareOverviewMenuToolStrip"
        Me.FirmwareOverviewMenuToolStrip.Size = New System.Drawing.Size(749, 25)
        Me.FirmwareOverviewMenuToolStrip.Stretch = True
        Me.FirmwareOverviewMenuToolStrip.TabIndex = 1
        '
        'firmwareUpdateFileToolStripDropDownButton
        '
        Me.firmwareUpdateFileToolStripDropDownButton.AutoToolTip = False
        Me.firmwareUpdateFileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.firmwareUpdateFileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.firmwareUpdatePrintToolStripMenuItem, Me.firmwareUpdatePrintReportToolStripMenuItem, Me.firmwareUpdateExportReportToolStripMenuItem, Me.firmwareUpdatePrintLogToolStripMenuItem, Me.ToolStripSeparator3, Me.firmwareUpdateCloseWindowToolStripMenuItem})
        Me.firmwareUpdateFileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.firmwareUpdateFileToolStripDropDownButton.Name = "firmwareUpdateFileToolStripDropDownButton"
        Me.firmwareUpdateFileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.firmwareUpdateFileToolStripDropDownButton.Text = "File"
        '
        'firmwareUpdatePrintToolStripMenuItem
        '
        Me.firmwareUpdatePrintToolStripMenuItem.Name = "firmwareUpdatePrintToolStripMenuItem"
        Me.firmwareUpdatePrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.firmwareUpdatePrintToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.firmwareUpdatePrintToolStripMenuItem.Text = "Print..."
        '
        'firmwareUpdatePrintReportToolStripMenuItem
        '
        Me.firmwareUpdatePrintReportToolStripMenuItem.Enabled = False
        Me.firmwareUpdatePrintReportToolStripMenuItem.Name = "firmwareUpdatePrintReportToolStripMenuItem"
        Me.firmwareUpdatePrintReportToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.firmwareUpdatePrintReportToolStripMenuItem.Text = "Print Report..."
        Me.firmwareUpdatePrintReportToolStripMenuItem.Visible = False
        '
        'firmwareUpdateExportReportToolStripMenuItem
        '
        Me.firmwareUpdateExportReportToolStripMenuItem.Enabled = False
        Me.firmwareUpdateExportReportToolStripMenuItem.Name = "firmwareUpdateExportReportToolStripMenuItem"
        Me.firmwareUpdateExportReportToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.firmwareUpdateExportReportToolStripMenuItem.Text = "Export Report..."
        Me.firmwareUpdateExportReportToolStripMenuItem.Visible = False
        '
        'firmwareUpdatePrintLogToolStripMenuItem
        '
        Me.firmwareUpdatePrintLogToolStripMenuItem.Enabled = False
        Me.firmwareUpdatePrintLogToolStripMenuItem.Name = "firmwareUpdatePrintLogToolStripMenuItem"
        Me.firmwareUpdatePrintLogToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.firmwareUpdatePrintLogToolStripMenuItem.Text = "Print Log..."
        Me.firmwareUpdatePrintLogToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(180, 6)
        '
        'firmwareUpdateCloseWindowToolStripMenuItem
        '
        Me.firmwareUpdateCloseWindowToolStripMenuItem.Name = "firmwareUpdateCloseWindowToolStripMenuItem"
        Me.firmwareUpdateCloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.firmwareUpdateCloseWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.firmwareUpdateCloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'firmwareUpdateUpdateOptionsToolStripDropDownButton
        '
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.AutoToolTip = False
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem, Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem, Me.firmwareUpdateUpdateAllToolStripMenuItem, Me.ToolStripSeparator1, Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem, Me.firmwareUpdateLocateUpdateFilesToolStripMenuItem, Me.firmwareUpdateRefreshUpdateFilesMenuItem, Me.firmwareUpdateUseDefaultUpdateFilesMenuItem, Me.ToolStripSeparator2, Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem, Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem, Me.LaunchAutoUpdaterToolStripMenuItem})
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.Name = "firmwareUpdateUpdateOptionsToolStripDropDownButton"
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.Size = New System.Drawing.Size(94, 22)
        Me.firmwareUpdateUpdateOptionsToolStripDropDownButton.Text = "Update Options"
        '
        'firmwareUpdateUpdateSelectedDevicesToolStripMenuItem
        '
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Enabled = False
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Name = "firmwareUpdateUpdateSelectedDevicesToolStripMenuItem"
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Text = "Update Selected Devices"
        Me.firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Visible = False
        '
        'firmwareUpdateManuallyUpdateDeviceToolStripMenuItem
        '
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.Enabled = False
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.Name = "firmwareUpdateManuallyUpdateDeviceToolStripMenuItem"
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.Text = "Update One Device..."
        Me.firmwareUpdateManuallyUpdateDeviceToolStripMenuItem.Visible = False
        '
        'firmwareUpdateUpdateAllToolStripMenuItem
        '
        Me.firmwareUpdateUpdateAllToolStripMenuItem.Enabled = False
        Me.firmwareUpdateUpdateAllToolStripMenuItem.Name = "firmwareUpdateUpdateAllToolStripMenuItem"
        Me.firmwareUpdateUpdateAllToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateUpdateAllToolStripMenuItem.Text = "Update All "
        Me.firmwareUpdateUpdateAllToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(221, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem
        '
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.Enabled = False
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.Name = "firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem"
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.Text = "Check For Firmware Updates..."
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.ToolTipText = "Please make sure you are online before checking for updates."
        Me.firmwareUpdateCheckForFirmwareUpdatesToolStripMenuItem.Visible = False
        '
        'firmwareUpdateLocateUpdateFilesToolStripMenuItem
        '
        Me.firmwareUpdateLocateUpdateFilesToolStripMenuItem.Name = "firmwareUpdateLocateUpdateFilesToolStripMenuItem"
        Me.firmwareUpdateLocateUpdateFilesToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateLocateUpdateFilesToolStripMenuItem.Text = "Locate Update Files..."
        '
        'firmwareUpdateRefreshUpdateFilesMenuItem
        '
        Me.firmwareUpdateRefreshUpdateFilesMenuItem.Name = "firmwareUpdateRefreshUpdateFilesMenuItem"
        Me.firmwareUpdateRefreshUpdateFilesMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateRefreshUpdateFilesMenuItem.Text = "Refresh Update Files"
        '
        'firmwareUpdateUseDefaultUpdateFilesMenuItem
        '
        Me.firmwareUpdateUseDefaultUpdateFilesMenuItem.Name = "firmwareUpdateUseDefaultUpdateFilesMenuItem"
        Me.firmwareUpdateUseDefaultUpdateFilesMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateUseDefaultUpdateFilesMenuItem.Text = "Use Default Update Files "
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(221, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'firmwareUpdateShowDeviceDetailsToolStripMenuItem
        '
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem.Enabled = False
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem.Name = "firmwareUpdateShowDeviceDetailsToolStripMenuItem"
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem.Text = "Show Device Details"
        Me.firmwareUpdateShowDeviceDetailsToolStripMenuItem.Visible = False
        '
        'firmwareUpdateSwitchToNetworkModeToolStripMenuItem
        '
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem.Enabled = False
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem.Name = "firmwareUpdateSwitchToNetworkModeToolStripMenuItem"
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem.Text = "Switch To Network Mode"
        Me.firmwareUpdateSwitchToNetworkModeToolStripMenuItem.Visible = False
        '
        'LaunchAutoUpdaterToolStripMenuItem
        '
        Me.LaunchAutoUpdaterToolStripMenuItem.Enabled = False
        Me.LaunchAutoUpdaterToolStripMenuItem.Name = "LaunchAutoUpdaterToolStripMenuItem"
        Me.LaunchAutoUpdaterToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.LaunchAutoUpdaterToolStripMenuItem.Text = "Start Auto Updater Test"
        Me.LaunchAutoUpdaterToolStripMenuItem.Visible = False
        '
        '_DoneButton
        '
        Me._DoneButton.Enabled = False
        Me._DoneButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._DoneButton.Location = New System.Drawing.Point(638, 516)
        Me._DoneButton.Name = "_DoneButton"
        Me._DoneButton.Size = New System.Drawing.Size(100, 25)
        Me._DoneButton.TabIndex = 3
        Me._DoneButton.Text = "Done"
        Me._DoneButton.UseVisualStyleBackColor = True
        '
        '_UpdateSelectedButton
        '
        Me._UpdateSelectedButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._UpdateSelectedButton.Location = New System.Drawing.Point(132, 516)
        Me._UpdateSelectedButton.Name = "_UpdateSelectedButton"
        Me._UpdateSelectedButton.Size = New System.Drawing.Size(100, 25)
        Me._UpdateSelectedButton.TabIndex = 2
        Me._UpdateSelectedButton.Text = "Update Selected"
        Me._UpdateSelectedButton.UseVisualStyleBackColor = True
        '
        'firmwareUpdatePrintForm
        '
        Me.firmwareUpdatePrintForm.DocumentName = "document"
        Me.firmwareUpdatePrintForm.Form = Me
        Me.firmwareUpdatePrintForm.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.firmwareUpdatePrintForm.PrinterSettings = CType(resources.GetObject("firmwareUpdatePrintForm.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.firmwareUpdatePrintForm.PrintFileName = Nothing
        '
        'firmwareUpdatePrintDialog
        '
        Me.firmwareUpdatePrintDialog.UseEXDialog = True
        '
        'firmwareUpdateOpenFileDialog
        '
        Me.firmwareUpdateOpenFileDialog.InitialDirectory = "C:/Program Files/Garvavik Network Manager/Device Update/Update Files"
        Me.firmwareUpdateOpenFileDialog.RestoreDirectory = True
        Me.firmwareUpdateOpenFileDialog.Title = "Select a Firmware Update File"
        '
        '_UpdateAllButton
        '
        Me._UpdateAllButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._UpdateAllButton.Location = New System.Drawing.Point(12, 516)
        Me._UpdateAllButton.Name = "_UpdateAllButton"
        Me._UpdateAllButton.Size = New System.Drawing.Size(100, 25)
        Me._UpdateAllButton.TabIndex = 13
        Me._UpdateAllButton.Text = "Update All"
        Me._UpdateAllButton.UseVisualStyleBackColor = True
        '
        'firmwareUpdateFolderBrowserDialog
        '
        Me.firmwareUpdateFolderBrowserDialog.ShowNewFolderButton = False
        '
        '_WorkOfflineButton
        '
        Me._WorkOfflineButton.Enabled = False
        Me._WorkOfflineButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._WorkOfflineButton.Location = New System.Drawing.Point(518, 516)
        Me._WorkOfflineButton.Name = "_WorkOfflineButton"
        Me._WorkOfflineButton.Size = New System.Drawing.Size(100, 25)
        Me._WorkOfflineButton.TabIndex = 14
        Me._WorkOfflineButton.Text = "Work Offline"
        Me._WorkOfflineButton.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn1.HeaderText = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn2.HeaderText = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn3.HeaderText = "UpdateFirmwareFile"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        '_FirmwareNotCompatibleTextLabel
        '
        Me._FirmwareNotCompatibleTextLabel.AutoSize = True
        Me._FirmwareNotCompatibleTextLabel.Location = New System.Drawing.Point(649, 482)
        Me._FirmwareNotCompatibleTextLabel.Name = "_FirmwareNotCompatibleTextLabel"
        Me._FirmwareNotCompatibleTextLabel.Size = New System.Drawing.Size(88, 13)
        Me._FirmwareNotCompatibleTextLabel.TabIndex = 17
        Me._FirmwareNotCompatibleTextLabel.Text = "Update Available"
        '
        '_FirmwareNotCompatibleColorLabel
        '
        Me._FirmwareNotCompatibleColorLabel.BackColor = System.Drawing.Color.Red
        Me._FirmwareNotCompatibleColorLabel.Location = New System.Drawing.Point(628, 482)
        Me._FirmwareNotCompatibleColorLabel.Name = "_FirmwareNotCompatibleColorLabel"
        Me._FirmwareNotCompatibleColorLabel.Size = New System.Drawing.Size(15, 13)
        Me._FirmwareNotCompatibleColorLabel.TabIndex = 19
        '
        '_MinVersionLabel
        '
        Me._MinVersionLabel.AutoSize = True
        Me._MinVersionLabel.Location = New System.Drawing.Point(12, 482)
        Me._MinVersionLabel.Name = "_MinVersionLabel"
        Me._MinVersionLabel.Size = New System.Drawing.Size(148, 13)
        Me._MinVersionLabel.TabIndex = 20
        Me._MinVersionLabel.Text = "Minimum Required Firmware:  "
        '
        'NMIDeviceListBindingSource
        '
        Me.NMIDeviceListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIDeviceList)
        '
        'NetworkManagerInterfaceBindingSource
        '
        Me.NetworkManagerInterfaceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        'firmwareUpdateDataGridView
        '
        Me.firmwareUpdateDataGridView.AllowUserToAddRows = False
        Me.firmwareUpdateDataGridView.AllowUserToDeleteRows = False
        Me.firmwareUpdateDataGridView.AllowUserToResizeColumns = False
        Me.firmwareUpdateDataGridView.AllowUserToResizeRows = False
        Me.firmwareUpdateDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.firmwareUpdateDataGridView.AutoGenerateColumns = False
        Me.firmwareUpdateDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.firmwareUpdateDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.firmwareUpdateDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.firmwareUpdateDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.firmwareUpdateDataGridView.ColumnHeadersHeight = 37
        Me.firmwareUpdateDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.firmwareUpdateDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.firmwareUpdateDeviceTypeColumn, Me.firmwareUpdateDeviceLocationLabelColumn, Me.firmwareUpdateDeviceLocationUserLabelColumn, Me.firmwareUpdateCurrentFirmwareVersionColumn, Me.firmwareUpdateCRCColumn, Me.firmwareUpdateAvailableColumn, Me.firmwareUpdateSelectColumn, Me.updateFirmwareFileColumn, Me.AllowUserChangeProcessingDataGridViewCheckBoxColumn, Me.AnetPortCtDataGridViewTextBoxColumn, Me.AppIdDataGridViewTextBoxColumn, Me.BeaconModeFlagDataGridViewCheckBoxColumn, Me.ClkMasterPortDataGridViewTextBoxColumn, Me.CommunicationErrFlagDataGridViewCheckBoxColumn, Me.ConnectedPortFlagsDataGridViewTextBoxColumn, Me.CtrlClkMasterCapabiltyDataGridViewTextBoxColumn, Me.CtrlMasterFlagDataGridViewCheckBoxColumn, Me.CtrlMasterPortDataGridViewTextBoxColumn, Me.DataRxPortDataGridViewTextBoxColumn, Me.DeviceFunctionalFlagDataGridViewCheckBoxColumn, Me.DeviceLabelDataGridViewTextBoxColumn, Me.EditLockFlagDataGridViewCheckBoxColumn, Me.FanSpeedThresholdDataGridViewTextBoxColumn, Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn, Me.GpioSrcSlotDataGridViewTextBoxColumn, Me.HopsToCtrlMasterDataGridViewTextBoxColumn, Me.InputMeterFlagDataGridViewCheckBoxColumn, Me.LocationLabelDataGridViewTextBoxColumn, Me.ManagedAppConnectedFlagDataGridViewCheckBoxColumn, Me.ManagedModeFlagDataGridViewCheckBoxColumn, Me.McsSyncModeFlagDataGridViewCheckBoxColumn, Me.MicCtrlCapableFlagDataGridViewCheckBoxColumn, Me.MicInputChannelCtDataGridViewTextBoxColumn, Me.OutputGainAdjustableChannelCtDataGridViewTextBoxColumn, Me.NetworkIdDataGridViewTextBoxColumn, Me.PresetIdDataGridViewTextBoxColumn, Me.PresetRecallDataGridViewCheckBoxColumn, Me.PresetSaveDataGridViewCheckBoxColumn, Me.PrimaryRedundantPortDataGridViewTextBoxColumn, Me.ProhibitUserChangesDataGridViewCheckBoxColumn, Me.RciMonitorOutputSlotDataGridViewTextBoxColumn, Me.RemoteCtrlGroupDataGridViewTextBoxColumn, Me.SlotMeterFlagDataGridViewCheckBoxColumn, Me.StandbySoftFlagDataGridViewCheckBoxColumn, Me.StandbyHardFlagDataGridViewCheckBoxColumn, Me.ThermalMeasurementMainDataGridViewTextBoxColumn, Me.ThermalWarningFlagDataGridViewCheckBoxColumn, Me.ThermalErrorFlagDataGridViewCheckBoxColumn, Me.LedDarkModeFlagDataGridViewCheckBoxColumn, Me.StandbyModeStatusFlagDataGridViewCheckBoxColumn, Me.TimeStampDataGridViewTextBoxColumn, Me.TypeIdDataGridViewTextBoxColumn, Me.TypeDescriptionDataGridViewTextBoxColumn, Me.Uart0SrcSlotDataGridViewTextBoxColumn, Me.Uart1SrcSlotDataGridViewTextBoxColumn, Me.UniqueIdDataGridViewTextBoxColumn, Me.UpdateFirmwareFileDataGridViewTextBoxColumn, Me.UpdateFirmwareFlagDataGridViewCheckBoxColumn, Me.UpdateFirmwarePathDataGridViewTextBoxColumn, Me.UserDataDataGridViewTextBoxColumn, Me.UserLabelDataGridViewTextBoxColumn, Me.Y2My16ModeFlagDataGridViewCheckBoxColumn, Me.Y2SwitchBypassFlagDataGridViewCheckBoxColumn, Me.Y2DB9CtrlFlagDataGridViewCheckBoxColumn, Me.Y2Ctrl01To16FlagDataGridViewCheckBoxColumn, Me.Y2Ctrl17To32FlagDataGridViewCheckBoxColumn, Me.Y2Ctrl33To48FlagDataGridViewCheckBoxColumn, Me.Y2Ctrl49To64FlagDataGridViewCheckBoxColumn, Me.Y2PadDefeatFlagDataGridViewCheckBoxColumn, Me.Y2SwitchPositionsDataGridViewTextBoxColumn, Me.AppFirmwareRevDataGridViewTextBoxColumn, Me.AppFirmwareRevFloatDataGridViewTextBoxColumn, Me.AppFirmwareCRCDataGridViewTextBoxColumn, Me.BootFirmwareRevDataGridViewTextBoxColumn, Me.BootFirmwareRevFloatDataGridViewTextBoxColumn, Me.BootFirmwareCRCDataGridViewTextBoxColumn, Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn, Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn, Me.AudioInBaseSlotDataGridViewTextBoxColumn, Me.AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn, Me.AudioInBaseSlotRangeDataGridViewTextBoxColumn, Me.AudioInChannelCtDataGridViewTextBoxColumn, Me.AudioInManualAnetTxCfgDataGridViewTextBoxColumn, Me.AudioOutBaseSlotDataGridViewTextBoxColumn, Me.AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn, Me.AudioOutBaseSlotRangeDataGridViewTextBoxColumn, Me.AudioOutChannelCtDataGridViewTextBoxColumn, Me.AudioOutManualAnetRxCfgDataGridViewTextBoxColumn, Me.ClkMasterAllowedFlagDataGridViewCheckBoxColumn, Me.ClkMasterFlagDataGridViewCheckBoxColumn, Me.ClkSourceCapableFlagsDataGridViewTextBoxColumn, Me.SampleRateCapableFlagsDataGridViewTextBoxColumn, Me.ActualClkSourceDataGridViewTextBoxColumn, Me.DesiredClkSourceDataGridViewTextBoxColumn, Me.VdcFunctionalPortFlagsDataGridViewTextBoxColumn, Me.MergerPortCfgDataGridViewTextBoxColumn, Me.LocationDeviceLabelDataGridViewTextBoxColumn, Me.CustomSortKeyDataGridViewTextBoxColumn, Me.EHIdDataGridViewTextBoxColumn})
        Me.firmwareUpdateDataGridView.DataSource = Me.NMIDeviceListBindingSource
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.firmwareUpdateDataGridView.DefaultCellStyle = DataGridViewCellStyle12
        Me.firmwareUpdateDataGridView.EnableHeadersVisualStyles = False
        Me.firmwareUpdateDataGridView.GridColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.firmwareUpdateDataGridView.Location = New System.Drawing.Point(0, 27)
        Me.firmwareUpdateDataGridView.Margin = New System.Windows.Forms.Padding(2)
        Me.firmwareUpdateDataGridView.Name = "firmwareUpdateDataGridView"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.firmwareUpdateDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.firmwareUpdateDataGridView.RowHeadersVisible = False
        Me.firmwareUpdateDataGridView.RowTemplate.Height = 24
        Me.firmwareUpdateDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.firmwareUpdateDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.firmwareUpdateDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.firmwareUpdateDataGridView.Size = New System.Drawing.Size(738, 453)
        Me.firmwareUpdateDataGridView.TabIndex = 0
        Me.firmwareUpdateDataGridView.VirtualMode = True
        '
        'firmwareUpdateDeviceTypeColumn
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.firmwareUpdateDeviceTypeColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.firmwareUpdateDeviceTypeColumn.HeaderText = "Device"
        Me.firmwareUpdateDeviceTypeColumn.Name = "firmwareUpdateDeviceTypeColumn"
        Me.firmwareUpdateDeviceTypeColumn.ReadOnly = True
        Me.firmwareUpdateDeviceTypeColumn.ToolTipText = "Pro64 Device type, number, and location"
        '
        'firmwareUpdateDeviceLocationLabelColumn
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.firmwareUpdateDeviceLocationLabelColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.firmwareUpdateDeviceLocationLabelColumn.HeaderText = "Location"
        Me.firmwareUpdateDeviceLocationLabelColumn.MaxInputLength = 0
        Me.firmwareUpdateDeviceLocationLabelColumn.MinimumWidth = 85
        Me.firmwareUpdateDeviceLocationLabelColumn.Name = "firmwareUpdateDeviceLocationLabelColumn"
        Me.firmwareUpdateDeviceLocationLabelColumn.ReadOnly = True
        Me.firmwareUpdateDeviceLocationLabelColumn.Width = 150
        '
        'firmwareUpdateDeviceLocationUserLabelColumn
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.firmwareUpdateDeviceLocationUserLabelColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.firmwareUpdateDeviceLocationUserLabelColumn.HeaderText = "User Label"
        Me.firmwareUpdateDeviceLocationUserLabelColumn.MaxInputLength = 0
        Me.firmwareUpdateDeviceLocationUserLabelColumn.MinimumWidth = 65
        Me.firmwareUpdateDeviceLocationUserLabelColumn.Name = "firmwareUpdateDeviceLocationUserLabelColumn"
        Me.firmwareUpdateDeviceLocationUserLabelColumn.ReadOnly = True
        Me.firmwareUpdateDeviceLocationUserLabelColumn.Width = 150
        '
        'firmwareUpdateCurrentFirmwareVersionColumn
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.firmwareUpdateCurrentFirmwareVersionColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.firmwareUpdateCurrentFirmwareVersionColumn.HeaderText = "Current Firmware "
        Me.firmwareUpdateCurrentFirmwareVersionColumn.MaxInputLength = 0
        Me.firmwareUpdateCurrentFirmwareVersionColumn.Name = "firmwareUpdateCurrentFirmwareVersionColumn"
        Me.firmwareUpdateCurrentFirmwareVersionColumn.ReadOnly = True
        Me.firmwareUpdateCurrentFirmwareVersionColumn.ToolTipText = "Displays the firmware version currently installed in the device"
        Me.firmwareUpdateCurrentFirmwareVersionColumn.Width = 90
        '
        'firmwareUpdateCRCColumn
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.firmwareUpdateCRCColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.firmwareUpdateCRCColumn.HeaderText = "Firmware CRC"
        Me.firmwareUpdateCRCColumn.MaxInputLength = 0
        Me.firmwareUpdateCRCColumn.Name = "firmwareUpdateCRCColumn"
        Me.firmwareUpdateCRCColumn.ReadOnly = True
        Me.firmwareUpdateCRCColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.firmwareUpdateCRCColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.firmwareUpdateCRCColumn.ToolTipText = "Device firmware checksum"
        Me.firmwareUpdateCRCColumn.Width = 75
        '
        'firmwareUpdateAvailableColumn
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.firmwareUpdateAvailableColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.firmwareUpdateAvailableColumn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.firmwareUpdateAvailableColumn.HeaderText = "Available Firmware"
        Me.firmwareUpdateAvailableColumn.Name = "firmwareUpdateAvailableColumn"
        Me.firmwareUpdateAvailableColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.firmwareUpdateAvailableColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.firmwareUpdateAvailableColumn.ToolTipText = "Displays the version number when new firmware is available"
        Me.firmwareUpdateAvailableColumn.Width = 90
        '
        'firmwareUpdateSelectColumn
        '
        Me.firmwareUpdateSelectColumn.HeaderText = "Force Update?"
        Me.firmwareUpdateSelectColumn.Name = "firmwareUpdateSelectColumn"
        Me.firmwareUpdateSelectColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.firmwareUpdateSelectColumn.ToolTipText = "Check this box when new firmware is available to add this device to the update lis" & _
            "t"
        Me.firmwareUpdateSelectColumn.Width = 90
        '
        'updateFirmwareFileColumn
        '
        Me.updateFirmwareFileColumn.HeaderText = "UpdateFirmwareFile"
        Me.updateFirmwareFileColumn.Name = "updateFirmwareFileColumn"
        Me.updateFirmwareFileColumn.Visible = False
        '
        'AllowUserChangeProcessingDataGridViewCheckBoxColumn
        '
        Me.AllowUserChangeProcessingDataGridViewCheckBoxColumn.DataPropertyName = "AllowUserChangeProcessing"
        Me.AllowUserChangeProcessingDataGridViewCheckBoxColumn.HeaderText = "AllowUserChangeProcessing"
        Me.AllowUserChangeProcessingDataGridViewCheckBoxColumn.Name = "AllowUserChangeProcessingDataGridViewCheckBoxColumn"
        '
        'AnetPortCtDataGridViewTextBoxColumn
        '
        Me.AnetPortCtDataGridViewTextBoxColumn.DataPropertyName = "AnetPortCt"
        Me.AnetPortCtDataGridViewTextBoxColumn.HeaderText = "AnetPortCt"
        Me.AnetPortCtDataGridViewTextBoxColumn.Name = "AnetPortCtDataGridViewTextBoxColumn"
        '
        'AppIdDataGridViewTextBoxColumn
        '
        Me.AppIdDataGridViewTextBoxColumn.DataPropertyName = "AppId"
        Me.AppIdDataGridViewTextBoxColumn.HeaderText = "AppId"
        Me.AppIdDataGridViewTextBoxColumn.Name = "AppIdDataGridViewTextBoxColumn"
        '
        'BeaconModeFlagDataGridViewCheckBoxColumn
        '
        Me.BeaconModeFlagDataGridViewCheckBoxColumn.DataPropertyName = "BeaconModeFlag"
        Me.BeaconModeFlagDataGridViewCheckBoxColumn.HeaderText = "BeaconModeFlag"
        Me.BeaconModeFlagDataGridViewCheckBoxColumn.Name = "BeaconModeFlagDataGridViewCheckBoxColumn"
        '
        'ClkMasterPortDataGridViewTextBoxColumn
        '
        Me.ClkMasterPortDataGridViewTextBoxColumn.DataPropertyName = "ClkMasterPort"
        Me.ClkMasterPortDataGridViewTextBoxColumn.HeaderText = "ClkMasterPort"
        Me.ClkMasterPortDataGridViewTextBoxColumn.Name = "ClkMasterPortDataGridViewTextBoxColumn"
        '
        'CommunicationErrFlagDataGridViewCheckBoxColumn
        '
        Me.CommunicationErrFlagDataGridViewCheckBoxColumn.DataPropertyName = "CommunicationErrFlag"
        Me.CommunicationErrFlagDataGridViewCheckBoxColumn.HeaderText = "CommunicationErrFlag"
        Me.CommunicationErrFlagDataGridViewCheckBoxColumn.Name = "CommunicationErrFlagDataGridViewCheckBoxColumn"
        '
        'ConnectedPortFlagsDataGridViewTextBoxColumn
        '
        Me.ConnectedPortFlagsDataGridViewTextBoxColumn.DataPropertyName = "ConnectedPortFlags"
        Me.ConnectedPortFlagsDataGridViewTextBoxColumn.HeaderText = "ConnectedPortFlags"
        Me.ConnectedPortFlagsDataGridViewTextBoxColumn.Name = "ConnectedPortFlagsDataGridViewTextBoxColumn"
        '
        'CtrlClkMasterCapabiltyDataGridViewTextBoxColumn
        '
        Me.CtrlClkMasterCapabiltyDataGridViewTextBoxColumn.DataPropertyName = "CtrlClkMasterCapabilty"
        Me.CtrlClkMasterCapabiltyDataGridViewTextBoxColumn.HeaderText = "CtrlClkMasterCapabilty"
        Me.CtrlClkMasterCapabiltyDataGridViewTextBoxColumn.Name = "CtrlClkMasterCapabiltyDataGridViewTextBoxColumn"
        '
        'CtrlMasterFlagDataGridViewCheckBoxColumn
        '
        Me.CtrlMasterFlagDataGridViewCheckBoxColumn.DataPropertyName = "CtrlMasterFlag"
        Me.CtrlMasterFlagDataGridViewCheckBoxColumn.HeaderText = "CtrlMasterFlag"
        Me.CtrlMasterFlagDataGridViewCheckBoxColumn.Name = "CtrlMasterFlagDataGridViewCheckBoxColumn"
        '
        'CtrlMasterPortDataGridViewTextBoxColumn
        '
        Me.CtrlMasterPortDataGridViewTextBoxColumn.DataPropertyName = "CtrlMasterPort"
        Me.CtrlMasterPortDataGridViewTextBoxColumn.HeaderText = "CtrlMasterPort"
        Me.CtrlMasterPortDataGridViewTextBoxColumn.Name = "CtrlMasterPortDataGridViewTextBoxColumn"
        '
        'DataRxPortDataGridViewTextBoxColumn
        '
        Me.DataRxPortDataGridViewTextBoxColumn.DataPropertyName = "DataRxPort"
        Me.DataRxPortDataGridViewTextBoxColumn.HeaderText = "DataRxPort"
        Me.DataRxPortDataGridViewTextBoxColumn.Name = "DataRxPortDataGridViewTextBoxColumn"
        '
        'DeviceFunctionalFlagDataGridViewCheckBoxColumn
        '
        Me.DeviceFunctionalFlagDataGridViewCheckBoxColumn.DataPropertyName = "DeviceFunctionalFlag"
        Me.DeviceFunctionalFlagDataGridViewCheckBoxColumn.HeaderText = "DeviceFunctionalFlag"
        Me.DeviceFunctionalFlagDataGridViewCheckBoxColumn.Name = "DeviceFunctionalFlagDataGridViewCheckBoxColumn"
        '
        'DeviceLabelDataGridViewTextBoxColumn
        '
        Me.DeviceLabelDataGridViewTextBoxColumn.DataPropertyName = "DeviceLabel"
        Me.DeviceLabelDataGridViewTextBoxColumn.HeaderText = "DeviceLabel"
        Me.DeviceLabelDataGridViewTextBoxColumn.Name = "DeviceLabelDataGridViewTextBoxColumn"
        '
        'EditLockFlagDataGridViewCheckBoxColumn
        '
        Me.EditLockFlagDataGridViewCheckBoxColumn.DataPropertyName = "EditLockFlag"
        Me.EditLockFlagDataGridViewCheckBoxColumn.HeaderText = "EditLockFlag"
        Me.EditLockFlagDataGridViewCheckBoxColumn.Name = "EditLockFlagDataGridViewCheckBoxColumn"
        '
        'FanSpeedThresholdDataGridViewTextBoxColumn
        '
        Me.FanSpeedThresholdDataGridViewTextBoxColumn.DataPropertyName = "FanSpeedThreshold"
        Me.FanSpeedThresholdDataGridViewTextBoxColumn.HeaderText = "FanSpeedThreshold"
        Me.FanSpeedThresholdDataGridViewTextBoxColumn.Name = "FanSpeedThresholdDataGridViewTextBoxColumn"
        '
        'FirmwareUpdateNeededDataGridViewCheckBoxColumn
        '
        Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn.DataPropertyName = "FirmwareUpdateNeeded"
        Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn.HeaderText = "FirmwareUpdateNeeded"
        Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn.Name = "FirmwareUpdateNeededDataGridViewCheckBoxColumn"
        Me.FirmwareUpdateNeededDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'GpioSrcSlotDataGridViewTextBoxColumn
        '
        Me.GpioSrcSlotDataGridViewTextBoxColumn.DataPropertyName = "GpioSrcSlot"
        Me.GpioSrcSlotDataGridViewTextBoxColumn.HeaderText = "GpioSrcSlot"
        Me.GpioSrcSlotDataGridViewTextBoxColumn.Name = "GpioSrcSlotDataGridViewTextBoxColumn"
        '
        'HopsToCtrlMasterDataGridViewTextBoxColumn
        '
        Me.HopsToCtrlMasterDataGridViewTextBoxColumn.DataPropertyName = "HopsToCtrlMaster"
        Me.HopsToCtrlMasterDataGridViewTextBoxColumn.HeaderText = "HopsToCtrlMaster"
        Me.HopsToCtrlMasterDataGridViewTextBoxColumn.Name = "HopsToCtrlMasterDataGridViewTextBoxColumn"
        Me.HopsToCtrlMasterDataGridViewTextBoxColumn.ReadOnly = True
        '
        'InputMeterFlagDataGridViewCheckBoxColumn
        '
        Me.InputMeterFlagDataGridViewCheckBoxColumn.DataPropertyName = "InputMeterFlag"
        Me.InputMeterFlagDataGridViewCheckBoxColumn.HeaderText = "InputMeterFlag"
        Me.InputMeterFlagDataGridViewCheckBoxColumn.Name = "InputMeterFlagDataGridViewCheckBoxColumn"
        '
        'LocationLabelDataGridViewTextBoxColumn
        '
        Me.LocationLabelDataGridViewTextBoxColumn.DataPropertyName = "LocationLabel"
        Me.LocationLabelDataGridViewTextBoxColumn.HeaderText = "LocationLabel"
        Me.LocationLabelDataGridViewTextBoxColumn.Name = "LocationLabelDataGridViewTextBoxColumn"
        '
        'ManagedAppConnectedFlagDataGridViewCheckBoxColumn
        '
        Me.ManagedAppConnectedFlagDataGridViewCheckBoxColumn.DataPropertyName = "ManagedAppConnectedFlag"
        Me.ManagedAppConnectedFlagDataGridViewCheckBoxColumn.HeaderText = "ManagedAppConnectedFlag"
        Me.ManagedAppConnectedFlagDataGridViewCheckBoxColumn.Name = "ManagedAppConnectedFlagDataGridViewCheckBoxColumn"
        '
        'ManagedModeFlagDataGridViewCheckBoxColumn
        '
        Me.ManagedModeFlagDataGridViewCheckBoxColumn.DataPropertyName = "ManagedModeFlag"
        Me.ManagedModeFlagDataGridViewCheckBoxColumn.HeaderText = "ManagedModeFlag"
        Me.ManagedModeFlagDataGridViewCheckBoxColumn.Name = "ManagedModeFlagDataGridViewCheckBoxColumn"
        '
        'McsSyncModeFlagDataGridViewCheckBoxColumn
        '
        Me.McsSyncModeFlagDataGridViewCheckBoxColumn.DataPropertyName = "McsSyncModeFlag"
        Me.McsSyncModeFlagDataGridViewCheckBoxColumn.HeaderText = "McsSyncModeFlag"
        Me.McsSyncModeFlagDataGridViewCheckBoxColumn.Name = "McsSyncModeFlagDataGridViewCheckBoxColumn"
        '
        'MicCtrlCapableFlagDataGridViewCheckBoxColumn
        '
        Me.MicCtrlCapableFlagDataGridViewCheckBoxColumn.DataPropertyName = "MicCtrlCapableFlag"
        Me.MicCtrlCapableFlagDataGridViewCheckBoxColumn.HeaderText = "MicCtrlCapableFlag"
        Me.MicCtrlCapableFlagDataGridViewCheckBoxColumn.Name = "MicCtrlCapableFlagDataGridViewCheckBoxColumn"
        '
        'MicInputChannelCtDataGridViewTextBoxColumn
        '
        Me.MicInputChannelCtDataGridViewTextBoxColumn.DataPropertyName = "MicInputChannelCt"
        Me.MicInputChannelCtDataGridViewTextBoxColumn.HeaderText = "MicInputChannelCt"
        Me.MicInputChannelCtDataGridViewTextBoxColumn.Name = "MicInputChannelCtDataGridViewTextBoxColumn"
        '
        'OutputGainAdjustableChannelCtDataGridViewTextBoxColumn
        '
        Me.OutputGainAdjustableChannelCtDataGridViewTextBoxColumn.DataPropertyName = "OutputGainAdjustableChannelCt"
        Me.OutputGainAdjustableChannelCtDataGridViewTextBoxColumn.HeaderText = "OutputGainAdjustableChannelCt"
        Me.OutputGainAdjustableChannelCtDataGridViewTextBoxColumn.Name = "OutputGainAdjustableChannelCtDataGridViewTextBoxColumn"
        '
        'NetworkIdDataGridViewTextBoxColumn
        '
        Me.NetworkIdDataGridViewTextBoxColumn.DataPropertyName = "NetworkId"
        Me.NetworkIdDataGridViewTextBoxColumn.HeaderText = "NetworkId"
        Me.NetworkIdDataGridViewTextBoxColumn.Name = "NetworkIdDataGridViewTextBoxColumn"
        '
        'PresetIdDataGridViewTextBoxColumn
        '
        Me.PresetIdDataGridViewTextBoxColumn.DataPropertyName = "PresetId"
        Me.PresetIdDataGridViewTextBoxColumn.HeaderText = "PresetId"
        Me.PresetIdDataGridViewTextBoxColumn.Name = "PresetIdDataGridViewTextBoxColumn"
        '
        'PresetRecallDataGridViewCheckBoxColumn
        '
        Me.PresetRecallDataGridViewCheckBoxColumn.DataPropertyName = "PresetRecall"
        Me.PresetRecallDataGridViewCheckBoxColumn.HeaderText = "PresetRecall"
        Me.PresetRecallDataGridViewCheckBoxColumn.Name = "PresetRecallDataGridViewCheckBoxColumn"
        '
        'PresetSaveDataGridViewCheckBoxColumn
        '
        Me.PresetSaveDataGridViewCheckBoxColumn.DataPropertyName = "PresetSave"
        Me.PresetSaveDataGridViewCheckBoxColumn.HeaderText = "PresetSave"
        Me.PresetSaveDataGridViewCheckBoxColumn.Name = "PresetSaveDataGridViewCheckBoxColumn"
        '
        'PrimaryRedundantPortDataGridViewTextBoxColumn
        '
        Me.PrimaryRedundantPortDataGridViewTextBoxColumn.DataPropertyName = "PrimaryRedundantPort"
        Me.PrimaryRedundantPortDataGridViewTextBoxColumn.HeaderText = "PrimaryRedundantPort"
        Me.PrimaryRedundantPortDataGridViewTextBoxColumn.Name = "PrimaryRedundantPortDataGridViewTextBoxColumn"
        '
        'ProhibitUserChangesDataGridViewCheckBoxColumn
        '
        Me.ProhibitUserChangesDataGridViewCheckBoxColumn.DataPropertyName = "ProhibitUserChanges"
        Me.ProhibitUserChangesDataGridViewCheckBoxColumn.HeaderText = "ProhibitUserChanges"
        Me.ProhibitUserChangesDataGridViewCheckBoxColumn.Name = "ProhibitUserChangesDataGridViewCheckBoxColumn"
        '
        'RciMonitorOutputSlotDataGridViewTextBoxColumn
        '
        Me.RciMonitorOutputSlotDataGridViewTextBoxColumn.DataPropertyName = "RciMonitorOutputSlot"
        Me.RciMonitorOutputSlotDataGridViewTextBoxColumn.HeaderText = "RciMonitorOutputSlot"
        Me.RciMonitorOutputSlotDataGridViewTextBoxColumn.Name = "RciMonitorOutputSlotDataGridViewTextBoxColumn"
        '
        'RemoteCtrlGroupDataGridViewTextBoxColumn
        '
        Me.RemoteCtrlGroupDataGridViewTextBoxColumn.DataPropertyName = "RemoteCtrlGroup"
        Me.RemoteCtrlGroupDataGridViewTextBoxColumn.HeaderText = "RemoteCtrlGroup"
        Me.RemoteCtrlGroupDataGridViewTextBoxColumn.Name = "RemoteCtrlGroupDataGridViewTextBoxColumn"
        '
        'SlotMeterFlagDataGridViewCheckBoxColumn
        '
        Me.SlotMeterFlagDataGridViewCheckBoxColumn.DataPropertyName = "SlotMeterFlag"
        Me.SlotMeterFlagDataGridViewCheckBoxColumn.HeaderText = "SlotMeterFlag"
        Me.SlotMeterFlagDataGridViewCheckBoxColumn.Name = "SlotMeterFlagDataGridViewCheckBoxColumn"
        '
        'StandbySoftFlagDataGridViewCheckBoxColumn
        '
        Me.StandbySoftFlagDataGridViewCheckBoxColumn.DataPropertyName = "StandbySoftFlag"
        Me.StandbySoftFlagDataGridViewCheckBoxColumn.HeaderText = "StandbySoftFlag"
        Me.StandbySoftFlagDataGridViewCheckBoxColumn.Name = "StandbySoftFlagDataGridViewCheckBoxColumn"
        '
        'StandbyHardFlagDataGridViewCheckBoxColumn
        '
        Me.StandbyHardFlagDataGridViewCheckBoxColumn.DataPropertyName = "StandbyHardFlag"
        Me.StandbyHardFlagDataGridViewCheckBoxColumn.HeaderText = "StandbyHardFlag"
        Me.StandbyHardFlagDataGridViewCheckBoxColumn.Name = "StandbyHardFlagDataGridViewCheckBoxColumn"
        '
        'ThermalMeasurementMainDataGridViewTextBoxColumn
        '
        Me.ThermalMeasurementMainDataGridViewTextBoxColumn.DataPropertyName = "ThermalMeasurementMain"
        Me.ThermalMeasurementMainDataGridViewTextBoxColumn.HeaderText = "ThermalMeasurementMain"
        Me.ThermalMeasurementMainDataGridViewTextBoxColumn.Name = "ThermalMeasurementMainDataGridViewTextBoxColumn"
        '
        'ThermalWarningFlagDataGridViewCheckBoxColumn
        '
        Me.ThermalWarningFlagDataGridViewCheckBoxColumn.DataPropertyName = "ThermalWarningFlag"
        Me.ThermalWarningFlagDataGridViewCheckBoxColumn.HeaderText = "ThermalWarningFlag"
        Me.ThermalWarningFlagDataGridViewCheckBoxColumn.Name = "ThermalWarningFlagDataGridViewCheckBoxColumn"
        '
        'ThermalErrorFlagDataGridViewCheckBoxColumn
        '
        Me.ThermalErrorFlagDataGridViewCheckBoxColumn.DataPropertyName = "ThermalErrorFlag"
        Me.ThermalErrorFlagDataGridViewCheckBoxColumn.HeaderText = "ThermalErrorFlag"
        Me.ThermalErrorFlagDataGridViewCheckBoxColumn.Name = "ThermalErrorFlagDataGridViewCheckBoxColumn"
        '
        'LedDarkModeFlagDataGridViewCheckBoxColumn
        '
        Me.LedDarkModeFlagDataGridViewCheckBoxColumn.DataPropertyName = "LedDarkModeFlag"
        Me.LedDarkModeFlagDataGridViewCheckBoxColumn.HeaderText = "LedDarkModeFlag"
        Me.LedDarkModeFlagDataGridViewCheckBoxColumn.Name = "LedDarkModeFlagDataGridViewCheckBoxColumn"
        '
        'StandbyModeStatusFlagDataGridViewCheckBoxColumn
        '
        Me.StandbyModeStatusFlagDataGridViewCheckBoxColumn.DataPropertyName = "StandbyModeStatusFlag"
        Me.StandbyModeStatusFlagDataGridViewCheckBoxColumn.HeaderText = "StandbyModeStatusFlag"
        Me.StandbyModeStatusFlagDataGridViewCheckBoxColumn.Name = "StandbyModeStatusFlagDataGridViewCheckBoxColumn"
        '
        'TimeStampDataGridViewTextBoxColumn
        '
        Me.TimeStampDataGridViewTextBoxColumn.DataPropertyName = "TimeStamp"
        Me.TimeStampDataGridViewTextBoxColumn.HeaderText = "TimeStamp"
        Me.TimeStampDataGridViewTextBoxColumn.Name = "TimeStampDataGridViewTextBoxColumn"
        '
        'TypeIdDataGridViewTextBoxColumn
        '
        Me.TypeIdDataGridViewTextBoxColumn.DataPropertyName = "TypeId"
        Me.TypeIdDataGridViewTextBoxColumn.HeaderText = "TypeId"
        Me.TypeIdDataGridViewTextBoxColumn.Name = "TypeIdDataGridViewTextBoxColumn"
        '
        'TypeDescriptionDataGridViewTextBoxColumn
        '
        Me.TypeDescriptionDataGridViewTextBoxColumn.DataPropertyName = "TypeDescription"
        Me.TypeDescriptionDataGridViewTextBoxColumn.HeaderText = "TypeDescription"
        Me.TypeDescriptionDataGridViewTextBoxColumn.Name = "TypeDescriptionDataGridViewTextBoxColumn"
        '
        'Uart0SrcSlotDataGridViewTextBoxColumn
        '
        Me.Uart0SrcSlotDataGridViewTextBoxColumn.DataPropertyName = "Uart0SrcSlot"
        Me.Uart0SrcSlotDataGridViewTextBoxColumn.HeaderText = "Uart0SrcSlot"
        Me.Uart0SrcSlotDataGridViewTextBoxColumn.Name = "Uart0SrcSlotDataGridViewTextBoxColumn"
        '
        'Uart1SrcSlotDataGridViewTextBoxColumn
        '
        Me.Uart1SrcSlotDataGridViewTextBoxColumn.DataPropertyName = "Uart1SrcSlot"
        Me.Uart1SrcSlotDataGridViewTextBoxColumn.HeaderText = "Uart1SrcSlot"
        Me.Uart1SrcSlotDataGridViewTextBoxColumn.Name = "Uart1SrcSlotDataGridViewTextBoxColumn"
        '
        'UniqueIdDataGridViewTextBoxColumn
        '
        Me.UniqueIdDataGridViewTextBoxColumn.DataPropertyName = "UniqueId"
        Me.UniqueIdDataGridViewTextBoxColumn.HeaderText = "UniqueId"
        Me.UniqueIdDataGridViewTextBoxColumn.Name = "UniqueIdDataGridViewTextBoxColumn"
        '
        'UpdateFirmwareFileDataGridViewTextBoxColumn
        '
        Me.UpdateFirmwareFileDataGridViewTextBoxColumn.DataPropertyName = "UpdateFirmwareFile"
        Me.UpdateFirmwareFileDataGridViewTextBoxColumn.HeaderText = "UpdateFirmwareFile"
        Me.UpdateFirmwareFileDataGridViewTextBoxColumn.Name = "UpdateFirmwareFileDataGridViewTextBoxColumn"
        '
        'UpdateFirmwareFlagDataGridViewCheckBoxColumn
        '
        Me.UpdateFirmwareFlagDataGridViewCheckBoxColumn.DataPropertyName = "UpdateFirmwareFlag"
        Me.UpdateFirmwareFlagDataGridViewCheckBoxColumn.HeaderText = "UpdateFirmwareFlag"
        Me.UpdateFirmwareFlagDataGridViewCheckBoxColumn.Name = "UpdateFirmwareFlagDataGridViewCheckBoxColumn"
        '
        'UpdateFirmwarePathDataGridViewTextBoxColumn
        '
        Me.UpdateFirmwarePathDataGridViewTextBoxColumn.DataPropertyName = "UpdateFirmwarePath"
        Me.UpdateFirmwarePathDataGridViewTextBoxColumn.HeaderText = "UpdateFirmwarePath"
        Me.UpdateFirmwarePathDataGridViewTextBoxColumn.Name = "UpdateFirmwarePathDataGridViewTextBoxColumn"
        '
        'UserDataDataGridViewTextBoxColumn
        '
        Me.UserDataDataGridViewTextBoxColumn.DataPropertyName = "UserData"
        Me.UserDataDataGridViewTextBoxColumn.HeaderText = "UserData"
        Me.UserDataDataGridViewTextBoxColumn.Name = "UserDataDataGridViewTextBoxColumn"
        '
        'UserLabelDataGridViewTextBoxColumn
        '
        Me.UserLabelDataGridViewTextBoxColumn.DataPropertyName = "UserLabel"
        Me.UserLabelDataGridViewTextBoxColumn.HeaderText = "UserLabel"
        Me.UserLabelDataGridViewTextBoxColumn.Name = "UserLabelDataGridViewTextBoxColumn"
        '
        'Y2My16ModeFlagDataGridViewCheckBoxColumn
        '
        Me.Y2My16ModeFlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2My16ModeFlag"
        Me.Y2My16ModeFlagDataGridViewCheckBoxColumn.HeaderText = "Y2My16ModeFlag"
        Me.Y2My16ModeFlagDataGridViewCheckBoxColumn.Name = "Y2My16ModeFlagDataGridViewCheckBoxColumn"
        '
        'Y2SwitchBypassFlagDataGridViewCheckBoxColumn
        '
        Me.Y2SwitchBypassFlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2SwitchBypassFlag"
        Me.Y2SwitchBypassFlagDataGridViewCheckBoxColumn.HeaderText = "Y2SwitchBypassFlag"
        Me.Y2SwitchBypassFlagDataGridViewCheckBoxColumn.Name = "Y2SwitchBypassFlagDataGridViewCheckBoxColumn"
        '
        'Y2DB9CtrlFlagDataGridViewCheckBoxColumn
        '
        Me.Y2DB9CtrlFlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2DB9CtrlFlag"
        Me.Y2DB9CtrlFlagDataGridViewCheckBoxColumn.HeaderText = "Y2DB9CtrlFlag"
        Me.Y2DB9CtrlFlagDataGridViewCheckBoxColumn.Name = "Y2DB9CtrlFlagDataGridViewCheckBoxColumn"
        '
        'Y2Ctrl01To16FlagDataGridViewCheckBoxColumn
        '
        Me.Y2Ctrl01To16FlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2Ctrl01To16Flag"
        Me.Y2Ctrl01To16FlagDataGridViewCheckBoxColumn.HeaderText = "Y2Ctrl01To16Flag"
        Me.Y2Ctrl01To16FlagDataGridViewCheckBoxColumn.Name = "Y2Ctrl01To16FlagDataGridViewCheckBoxColumn"
        '
        'Y2Ctrl17To32FlagDataGridViewCheckBoxColumn
        '
        Me.Y2Ctrl17To32FlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2Ctrl17To32Flag"
        Me.Y2Ctrl17To32FlagDataGridViewCheckBoxColumn.HeaderText = "Y2Ctrl17To32Flag"
        Me.Y2Ctrl17To32FlagDataGridViewCheckBoxColumn.Name = "Y2Ctrl17To32FlagDataGridViewCheckBoxColumn"
        '
        'Y2Ctrl33To48FlagDataGridViewCheckBoxColumn
        '
        Me.Y2Ctrl33To48FlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2Ctrl33To48Flag"
        Me.Y2Ctrl33To48FlagDataGridViewCheckBoxColumn.HeaderText = "Y2Ctrl33To48Flag"
        Me.Y2Ctrl33To48FlagDataGridViewCheckBoxColumn.Name = "Y2Ctrl33To48FlagDataGridViewCheckBoxColumn"
        '
        'Y2Ctrl49To64FlagDataGridViewCheckBoxColumn
        '
        Me.Y2Ctrl49To64FlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2Ctrl49To64Flag"
        Me.Y2Ctrl49To64FlagDataGridViewCheckBoxColumn.HeaderText = "Y2Ctrl49To64Flag"
        Me.Y2Ctrl49To64FlagDataGridViewCheckBoxColumn.Name = "Y2Ctrl49To64FlagDataGridViewCheckBoxColumn"
        '
        'Y2PadDefeatFlagDataGridViewCheckBoxColumn
        '
        Me.Y2PadDefeatFlagDataGridViewCheckBoxColumn.DataPropertyName = "Y2PadDefeatFlag"
        Me.Y2PadDefeatFlagDataGridViewCheckBoxColumn.HeaderText = "Y2PadDefeatFlag"
        Me.Y2PadDefeatFlagDataGridViewCheckBoxColumn.Name = "Y2PadDefeatFlagDataGridViewCheckBoxColumn"
        '
        'Y2SwitchPositionsDataGridViewTextBoxColumn
        '
        Me.Y2SwitchPositionsDataGridViewTextBoxColumn.DataPropertyName = "Y2SwitchPositions"
        Me.Y2SwitchPositionsDataGridViewTextBoxColumn.HeaderText = "Y2SwitchPositions"
        Me.Y2SwitchPositionsDataGridViewTextBoxColumn.Name = "Y2SwitchPositionsDataGridViewTextBoxColumn"
        '
        'AppFirmwareRevDataGridViewTextBoxColumn
        '
        Me.AppFirmwareRevDataGridViewTextBoxColumn.DataPropertyName = "AppFirmwareRev"
        Me.AppFirmwareRevDataGridViewTextBoxColumn.HeaderText = "AppFirmwareRev"
        Me.AppFirmwareRevDataGridViewTextBoxColumn.Name = "AppFirmwareRevDataGridViewTextBoxColumn"
        Me.AppFirmwareRevDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AppFirmwareRevFloatDataGridViewTextBoxColumn
        '
        Me.AppFirmwareRevFloatDataGridViewTextBoxColumn.DataPropertyName = "AppFirmwareRevFloat"
        Me.AppFirmwareRevFloatDataGridViewTextBoxColumn.HeaderText = "AppFirmwareRevFloat"
        Me.AppFirmwareRevFloatDataGridViewTextBoxColumn.Name = "AppFirmwareRevFloatDataGridViewTextBoxColumn"
        Me.AppFirmwareRevFloatDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AppFirmwareCRCDataGridViewTextBoxColumn
        '
        Me.AppFirmwareCRCDataGridViewTextBoxColumn.DataPropertyName = "AppFirmwareCRC"
        Me.AppFirmwareCRCDataGridViewTextBoxColumn.HeaderText = "AppFirmwareCRC"
        Me.AppFirmwareCRCDataGridViewTextBoxColumn.Name = "AppFirmwareCRCDataGridViewTextBoxColumn"
        Me.AppFirmwareCRCDataGridViewTextBoxColumn.ReadOnly = True
        '
        'BootFirmwareRevDataGridViewTextBoxColumn
        '
        Me.BootFirmwareRevDataGridViewTextBoxColumn.DataPropertyName = "BootFirmwareRev"
        Me.BootFirmwareRevDataGridViewTextBoxColumn.HeaderText = "BootFirmwareRev"
        Me.BootFirmwareRevDataGridViewTextBoxColumn.Name = "BootFirmwareRevDataGridViewTextBoxColumn"
        Me.BootFirmwareRevDataGridViewTextBoxColumn.ReadOnly = True
        '
        'BootFirmwareRevFloatDataGridViewTextBoxColumn
        '
        Me.BootFirmwareRevFloatDataGridViewTextBoxColumn.DataPropertyName = "BootFirmwareRevFloat"
        Me.BootFirmwareRevFloatDataGridViewTextBoxColumn.HeaderText = "BootFirmwareRevFloat"
        Me.BootFirmwareRevFloatDataGridViewTextBoxColumn.Name = "BootFirmwareRevFloatDataGridViewTextBoxColumn"
        Me.BootFirmwareRevFloatDataGridViewTextBoxColumn.ReadOnly = True
        '
        'BootFirmwareCRCDataGridViewTextBoxColumn
        '
        Me.BootFirmwareCRCDataGridViewTextBoxColumn.DataPropertyName = "BootFirmwareCRC"
        Me.BootFirmwareCRCDataGridViewTextBoxColumn.HeaderText = "BootFirmwareCRC"
        Me.BootFirmwareCRCDataGridViewTextBoxColumn.Name = "BootFirmwareCRCDataGridViewTextBoxColumn"
        Me.BootFirmwareCRCDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn
        '
        Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn.DataPropertyName = "ContainsMinRequiredSoftwareRev"
        Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn.HeaderText = "ContainsMinRequiredSoftwareRev"
        Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn.Name = "ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn"
        Me.ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn
        '
        Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn.DataPropertyName = "ContainsMinCompatibleSoftwareRev"
        Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn.HeaderText = "ContainsMinCompatibleSoftwareRev"
        Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn.Name = "ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn"
        Me.ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn.ReadOnly = True
        '
        'AudioInBaseSlotDataGridViewTextBoxColumn
        '
        Me.AudioInBaseSlotDataGridViewTextBoxColumn.DataPropertyName = "AudioInBaseSlot"
        Me.AudioInBaseSlotDataGridViewTextBoxColumn.HeaderText = "AudioInBaseSlot"
        Me.AudioInBaseSlotDataGridViewTextBoxColumn.Name = "AudioInBaseSlotDataGridViewTextBoxColumn"
        '
        'AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn
        '
        Me.AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn.DataPropertyName = "AudioInBaseSlotCapableFlag"
        Me.AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn.HeaderText = "AudioInBaseSlotCapableFlag"
        Me.AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn.Name = "AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn"
        '
        'AudioInBaseSlotRangeDataGridViewTextBoxColumn
        '
        Me.AudioInBaseSlotRangeDataGridViewTextBoxColumn.DataPropertyName = "AudioInBaseSlotRange"
        Me.AudioInBaseSlotRangeDataGridViewTextBoxColumn.HeaderText = "AudioInBaseSlotRange"
        Me.AudioInBaseSlotRangeDataGridViewTextBoxColumn.Name = "AudioInBaseSlotRangeDataGridViewTextBoxColumn"
        '
        'AudioInChannelCtDataGridViewTextBoxColumn
        '
        Me.AudioInChannelCtDataGridViewTextBoxColumn.DataPropertyName = "AudioInChannelCt"
        Me.AudioInChannelCtDataGridViewTextBoxColumn.HeaderText = "AudioInChannelCt"
        Me.AudioInChannelCtDataGridViewTextBoxColumn.Name = "AudioInChannelCtDataGridViewTextBoxColumn"
        '
        'AudioInManualAnetTxCfgDataGridViewTextBoxColumn
        '
        Me.AudioInManualAnetTxCfgDataGridViewTextBoxColumn.DataPropertyName = "AudioInManualAnetTxCfg"
        Me.AudioInManualAnetTxCfgDataGridViewTextBoxColumn.HeaderText = "AudioInManualAnetTxCfg"
        Me.AudioInManualAnetTxCfgDataGridViewTextBoxColumn.Name = "AudioInManualAnetTxCfgDataGridViewTextBoxColumn"
        '
        'AudioOutBaseSlotDataGridViewTextBoxColumn
        '
        Me.AudioOutBaseSlotDataGridViewTextBoxColumn.DataPropertyName = "AudioOutBaseSlot"
        Me.AudioOutBaseSlotDataGridViewTextBoxColumn.HeaderText = "AudioOutBaseSlot"
        Me.AudioOutBaseSlotDataGridViewTextBoxColumn.Name = "AudioOutBaseSlotDataGridViewTextBoxColumn"
        '
        'AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn
        '
        Me.AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn.DataPropertyName = "AudioOutBaseSlotCapableFlag"
        Me.AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn.HeaderText = "AudioOutBaseSlotCapableFlag"
        Me.AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn.Name = "AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn"
        '
        'AudioOutBaseSlotRangeDataGridViewTextBoxColumn
        '
        Me.AudioOutBaseSlotRangeDataGridViewTextBoxColumn.DataPropertyName = "AudioOutBaseSlotRange"
        Me.AudioOutBaseSlotRangeDataGridViewTextBoxColumn.HeaderText = "AudioOutBaseSlotRange"
        Me.AudioOutBaseSlotRangeDataGridViewTextBoxColumn.Name = "AudioOutBaseSlotRangeDataGridViewTextBoxColumn"
        '
        'AudioOutChannelCtDataGridViewTextBoxColumn
        '
        Me.AudioOutChannelCtDataGridViewTextBoxColumn.DataPropertyName = "AudioOutChannelCt"
        Me.AudioOutChannelCtDataGridViewTextBoxColumn.HeaderText = "AudioOutChannelCt"
        Me.AudioOutChannelCtDataGridViewTextBoxColumn.Name = "AudioOutChannelCtDataGridViewTextBoxColumn"
        '
        'AudioOutManualAnetRxCfgDataGridViewTextBoxColumn
        '
        Me.AudioOutManualAnetRxCfgDataGridViewTextBoxColumn.DataPropertyName = "AudioOutManualAnetRxCfg"
        Me.AudioOutManualAnetRxCfgDataGridViewTextBoxColumn.HeaderText = "AudioOutManualAnetRxCfg"
        Me.AudioOutManualAnetRxCfgDataGridViewTextBoxColumn.Name = "AudioOutManualAnetRxCfgDataGridViewTextBoxColumn"
        '
        'ClkMasterAllowedFlagDataGridViewCheckBoxColumn
        '
        Me.ClkMasterAllowedFlagDataGridViewCheckBoxColumn.DataPropertyName = "ClkMasterAllowedFlag"
        Me.ClkMasterAllowedFlagDataGridViewCheckBoxColumn.HeaderText = "ClkMasterAllowedFlag"
        Me.ClkMasterAllowedFlagDataGridViewCheckBoxColumn.Name = "ClkMasterAllowedFlagDataGridViewCheckBoxColumn"
        '
        'ClkMasterFlagDataGridViewCheckBoxColumn
        '
        Me.ClkMasterFlagDataGridViewCheckBoxColumn.DataPropertyName = "ClkMasterFlag"
        Me.ClkMasterFlagDataGridViewCheckBoxColumn.HeaderText = "ClkMasterFlag"
        Me.ClkMasterFlagDataGridViewCheckBoxColumn.Name = "ClkMasterFlagDataGridViewCheckBoxColumn"
        '
        'ClkSourceCapableFlagsDataGridViewTextBoxColumn
        '
        Me.ClkSourceCapableFlagsDataGridViewTextBoxColumn.DataPropertyName = "ClkSourceCapableFlags"
        Me.ClkSourceCapableFlagsDataGridViewTextBoxColumn.HeaderText = "ClkSourceCapableFlags"
        Me.ClkSourceCapableFlagsDataGridViewTextBoxColumn.Name = "ClkSourceCapableFlagsDataGridViewTextBoxColumn"
        '
        'SampleRateCapableFlagsDataGridViewTextBoxColumn
        '
        Me.SampleRateCapableFlagsDataGridViewTextBoxColumn.DataPropertyName = "SampleRateCapableFlags"
        Me.SampleRateCapableFlagsDataGridViewTextBoxColumn.HeaderText = "SampleRateCapableFlags"
        Me.SampleRateCapableFlagsDataGridViewTextBoxColumn.Name = "SampleRateCapableFlagsDataGridViewTextBoxColumn"
        '
        'ActualClkSourceDataGridViewTextBoxColumn
        '
        Me.ActualClkSourceDataGridViewTextBoxColumn.DataPropertyName = "ActualClkSource"
        Me.ActualClkSourceDataGridViewTextBoxColumn.HeaderText = "ActualClkSource"
        Me.ActualClkSourceDataGridViewTextBoxColumn.Name = "ActualClkSourceDataGridViewTextBoxColumn"
        Me.ActualClkSourceDataGridViewTextBoxColumn.ReadOnly = True
        '
        'DesiredClkSourceDataGridViewTextBoxColumn
        '
        Me.DesiredClkSourceDataGridViewTextBoxColumn.DataPropertyName = "DesiredClkSource"
        Me.DesiredClkSourceDataGridViewTextBoxColumn.HeaderText = "DesiredClkSource"
        Me.DesiredClkSourceDataGridViewTextBoxColumn.Name = "DesiredClkSourceDataGridViewTextBoxColumn"
        '
        'VdcFunctionalPortFlagsDataGridViewTextBoxColumn
        '
        Me.VdcFunctionalPortFlagsDataGridViewTextBoxColumn.DataPropertyName = "VdcFunctionalPortFlags"
        Me.VdcFunctionalPortFlagsDataGridViewTextBoxColumn.HeaderText = "VdcFunctionalPortFlags"
        Me.VdcFunctionalPortFlagsDataGridViewTextBoxColumn.Name = "VdcFunctionalPortFlagsDataGridViewTextBoxColumn"
        '
        'MergerPortCfgDataGridViewTextBoxColumn
        '
        Me.MergerPortCfgDataGridViewTextBoxColumn.DataPropertyName = "MergerPortCfg"
        Me.MergerPortCfgDataGridViewTextBoxColumn.HeaderText = "MergerPortCfg"
        Me.MergerPortCfgDataGridViewTextBoxColumn.Name = "MergerPortCfgDataGridViewTextBoxColumn"
        '
        'LocationDeviceLabelDataGridViewTextBoxColumn
        '
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.DataPropertyName = "LocationDeviceLabel"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.HeaderText = "LocationDeviceLabel"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.Name = "LocationDeviceLabelDataGridViewTextBoxColumn"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.ReadOnly = True
        '
        'CustomSortKeyDataGridViewTextBoxColumn
        '
        Me.CustomSortKeyDataGridViewTextBoxColumn.DataPropertyName = "CustomSortKey"
        Me.CustomSortKeyDataGridViewTextBoxColumn.HeaderText = "CustomSortKey"
        Me.CustomSortKeyDataGridViewTextBoxColumn.Name = "CustomSortKeyDataGridViewTextBoxColumn"
        Me.CustomSortKeyDataGridViewTextBoxColumn.ReadOnly = True
        '
        'EHIdDataGridViewTextBoxColumn
        '
        Me.EHIdDataGridViewTextBoxColumn.DataPropertyName = "EHId"
        Me.EHIdDataGridViewTextBoxColumn.HeaderText = "EHId"
        Me.EHIdDataGridViewTextBoxColumn.Name = "EHIdDataGridViewTextBoxColumn"
        Me.EHIdDataGridViewTextBoxColumn.ReadOnly = True
        '
        'FirmwareUpdateChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(749, 560)
        Me.Controls.Add(Me._MinVersionLabel)
        Me.Controls.Add(Me._FirmwareNotCompatibleColorLabel)
        Me.Controls.Add(Me._FirmwareNotCompatibleTextLabel)
        Me.Controls.Add(Me.FirmwareOverviewMenuToolStrip)
        Me.Controls.Add(Me._WorkOfflineButton)
        Me.Controls.Add(Me._UpdateAllButton)
        Me.Controls.Add(Me.firmwareUpdateDataGridView)
        Me.Controls.Add(Me._UpdateSelectedButton)
        Me.Controls.Add(Me._DoneButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FirmwareUpdateChildForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Firmware Update"
        Me.FirmwareOverviewMenuToolStrip.ResumeLayout(False)
        Me.FirmwareOverviewMenuToolStrip.PerformLayout()
        CType(Me.NMIDeviceListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.firmwareUpdateDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
