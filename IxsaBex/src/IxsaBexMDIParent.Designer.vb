<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IxsaBexMDIParent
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IxsaBexMDIParent))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.appFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.appNewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appOpenProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.appSaveProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appSaveProjectAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appCloseProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.appPrintNetworkReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appPrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.appExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveNIMdebugOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appNetworkMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.appWorkOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appWorkOfflineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.muteNetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.appActivateDeactivateEventLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appEventLogSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.firmwareUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.appPreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appWindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.appNetworkOverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appSceneManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VDCManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioSlotManagerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appEventLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.appArrangeWindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appCloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Pro64UserGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appOnlineSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appCheckForSoftwareUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.appCheckForFirmwareUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiagnosticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DumpNIMDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartComTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParentSystemToolStrip = New System.Windows.Forms.ToolStrip()
        Me.onlineModeToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.controlMasterToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.autoManualModeToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.sampleRateToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.sampleRateDescriptionLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.clockToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.clockMasterToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkMuteStatusToolStripLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.GCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.ParentSystemToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.appFileMenu, Me.appNetworkMenu, Me.appToolsMenu, Me.appWindowsMenu, Me.appHelpMenu, Me.DiagnosticsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.appWindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(963, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'appFileMenu
        '
        Me.appFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.appNewProjectToolStripMenuItem, Me.appOpenProjectToolStripMenuItem, Me.ToolStripSeparator3, Me.appSaveProjectToolStripMenuItem, Me.appSaveProjectAsToolStripMenuItem, Me.appCloseProjectToolStripMenuItem, Me.ToolStripSeparator4, Me.appPrintNetworkReportToolStripMenuItem, Me.appPrintSetupToolStripMenuItem, Me.ToolStripSeparator5, Me.appExitToolStripMenuItem, Me.CompareToolStripMenuItem, Me.SaveNIMdebugOnlyToolStripMenuItem})
        Me.appFileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.appFileMenu.Name = "appFileMenu"
        Me.appFileMenu.Size = New System.Drawing.Size(35, 20)
        Me.appFileMenu.Text = "&File"
        '
        'appNewProjectToolStripMenuItem
        '
        Me.appNewProjectToolStripMenuItem.Enabled = False
        Me.appNewProjectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.appNewProjectToolStripMenuItem.Name = "appNewProjectToolStripMenuItem"
        Me.appNewProjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.appNewProjectToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appNewProjectToolStripMenuItem.Text = "&New Project"
        '
        'appOpenProjectToolStripMenuItem
        '
        Me.appOpenProjectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.appOpenProjectToolStripMenuItem.Name = "appOpenProjectToolStripMenuItem"
        Me.appOpenProjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.appOpenProjectToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appOpenProjectToolStripMenuItem.Text = "&Open Project"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(240, 6)
        '
        'appSaveProjectToolStripMenuItem
        '
        Me.appSaveProjectToolStripMenuItem.Enabled = False
        Me.appSaveProjectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.appSaveProjectToolStripMenuItem.Name = "appSaveProjectToolStripMenuItem"
        Me.appSaveProjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.appSaveProjectToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appSaveProjectToolStripMenuItem.Text = "&Save Project"
        '
        'appSaveProjectAsToolStripMenuItem
        '
        Me.appSaveProjectAsToolStripMenuItem.Enabled = False
        Me.appSaveProjectAsToolStripMenuItem.Name = "appSaveProjectAsToolStripMenuItem"
        Me.appSaveProjectAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.appSaveProjectAsToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appSaveProjectAsToolStripMenuItem.Text = "&Save Project As..."
        '
        'appCloseProjectToolStripMenuItem
        '
        Me.appCloseProjectToolStripMenuItem.Enabled = False
        Me.appCloseProjectToolStripMenuItem.Name = "appCloseProjectToolStripMenuItem"
        Me.appCloseProjectToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appCloseProjectToolStripMenuItem.Text = "Close Project"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(240, 6)
        '
        'appPrintNetworkReportToolStripMenuItem
        '
        Me.appPrintNetworkReportToolStripMenuItem.Enabled = False
        Me.appPrintNetworkReportToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.appPrintNetworkReportToolStripMenuItem.Name = "appPrintNetworkReportToolStripMenuItem"
        Me.appPrintNetworkReportToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.appPrintNetworkReportToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appPrintNetworkReportToolStripMenuItem.Text = "&Print Network Report..."
        Me.appPrintNetworkReportToolStripMenuItem.Visible = False
        '
        'appPrintSetupToolStripMenuItem
        '
        Me.appPrintSetupToolStripMenuItem.Enabled = False
        Me.appPrintSetupToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.appPrintSetupToolStripMenuItem.Name = "appPrintSetupToolStripMenuItem"
        Me.appPrintSetupToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.appPrintSetupToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appPrintSetupToolStripMenuItem.Text = "Print Setup..."
        Me.appPrintSetupToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(240, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'appExitToolStripMenuItem
        '
        Me.appExitToolStripMenuItem.Name = "appExitToolStripMenuItem"
        Me.appExitToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.appExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.appExitToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.appExitToolStripMenuItem.Text = "E&xit"
        '
        'CompareToolStripMenuItem
        '
        Me.CompareToolStripMenuItem.Name = "CompareToolStripMenuItem"
        Me.CompareToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.CompareToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CompareToolStripMenuItem.Text = "Compare (debug only)"
        Me.CompareToolStripMenuItem.Visible = False
        '
        'SaveNIMdebugOnlyToolStripMenuItem
        '
        Me.SaveNIMdebugOnlyToolStripMenuItem.Name = "SaveNIMdebugOnlyToolStripMenuItem"
        Me.SaveNIMdebugOnlyToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.SaveNIMdebugOnlyToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SaveNIMdebugOnlyToolStripMenuItem.Text = "Save NIM (debug only)"
        Me.SaveNIMdebugOnlyToolStripMenuItem.Visible = False
        '
        'appNetworkMenu
        '
        Me.appNetworkMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.appWorkOnlineToolStripMenuItem, Me.appWorkOfflineToolStripMenuItem, Me.ToolStripSeparator17, Me.muteNetworkToolStripMenuItem})
        Me.appNetworkMenu.Name = "appNetworkMenu"
        Me.appNetworkMenu.Size = New System.Drawing.Size(60, 20)
        Me.appNetworkMenu.Text = "&Network"
        '
        'appWorkOnlineToolStripMenuItem
        '
        Me.appWorkOnlineToolStripMenuItem.Name = "appWorkOnlineToolStripMenuItem"
        Me.appWorkOnlineToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.appWorkOnlineToolStripMenuItem.Text = "Work Online..."
        '
        'appWorkOfflineToolStripMenuItem
        '
        Me.appWorkOfflineToolStripMenuItem.Checked = True
        Me.appWorkOfflineToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.appWorkOfflineToolStripMenuItem.Name = "appWorkOfflineToolStripMenuItem"
        Me.appWorkOfflineToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.appWorkOfflineToolStripMenuItem.Text = "Work Offline..."
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(171, 6)
        '
        'muteNetworkToolStripMenuItem
        '
        Me.muteNetworkToolStripMenuItem.Name = "muteNetworkToolStripMenuItem"
        Me.muteNetworkToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.muteNetworkToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.muteNetworkToolStripMenuItem.Text = "Mute All"
        '
        'appToolsMenu
        '
        Me.appToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.appActivateDeactivateEventLogToolStripMenuItem, Me.appEventLogSettingsToolStripMenuItem, Me.ToolStripSeparator14, Me.firmwareUpdateToolStripMenuItem, Me.ToolStripSeparator6, Me.appPreferencesToolStripMenuItem})
        Me.appToolsMenu.Name = "appToolsMenu"
        Me.appToolsMenu.Size = New System.Drawing.Size(44, 20)
        Me.appToolsMenu.Text = "&Tools"
        '
        'appActivateDeactivateEventLogToolStripMenuItem
        '
        Me.appActivateDeactivateEventLogToolStripMenuItem.Enabled = False
        Me.appActivateDeactivateEventLogToolStripMenuItem.Name = "appActivateDeactivateEventLogToolStripMenuItem"
        Me.appActivateDeactivateEventLogToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.appActivateDeactivateEventLogToolStripMenuItem.Text = "Activate (Deactivate) Event Log"
        Me.appActivateDeactivateEventLogToolStripMenuItem.Visible = False
        '
        'appEventLogSettingsToolStripMenuItem
        '
        Me.appEventLogSettingsToolStripMenuItem.Enabled = False
        Me.appEventLogSettingsToolStripMenuItem.Name = "appEventLogSettingsToolStripMenuItem"
        Me.appEventLogSettingsToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.appEventLogSettingsToolStripMenuItem.Text = "Event Log Settings"
        Me.appEventLogSettingsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(224, 6)
        Me.ToolStripSeparator14.Visible = False
        '
        'firmwareUpdateToolStripMenuItem
        '
        Me.firmwareUpdateToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.firmwareUpdateToolStripMenuItem.Enabled = False
        Me.firmwareUpdateToolStripMenuItem.Name = "firmwareUpdateToolStripMenuItem"
        Me.firmwareUpdateToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.firmwareUpdateToolStripMenuItem.Text = "Update Firmware..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(224, 6)
        '
        'appPreferencesToolStripMenuItem
        '
        Me.appPreferencesToolStripMenuItem.Name = "appPreferencesToolStripMenuItem"
        Me.appPreferencesToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.appPreferencesToolStripMenuItem.Text = "Preferences"
        '
        'appWindowsMenu
        '
        Me.appWindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.appNetworkOverviewToolStripMenuItem, Me.appSceneManagerToolStripMenuItem, Me.VDCManagerToolStripMenuItem, Me.AudioSlotManagerMenuItem, Me.appEventLogToolStripMenuItem, Me.ToolStripSeparator15, Me.appArrangeWindowsToolStripMenuItem, Me.appCloseAllToolStripMenuItem})
        Me.appWindowsMenu.Name = "appWindowsMenu"
        Me.appWindowsMenu.Size = New System.Drawing.Size(65, 20)
        Me.appWindowsMenu.Text = "&Windows"
        '
        'appNetworkOverviewToolStripMenuItem
        '
        Me.appNetworkOverviewToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.appNetworkOverviewToolStripMenuItem.Name = "appNetworkOverviewToolStripMenuItem"
        Me.appNetworkOverviewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.appNetworkOverviewToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.appNetworkOverviewToolStripMenuItem.Text = "Network Overview"
        '
        'appSceneManagerToolStripMenuItem
        '
        Me.appSceneManagerToolStripMenuItem.Name = "appSceneManagerToolStripMenuItem"
        Me.appSceneManagerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.appSceneManagerToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.appSceneManagerToolStripMenuItem.Text = "Scene Manager"
        '
        'VDCManagerToolStripMenuItem
        '
        Me.VDCManagerToolStripMenuItem.Name = "VDCManagerToolStripMenuItem"
        Me.VDCManagerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.VDCManagerToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.VDCManagerToolStripMenuItem.Text = "Virtual Data Cable Monitor"
        '
        'AudioSlotManagerMenuItem
        '
        Me.AudioSlotManagerMenuItem.Name = "AudioSlotManagerMenuItem"
        Me.AudioSlotManagerMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.AudioSlotManagerMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.AudioSlotManagerMenuItem.Text = "Audio Slot Manager"
        '
        'appEventLogToolStripMenuItem
        '
        Me.appEventLogToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.appEventLogToolStripMenuItem.Name = "appEventLogToolStripMenuItem"
        Me.appEventLogToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D5), System.Windows.Forms.Keys)
        Me.appEventLogToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.appEventLogToolStripMenuItem.Text = "Event Log"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(230, 6)
        '
        'appArrangeWindowsToolStripMenuItem
        '
        Me.appArrangeWindowsToolStripMenuItem.Enabled = False
        Me.appArrangeWindowsToolStripMenuItem.Name = "appArrangeWindowsToolStripMenuItem"
        Me.appArrangeWindowsToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.appArrangeWindowsToolStripMenuItem.Text = "Arange Windows"
        Me.appArrangeWindowsToolStripMenuItem.Visible = False
        '
        'appCloseAllToolStripMenuItem
        '
        Me.appCloseAllToolStripMenuItem.Name = "appCloseAllToolStripMenuItem"
        Me.appCloseAllToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.appCloseAllToolStripMenuItem.Text = "&Close All"
        '
        'appHelpMenu
        '
        Me.appHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Pro64UserGuideToolStripMenuItem, Me.appOnlineSupportToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.appCheckForSoftwareUpdatesToolStripMenuItem, Me.appCheckForFirmwareUpdatesToolStripMenuItem})
        Me.appHelpMenu.Name = "appHelpMenu"
        Me.appHelpMenu.Size = New System.Drawing.Size(40, 20)
        Me.appHelpMenu.Text = "&Help"
        '
        'Pro64UserGuideToolStripMenuItem
        '
        Me.Pro64UserGuideToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Pro64UserGuideToolStripMenuItem.Name = "Pro64UserGuideToolStripMenuItem"
        Me.Pro64UserGuideToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.Pro64UserGuideToolStripMenuItem.Text = "IxsaBex Help"
        '
        'appOnlineSupportToolStripMenuItem
        '
        Me.appOnlineSupportToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.appOnlineSupportToolStripMenuItem.Name = "appOnlineSupportToolStripMenuItem"
        Me.appOnlineSupportToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.appOnlineSupportToolStripMenuItem.Text = "Online Support"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(220, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.AboutToolStripMenuItem.Text = "About IxsaBex"
        '
        'appCheckForSoftwareUpdatesToolStripMenuItem
        '
        Me.appCheckForSoftwareUpdatesToolStripMenuItem.Enabled = False
        Me.appCheckForSoftwareUpdatesToolStripMenuItem.Name = "appCheckForSoftwareUpdatesToolStripMenuItem"
        Me.appCheckForSoftwareUpdatesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.appCheckForSoftwareUpdatesToolStripMenuItem.Text = "Check for Software Updates..."
        Me.appCheckForSoftwareUpdatesToolStripMenuItem.Visible = False
        '
        'appCheckForFirmwareUpdatesToolStripMenuItem
        '
        Me.appCheckForFirmwareUpdatesToolStripMenuItem.Enabled = False
        Me.appCheckForFirmwareUpdatesToolStripMenuItem.Name = "appCheckForFirmwareUpdatesToolStripMenuItem"
        Me.appCheckForFirmwareUpdatesToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.appCheckForFirmwareUpdatesToolStripMenuItem.Text = "Check for Firmware Updates..."
        Me.appCheckForFirmwareUpdatesToolStripMenuItem.Visible = False
        '
        'DiagnosticsToolStripMenuItem
        '
        Me.DiagnosticsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DumpNIMDataToolStripMenuItem, Me.StartComTestToolStripMenuItem, Me.GCToolStripMenuItem})
        Me.DiagnosticsToolStripMenuItem.Name = "DiagnosticsToolStripMenuItem"
        Me.DiagnosticsToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.DiagnosticsToolStripMenuItem.Text = "Diagnostics"
        Me.DiagnosticsToolStripMenuItem.Visible = False
        '
        'DumpNIMDataToolStripMenuItem
        '
        Me.DumpNIMDataToolStripMenuItem.Name = "DumpNIMDataToolStripMenuItem"
        Me.DumpNIMDataToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DumpNIMDataToolStripMenuItem.Text = "Dump NIM Data"
        '
        'StartComTestToolStripMenuItem
        '
        Me.StartComTestToolStripMenuItem.Name = "StartComTestToolStripMenuItem"
        Me.StartComTestToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.StartComTestToolStripMenuItem.Text = "Network Com Test"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator11
        '
        Me.toolStripSeparator11.Name = "toolStripSeparator11"
        Me.toolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ParentSystemToolStrip
        '
        Me.ParentSystemToolStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ParentSystemToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ParentSystemToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParentSystemToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ParentSystemToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.onlineModeToolStripLabel, Me.ToolStripSeparator7, Me.controlMasterToolStripLabel, Me.ToolStripSeparator10, Me.autoManualModeToolStripLabel, Me.ToolStripSeparator9, Me.sampleRateToolStripLabel, Me.sampleRateDescriptionLabel, Me.ToolStripSeparator12, Me.clockToolStripLabel, Me.ToolStripSeparator13, Me.clockMasterToolStripLabel, Me.ToolStripSeparator16, Me.networkMuteStatusToolStripLabel, Me.ToolStripSeparator18})
        Me.ParentSystemToolStrip.Location = New System.Drawing.Point(0, 784)
        Me.ParentSystemToolStrip.Name = "ParentSystemToolStrip"
        Me.ParentSystemToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ParentSystemToolStrip.Size = New System.Drawing.Size(963, 25)
        Me.ParentSystemToolStrip.TabIndex = 9
        '
        'onlineModeToolStripLabel
        '
        Me.onlineModeToolStripLabel.AutoSize = False
        Me.onlineModeToolStripLabel.Image = My.Resources.Resources.Yellow_icon
        Me.onlineModeToolStripLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.onlineModeToolStripLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.onlineModeToolStripLabel.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.onlineModeToolStripLabel.Name = "onlineModeToolStripLabel"
        Me.onlineModeToolStripLabel.Size = New System.Drawing.Size(53, 22)
        Me.onlineModeToolStripLabel.Text = "Offline"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'controlMasterToolStripLabel
        '
        Me.controlMasterToolStripLabel.Name = "controlMasterToolStripLabel"
        Me.controlMasterToolStripLabel.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'autoManualModeToolStripLabel
        '
        Me.autoManualModeToolStripLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.autoManualModeToolStripLabel.Name = "autoManualModeToolStripLabel"
        Me.autoManualModeToolStripLabel.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'sampleRateToolStripLabel
        '
        Me.sampleRateToolStripLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.sampleRateToolStripLabel.AutoSize = False
        Me.sampleRateToolStripLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sampleRateToolStripLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sampleRateToolStripLabel.Name = "sampleRateToolStripLabel"
        Me.sampleRateToolStripLabel.Size = New System.Drawing.Size(75, 22)
        Me.sampleRateToolStripLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sampleRateDescriptionLabel
        '
        Me.sampleRateDescriptionLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.sampleRateDescriptionLabel.Name = "sampleRateDescriptionLabel"
        Me.sampleRateDescriptionLabel.Size = New System.Drawing.Size(70, 22)
        Me.sampleRateDescriptionLabel.Text = "Sample Rate:"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'clockToolStripLabel
        '
        Me.clockToolStripLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.clockToolStripLabel.AutoSize = False
        Me.clockToolStripLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.clockToolStripLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.clockToolStripLabel.Name = "clockToolStripLabel"
        Me.clockToolStripLabel.Size = New System.Drawing.Size(85, 22)
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'clockMasterToolStripLabel
        '
        Me.clockMasterToolStripLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.clockMasterToolStripLabel.Name = "clockMasterToolStripLabel"
        Me.clockMasterToolStripLabel.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'networkMuteStatusToolStripLabel
        '
        Me.networkMuteStatusToolStripLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.networkMuteStatusToolStripLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.networkMuteStatusToolStripLabel.ForeColor = System.Drawing.Color.Red
        Me.networkMuteStatusToolStripLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.networkMuteStatusToolStripLabel.Name = "networkMuteStatusToolStripLabel"
        Me.networkMuteStatusToolStripLabel.Size = New System.Drawing.Size(52, 22)
        Me.networkMuteStatusToolStripLabel.Text = "Mute All"
        Me.networkMuteStatusToolStripLabel.Visible = False
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'GCToolStripMenuItem
        '
        Me.GCToolStripMenuItem.Name = "GCToolStripMenuItem"
        Me.GCToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.GCToolStripMenuItem.Text = "GC"
        '
        'IxsaBexMDIParent
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(963, 809)
        Me.Controls.Add(Me.ParentSystemToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "IxsaBexMDIParent"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Garvavik IxsaBex"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ParentSystemToolStrip.ResumeLayout(False)
        Me.ParentSystemToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents appHelpMenu As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appCloseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appWindowsMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents appPrintSetupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appPrintNetworkReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents appExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents appSaveProjectAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appNewProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appFileMenu As ToolStripMenuItem
    Friend WithEvents appOpenProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents appSaveProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents appToolsMenu As ToolStripMenuItem
    Friend WithEvents appOnlineSupportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Pro64UserGuideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    Friend WithEvents toolStripSeparator11 As ToolStripSeparator
    Friend WithEvents appPreferencesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents appNetworkOverviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appSceneManagerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VDCManagerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appEventLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents firmwareUpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents appCloseProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appActivateDeactivateEventLogToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appEventLogSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents appCheckForSoftwareUpdatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appArrangeWindowsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appCheckForFirmwareUpdatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appNetworkMenu As ToolStripMenuItem
    Friend WithEvents appWorkOnlineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents appWorkOfflineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ParentSystemToolStrip As ToolStrip
    Friend WithEvents onlineModeToolStripLabel As ToolStripLabel
    Friend WithEvents autoManualModeToolStripLabel As ToolStripLabel
    Friend WithEvents clockToolStripLabel As ToolStripLabel
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents controlMasterToolStripLabel As ToolStripLabel
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents clockMasterToolStripLabel As ToolStripLabel
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents sampleRateToolStripLabel As ToolStripLabel
    Friend WithEvents sampleRateDescriptionLabel As ToolStripLabel
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents CompareToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents muteNetworkToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents networkMuteStatusToolStripLabel As ToolStripLabel
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents AudioSlotManagerMenuItem As ToolStripMenuItem
    Friend WithEvents SaveNIMdebugOnlyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiagnosticsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DumpNIMDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartComTestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GCToolStripMenuItem As ToolStripMenuItem
End Class
