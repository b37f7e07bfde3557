<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceMenuControl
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
        Me.menuToolStrip = New System.Windows.Forms.ToolStrip()
        Me.File_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.File_Print_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.File_PrintPreview_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.File_Export_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.File_Close_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Edit_Undo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_Redo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Edit_Cut_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_Copy_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_Paste_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_Fill_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Edit_Clear_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.View_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.View_DeviceOverview_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.View_InputsToNetwork_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.View_OutputsFromNetwork_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.View_InputsAndOutputs_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.View_Presets_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Tools_LockFrontPanel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_UnlockFrontPanel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_CardConfiguration_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tools_ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChannelSettings_ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Presets_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Presets_SaveDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Presets_RecallDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Presets_CopyDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Presets_PasteDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Presets_ClearDevicePreset_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Presets_ClearAllDevicePresets_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuToolStrip
        '
        Me.menuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.menuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.menuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File_ToolStripDropDownButton, Me.Edit_ToolStripDropDownButton, Me.View_ToolStripDropDownButton, Me.Tools_ToolStripDropDownButton, Me.ChannelSettings_ToolStripDropDownButton, Me.Presets_ToolStripDropDownButton})
        Me.menuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.menuToolStrip.Name = "menuToolStrip"
        Me.menuToolStrip.Size = New System.Drawing.Size(1049, 25)
        Me.menuToolStrip.TabIndex = 5
        '
        'File_ToolStripDropDownButton
        '
        Me.File_ToolStripDropDownButton.AutoToolTip = False
        Me.File_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.File_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File_Print_ToolStripMenuItem, Me.File_PrintPreview_ToolStripMenuItem, Me.File_Export_ToolStripMenuItem, Me.ToolStripSeparator1, Me.File_Close_ToolStripMenuItem})
        Me.File_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.File_ToolStripDropDownButton.Name = "File_ToolStripDropDownButton"
        Me.File_ToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.File_ToolStripDropDownButton.Text = "File"
        '
        'File_Print_ToolStripMenuItem
        '
        Me.File_Print_ToolStripMenuItem.Name = "File_Print_ToolStripMenuItem"
        Me.File_Print_ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.File_Print_ToolStripMenuItem.Text = "Print Device Info"
        '
        'File_PrintPreview_ToolStripMenuItem
        '
        Me.File_PrintPreview_ToolStripMenuItem.Name = "File_PrintPreview_ToolStripMenuItem"
        Me.File_PrintPreview_ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.File_PrintPreview_ToolStripMenuItem.Text = "Print Preview"
        '
        'File_Export_ToolStripMenuItem
        '
        Me.File_Export_ToolStripMenuItem.Enabled = False
        Me.File_Export_ToolStripMenuItem.Name = "File_Export_ToolStripMenuItem"
        Me.File_Export_ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.File_Export_ToolStripMenuItem.Text = "Export Device Info..."
        Me.File_Export_ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'File_Close_ToolStripMenuItem
        '
        Me.File_Close_ToolStripMenuItem.Name = "File_Close_ToolStripMenuItem"
        Me.File_Close_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.File_Close_ToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.File_Close_ToolStripMenuItem.Text = "Close Window"
        '
        'Edit_ToolStripDropDownButton
        '
        Me.Edit_ToolStripDropDownButton.AutoToolTip = False
        Me.Edit_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Edit_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Edit_Undo_ToolStripMenuItem, Me.Edit_Redo_ToolStripMenuItem, Me.ToolStripSeparator5, Me.Edit_Cut_ToolStripMenuItem, Me.Edit_Copy_ToolStripMenuItem, Me.Edit_Paste_ToolStripMenuItem, Me.Edit_Fill_ToolStripMenuItem, Me.Edit_Clear_ToolStripMenuItem})
        Me.Edit_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Edit_ToolStripDropDownButton.Name = "Edit_ToolStripDropDownButton"
        Me.Edit_ToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.Edit_ToolStripDropDownButton.Text = "Edit"
        '
        'Edit_Undo_ToolStripMenuItem
        '
        Me.Edit_Undo_ToolStripMenuItem.Name = "Edit_Undo_ToolStripMenuItem"
        Me.Edit_Undo_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.Edit_Undo_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Undo_ToolStripMenuItem.Text = "Undo"
        '
        'Edit_Redo_ToolStripMenuItem
        '
        Me.Edit_Redo_ToolStripMenuItem.Enabled = False
        Me.Edit_Redo_ToolStripMenuItem.Name = "Edit_Redo_ToolStripMenuItem"
        Me.Edit_Redo_ToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.Edit_Redo_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Redo_ToolStripMenuItem.Text = "Redo"
        Me.Edit_Redo_ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(168, 6)
        '
        'Edit_Cut_ToolStripMenuItem
        '
        Me.Edit_Cut_ToolStripMenuItem.Name = "Edit_Cut_ToolStripMenuItem"
        Me.Edit_Cut_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.Edit_Cut_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Cut_ToolStripMenuItem.Text = "Cut"
        '
        'Edit_Copy_ToolStripMenuItem
        '
        Me.Edit_Copy_ToolStripMenuItem.Name = "Edit_Copy_ToolStripMenuItem"
        Me.Edit_Copy_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.Edit_Copy_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Copy_ToolStripMenuItem.Text = "Copy"
        '
        'Edit_Paste_ToolStripMenuItem
        '
        Me.Edit_Paste_ToolStripMenuItem.Name = "Edit_Paste_ToolStripMenuItem"
        Me.Edit_Paste_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.Edit_Paste_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Paste_ToolStripMenuItem.Text = "Paste"
        '
        'Edit_Fill_ToolStripMenuItem
        '
        Me.Edit_Fill_ToolStripMenuItem.Enabled = False
        Me.Edit_Fill_ToolStripMenuItem.Name = "Edit_Fill_ToolStripMenuItem"
        Me.Edit_Fill_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Fill_ToolStripMenuItem.Text = "Fill..."
        Me.Edit_Fill_ToolStripMenuItem.Visible = False
        '
        'Edit_Clear_ToolStripMenuItem
        '
        Me.Edit_Clear_ToolStripMenuItem.Enabled = False
        Me.Edit_Clear_ToolStripMenuItem.Name = "Edit_Clear_ToolStripMenuItem"
        Me.Edit_Clear_ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.Edit_Clear_ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.Edit_Clear_ToolStripMenuItem.Text = "Clear Text"
        '
        'View_ToolStripDropDownButton
        '
        Me.View_ToolStripDropDownButton.AutoToolTip = False
        Me.View_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.View_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.View_DeviceOverview_ToolStripMenuItem, Me.View_InputsToNetwork_ToolStripMenuItem, Me.View_OutputsFromNetwork_ToolStripMenuItem, Me.View_InputsAndOutputs_ToolStripMenuItem, Me.View_Presets_ToolStripMenuItem})
        Me.View_ToolStripDropDownButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.View_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.View_ToolStripDropDownButton.Name = "View_ToolStripDropDownButton"
        Me.View_ToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.View_ToolStripDropDownButton.Text = "View"
        '
        'View_DeviceOverview_ToolStripMenuItem
        '
        Me.View_DeviceOverview_ToolStripMenuItem.Checked = True
        Me.View_DeviceOverview_ToolStripMenuItem.CheckOnClick = True
        Me.View_DeviceOverview_ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.View_DeviceOverview_ToolStripMenuItem.Name = "View_DeviceOverview_ToolStripMenuItem"
        Me.View_DeviceOverview_ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.View_DeviceOverview_ToolStripMenuItem.Text = "Device Overview"
        '
        'View_InputsToNetwork_ToolStripMenuItem
        '
        Me.View_InputsToNetwork_ToolStripMenuItem.CheckOnClick = True
        Me.View_InputsToNetwork_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.View_InputsToNetwork_ToolStripMenuItem.Name = "View_InputsToNetwork_ToolStripMenuItem"
        Me.View_InputsToNetwork_ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.View_InputsToNetwork_ToolStripMenuItem.Text = "Inputs to Network"
        Me.View_InputsToNetwork_ToolStripMenuItem.Visible = False
        '
        'View_OutputsFromNetwork_ToolStripMenuItem
        '
        Me.View_OutputsFromNetwork_ToolStripMenuItem.CheckOnClick = True
        Me.View_OutputsFromNetwork_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.View_OutputsFromNetwork_ToolStripMenuItem.Name = "View_OutputsFromNetwork_ToolStripMenuItem"
        Me.View_OutputsFromNetwork_ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.View_OutputsFromNetwork_ToolStripMenuItem.Text = "Outputs from Network"
        Me.View_OutputsFromNetwork_ToolStripMenuItem.Visible = False
        '
        'View_InputsAndOutputs_ToolStripMenuItem
        '
        Me.View_InputsAndOutputs_ToolStripMenuItem.CheckOnClick = True
        Me.View_InputsAndOutputs_ToolStripMenuItem.Name = "View_InputsAndOutputs_ToolStripMenuItem"
        Me.View_InputsAndOutputs_ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.View_InputsAndOutputs_ToolStripMenuItem.Text = "Inputs and Outputs"
        Me.View_InputsAndOutputs_ToolStripMenuItem.Visible = False
        '
        'View_Presets_ToolStripMenuItem
        '
        Me.View_Presets_ToolStripMenuItem.CheckOnClick = True
        Me.View_Presets_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.View_Presets_ToolStripMenuItem.Name = "View_Presets_ToolStripMenuItem"
        Me.View_Presets_ToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.View_Presets_ToolStripMenuItem.Text = "Device Presets (Show All)"
        '
        'Tools_ToolStripDropDownButton
        '
        Me.Tools_ToolStripDropDownButton.AutoToolTip = False
        Me.Tools_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tools_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tools_LockFrontPanel_ToolStripMenuItem, Me.Tools_UnlockFrontPanel_ToolStripMenuItem, Me.Tools_ToolStripSeparator1, Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem, Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem, Me.Tools_CardConfiguration_ToolStripMenuItem, Me.Tools_ToolStripSeparator2, Me.Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem})
        Me.Tools_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tools_ToolStripDropDownButton.Name = "Tools_ToolStripDropDownButton"
        Me.Tools_ToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.Tools_ToolStripDropDownButton.Text = "Tools"
        '
        'Tools_LockFrontPanel_ToolStripMenuItem
        '
        Me.Tools_LockFrontPanel_ToolStripMenuItem.Enabled = False
        Me.Tools_LockFrontPanel_ToolStripMenuItem.Name = "Tools_LockFrontPanel_ToolStripMenuItem"
        Me.Tools_LockFrontPanel_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_LockFrontPanel_ToolStripMenuItem.Text = "Lock Front Panel"
        '
        'Tools_UnlockFrontPanel_ToolStripMenuItem
        '
        Me.Tools_UnlockFrontPanel_ToolStripMenuItem.Enabled = False
        Me.Tools_UnlockFrontPanel_ToolStripMenuItem.Name = "Tools_UnlockFrontPanel_ToolStripMenuItem"
        Me.Tools_UnlockFrontPanel_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_UnlockFrontPanel_ToolStripMenuItem.Text = "Unlock Front Panel"
        '
        'Tools_ToolStripSeparator1
        '
        Me.Tools_ToolStripSeparator1.Name = "Tools_ToolStripSeparator1"
        Me.Tools_ToolStripSeparator1.Size = New System.Drawing.Size(248, 6)
        Me.Tools_ToolStripSeparator1.Visible = False
        '
        'Tools_SaveAsDeviceTemplate_ToolStripMenuItem
        '
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem.Enabled = False
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem.Name = "Tools_SaveAsDeviceTemplate_ToolStripMenuItem"
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem.Text = "Save As Device Template"
        Me.Tools_SaveAsDeviceTemplate_ToolStripMenuItem.Visible = False
        '
        'Tools_LoadFromDeviceTemplate_ToolStripMenuItem
        '
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem.Enabled = False
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem.Name = "Tools_LoadFromDeviceTemplate_ToolStripMenuItem"
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem.Text = "Load From Device Template"
        Me.Tools_LoadFromDeviceTemplate_ToolStripMenuItem.Visible = False
        '
        'Tools_CardConfiguration_ToolStripMenuItem
        '
        Me.Tools_CardConfiguration_ToolStripMenuItem.Name = "Tools_CardConfiguration_ToolStripMenuItem"
        Me.Tools_CardConfiguration_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_CardConfiguration_ToolStripMenuItem.Text = "Card Configuration"
        Me.Tools_CardConfiguration_ToolStripMenuItem.Visible = False
        '
        'Tools_ToolStripSeparator2
        '
        Me.Tools_ToolStripSeparator2.Name = "Tools_ToolStripSeparator2"
        Me.Tools_ToolStripSeparator2.Size = New System.Drawing.Size(248, 6)
        Me.Tools_ToolStripSeparator2.Visible = False
        '
        'Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem
        '
        Me.Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Name = "Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem"
        Me.Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Text = "Restore Default Hardware Settings"
        '
        'ChannelSettings_ToolStripDropDownButton
        '
        Me.ChannelSettings_ToolStripDropDownButton.AutoToolTip = False
        Me.ChannelSettings_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem, Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem, Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem, Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator1, Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem, Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator2, Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem, Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator3, Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem, Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator4, Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator5, Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem, Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem, Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem, Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator6, Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem, Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem, Me.ChannelSettings_ToolStripSeparator7, Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem})
        Me.ChannelSettings_ToolStripDropDownButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChannelSettings_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ChannelSettings_ToolStripDropDownButton.Name = "ChannelSettings_ToolStripDropDownButton"
        Me.ChannelSettings_ToolStripDropDownButton.Size = New System.Drawing.Size(101, 22)
        Me.ChannelSettings_ToolStripDropDownButton.Text = "Channel Settings"
        '
        'ChannelSettings_ActivateInputChannel_ToolStripMenuItem
        '
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Name = "ChannelSettings_ActivateInputChannel_ToolStripMenuItem"
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Text = "Activate Input Channel"
        Me.ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem
        '
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Name = "ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem"
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Text = "Activate All Input Channels"
        Me.ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_DeactivateInputChannel_ToolStripMenuItem
        '
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Name = "ChannelSettings_DeactivateInputChannel_ToolStripMenuItem"
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Text = "Deactivate Input Channel"
        Me.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem
        '
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Name = "ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem"
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Text = "Deactivate All Input Channels"
        Me.ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator1
        '
        Me.ChannelSettings_ToolStripSeparator1.Name = "ChannelSettings_ToolStripSeparator1"
        Me.ChannelSettings_ToolStripSeparator1.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator1.Visible = False
        '
        'ChannelSettings_StereoLinkOn_ToolStripMenuItem
        '
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem.Name = "ChannelSettings_StereoLinkOn_ToolStripMenuItem"
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem.Text = "Stereo Link On"
        Me.ChannelSettings_StereoLinkOn_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_StereoLinkOff_ToolStripMenuItem
        '
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem.Name = "ChannelSettings_StereoLinkOff_ToolStripMenuItem"
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem.Text = "Stereo Link Off"
        Me.ChannelSettings_StereoLinkOff_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator2
        '
        Me.ChannelSettings_ToolStripSeparator2.Name = "ChannelSettings_ToolStripSeparator2"
        Me.ChannelSettings_ToolStripSeparator2.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator2.Visible = False
        '
        'ChannelSettings_ClearInputChannelName_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Name = "ChannelSettings_ClearInputChannelName_ToolStripMenuItem"
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Text = "Clear Input Channel Name"
        Me.ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Name = "ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem"
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Text = "Clear All Input Channel Names"
        Me.ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator3
        '
        Me.ChannelSettings_ToolStripSeparator3.Name = "ChannelSettings_ToolStripSeparator3"
        Me.ChannelSettings_ToolStripSeparator3.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator3.Visible = False
        '
        'ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Name = "ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem"
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Text = "Clear Input Channel Settings"
        Me.ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Name = "ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem"
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Text = "Clear All Input Channel Settings"
        Me.ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator4
        '
        Me.ChannelSettings_ToolStripSeparator4.Name = "ChannelSettings_ToolStripSeparator4"
        Me.ChannelSettings_ToolStripSeparator4.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator4.Visible = False
        '
        'ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Name = "ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem"
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Text = "Clear All Input Matrix Slot Assignments"
        Me.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator5
        '
        Me.ChannelSettings_ToolStripSeparator5.Name = "ChannelSettings_ToolStripSeparator5"
        Me.ChannelSettings_ToolStripSeparator5.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator5.Visible = False
        '
        'ChannelSettings_ActivateOutputChannel_ToolStripMenuItem
        '
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Name = "ChannelSettings_ActivateOutputChannel_ToolStripMenuItem"
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Text = "Activate Output Channel"
        Me.ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem
        '
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Name = "ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem"
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Text = "Activate All Output Channels"
        Me.ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem
        '
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Name = "ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem"
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Text = "Deactivate Output Channel"
        Me.ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem
        '
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Name = "ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem"
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Text = "Deactivate All Output Channels"
        Me.ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator6
        '
        Me.ChannelSettings_ToolStripSeparator6.Name = "ChannelSettings_ToolStripSeparator6"
        Me.ChannelSettings_ToolStripSeparator6.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator6.Visible = False
        '
        'ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Name = "ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem"
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Text = "Clear Output Channel Settings"
        Me.ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Name = "ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem"
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Text = "Clear All Output Channel Settings"
        Me.ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Visible = False
        '
        'ChannelSettings_ToolStripSeparator7
        '
        Me.ChannelSettings_ToolStripSeparator7.Name = "ChannelSettings_ToolStripSeparator7"
        Me.ChannelSettings_ToolStripSeparator7.Size = New System.Drawing.Size(273, 6)
        Me.ChannelSettings_ToolStripSeparator7.Visible = False
        '
        'ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem
        '
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Enabled = False
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Name = "ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem"
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Size = New System.Drawing.Size(276, 22)
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Text = "Clear All Output Matrix Slot Assignments"
        Me.ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Visible = False
        '
        'Presets_ToolStripDropDownButton
        '
        Me.Presets_ToolStripDropDownButton.AutoToolTip = False
        Me.Presets_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Presets_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Presets_SaveDevicePreset_ToolStripMenuItem, Me.Presets_PreviewDevicePreset_ToolStripMenuItem, Me.Presets_RecallDevicePreset_ToolStripMenuItem, Me.ToolStripSeparator3, Me.Presets_CopyDevicePreset_ToolStripMenuItem, Me.Presets_PasteDevicePreset_ToolStripMenuItem, Me.ToolStripSeparator4, Me.Presets_ClearDevicePreset_ToolStripMenuItem, Me.Presets_ClearAllDevicePresets_ToolStripMenuItem})
        Me.Presets_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Presets_ToolStripDropDownButton.Name = "Presets_ToolStripDropDownButton"
        Me.Presets_ToolStripDropDownButton.Size = New System.Drawing.Size(57, 22)
        Me.Presets_ToolStripDropDownButton.Text = "Presets"
        '
        'Presets_SaveDevicePreset_ToolStripMenuItem
        '
        Me.Presets_SaveDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_SaveDevicePreset_ToolStripMenuItem.Name = "Presets_SaveDevicePreset_ToolStripMenuItem"
        Me.Presets_SaveDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_SaveDevicePreset_ToolStripMenuItem.Text = "Save Device Preset"
        '
        'Presets_PreviewDevicePreset_ToolStripMenuItem
        '
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem.Name = "Presets_PreviewDevicePreset_ToolStripMenuItem"
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem.Text = "Preview Device Preset"
        Me.Presets_PreviewDevicePreset_ToolStripMenuItem.Visible = False
        '
        'Presets_RecallDevicePreset_ToolStripMenuItem
        '
        Me.Presets_RecallDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_RecallDevicePreset_ToolStripMenuItem.Name = "Presets_RecallDevicePreset_ToolStripMenuItem"
        Me.Presets_RecallDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_RecallDevicePreset_ToolStripMenuItem.Text = "Recall Device Preset"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'Presets_CopyDevicePreset_ToolStripMenuItem
        '
        Me.Presets_CopyDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_CopyDevicePreset_ToolStripMenuItem.Name = "Presets_CopyDevicePreset_ToolStripMenuItem"
        Me.Presets_CopyDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_CopyDevicePreset_ToolStripMenuItem.Text = "Copy Device Preset"
        Me.Presets_CopyDevicePreset_ToolStripMenuItem.Visible = False
        '
        'Presets_PasteDevicePreset_ToolStripMenuItem
        '
        Me.Presets_PasteDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_PasteDevicePreset_ToolStripMenuItem.Name = "Presets_PasteDevicePreset_ToolStripMenuItem"
        Me.Presets_PasteDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_PasteDevicePreset_ToolStripMenuItem.Text = "Paste Device Preset"
        Me.Presets_PasteDevicePreset_ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'Presets_ClearDevicePreset_ToolStripMenuItem
        '
        Me.Presets_ClearDevicePreset_ToolStripMenuItem.Enabled = False
        Me.Presets_ClearDevicePreset_ToolStripMenuItem.Name = "Presets_ClearDevicePreset_ToolStripMenuItem"
        Me.Presets_ClearDevicePreset_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_ClearDevicePreset_ToolStripMenuItem.Text = "Clear Device Preset"
        '
        'Presets_ClearAllDevicePresets_ToolStripMenuItem
        '
        Me.Presets_ClearAllDevicePresets_ToolStripMenuItem.Enabled = False
        Me.Presets_ClearAllDevicePresets_ToolStripMenuItem.Name = "Presets_ClearAllDevicePresets_ToolStripMenuItem"
        Me.Presets_ClearAllDevicePresets_ToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.Presets_ClearAllDevicePresets_ToolStripMenuItem.Text = "Clear All Device Presets"
        '
        'DeviceMenuControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.menuToolStrip)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DeviceMenuControl"
        Me.Size = New System.Drawing.Size(1049, 25)
        Me.menuToolStrip.ResumeLayout(False)
        Me.menuToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents menuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents File_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents File_Print_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File_PrintPreview_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents File_Export_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents File_Close_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Edit_Undo_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_Redo_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Edit_Cut_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_Copy_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_Paste_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_Fill_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Edit_Clear_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents View_DeviceOverview_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View_InputsToNetwork_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View_OutputsFromNetwork_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View_InputsAndOutputs_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents View_Presets_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Tools_LockFrontPanel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools_UnlockFrontPanel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools_ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tools_SaveAsDeviceTemplate_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tools_LoadFromDeviceTemplate_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ChannelSettings_ActivateInputChannel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_DeactivateInputChannel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChannelSettings_ClearInputChannelName_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChannelSettings_ActivateOutputChannel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Presets_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Presets_SaveDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Presets_PreviewDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Presets_RecallDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Presets_CopyDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Presets_PasteDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Presets_ClearDevicePreset_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Presets_ClearAllDevicePresets_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_StereoLinkOn_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChannelSettings_StereoLinkOff_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tools_CardConfiguration_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tools_ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChannelSettings_ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator

End Class
