<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkOverview1ChildForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.networkOverview1ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.openDeviceWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextMenuToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.viewFilterSettingsContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextmenuToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.lockFrontPanelContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lockAllFrontPanelsContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.unlockFrontPanelContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.unlockAllFrontPanelsContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextmenuToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.editNumericIDContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.contextmenuToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LEDDeviceIDOnContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LEDDeviceIDOffContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllLEDDeviceIDOffContextMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.filteringToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.networkOverview1Panel = New System.Windows.Forms.Panel()
        Me.networkOverviewMenuToolStrip = New System.Windows.Forms.ToolStrip()
        Me.networkOverviewFileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.networkOverviewPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetworkOverviewPrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewExportTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewCloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewEditToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.networkOverviewUndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewRedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewCutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewClearTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserLabelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewViewMenuToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.networkOverviewSortByToNetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewShowHideColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewShowAllColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewFilterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewDeviceToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.networkOverviewOpenDeviceWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewLEDDeviceIDOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewLEDDeviceIDOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewAllDeviceIDOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewSetLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewLockFrontPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewLockAllFrontPanelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewUnlockFrontPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.networkOverviewEditNumericIdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NMIDeviceListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NetworkManagerInterfaceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.networkOverview1DataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.statusNetworkOverview1Column = New System.Windows.Forms.DataGridViewImageColumn()
        Me.deviceNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.locationNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.userLabelNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.inputSlotRangeNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.outputSlotRangeNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.controlGroupNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.commentsNetworkOverview1Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.networkOverview1ContextMenuStrip.SuspendLayout()
        Me.SystemStatusStrip.SuspendLayout()
        Me.networkOverview1Panel.SuspendLayout()
        Me.networkOverviewMenuToolStrip.SuspendLayout()
        CType(Me.NMIDeviceListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.networkOverview1DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'networkOverview1ContextMenuStrip
        '
        Me.networkOverview1ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.openDeviceWindowToolStripMenuItem, Me.contextMenuToolStripSeparator4, Me.viewFilterSettingsContextMenuToolStripMenuItem, Me.contextmenuToolStripSeparator1, Me.lockFrontPanelContextMenuToolStripMenuItem, Me.lockAllFrontPanelsContextMenuToolStripMenuItem, Me.unlockFrontPanelContextMenuToolStripMenuItem, Me.unlockAllFrontPanelsContextMenuToolStripMenuItem, Me.contextmenuToolStripSeparator2, Me.editNumericIDContextMenuToolStripMenuItem, Me.contextmenuToolStripSeparator3, Me.LEDDeviceIDOnContextMenuToolStripMenuItem, Me.LEDDeviceIDOffContextMenuToolStripMenuItem, Me.AllLEDDeviceIDOffContextMenuToolStripMenuItem})
        Me.networkOverview1ContextMenuStrip.Name = "ContextMenuStrip1"
        Me.networkOverview1ContextMenuStrip.Size = New System.Drawing.Size(199, 248)
        '
        'openDeviceWindowToolStripMenuItem
        '
        Me.openDeviceWindowToolStripMenuItem.Name = "openDeviceWindowToolStripMenuItem"
        Me.openDeviceWindowToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.openDeviceWindowToolStripMenuItem.Text = "Open Device Window"
        '
        'contextMenuToolStripSeparator4
        '
        Me.contextMenuToolStripSeparator4.Name = "contextMenuToolStripSeparator4"
        Me.contextMenuToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'viewFilterSettingsContextMenuToolStripMenuItem
        '
        Me.viewFilterSettingsContextMenuToolStripMenuItem.Name = "viewFilterSettingsContextMenuToolStripMenuItem"
        Me.viewFilterSettingsContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.viewFilterSettingsContextMenuToolStripMenuItem.Text = "Filter Settings..."
        '
        'contextmenuToolStripSeparator1
        '
        Me.contextmenuToolStripSeparator1.Name = "contextmenuToolStripSeparator1"
        Me.contextmenuToolStripSeparator1.Size = New System.Drawing.Size(195, 6)
        '
        'lockFrontPanelContextMenuToolStripMenuItem
        '
        Me.lockFrontPanelContextMenuToolStripMenuItem.Name = "lockFrontPanelContextMenuToolStripMenuItem"
        Me.lockFrontPanelContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.lockFrontPanelContextMenuToolStripMenuItem.Text = "Lock Front Panel"
        '
        'lockAllFrontPanelsContextMenuToolStripMenuItem
        '
        Me.lockAllFrontPanelsContextMenuToolStripMenuItem.Name = "lockAllFrontPanelsContextMenuToolStripMenuItem"
        Me.lockAllFrontPanelsContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.lockAllFrontPanelsContextMenuToolStripMenuItem.Text = "Lock All Front Panels"
        '
        'unlockFrontPanelContextMenuToolStripMenuItem
        '
        Me.unlockFrontPanelContextMenuToolStripMenuItem.Name = "unlockFrontPanelContextMenuToolStripMenuItem"
        Me.unlockFrontPanelContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.unlockFrontPanelContextMenuToolStripMenuItem.Text = "Unlock Front Panel"
        '
        'unlockAllFrontPanelsContextMenuToolStripMenuItem
        '
        Me.unlockAllFrontPanelsContextMenuToolStripMenuItem.Name = "unlockAllFrontPanelsContextMenuToolStripMenuItem"
        Me.unlockAllFrontPanelsContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.unlockAllFrontPanelsContextMenuToolStripMenuItem.Text = "Unlock All Front Panels"
        '
        'contextmenuToolStripSeparator2
        '
        Me.contextmenuToolStripSeparator2.Name = "contextmenuToolStripSeparator2"
        Me.contextmenuToolStripSeparator2.Size = New System.Drawing.Size(195, 6)
        '
        'editNumericIDContextMenuToolStripMenuItem
        '
        Me.editNumericIDContextMenuToolStripMenuItem.Name = "editNumericIDContextMenuToolStripMenuItem"
        Me.editNumericIDContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.editNumericIDContextMenuToolStripMenuItem.Text = "Edit Numeric ID..."
        '
        'contextmenuToolStripSeparator3
        '
        Me.contextmenuToolStripSeparator3.Name = "contextmenuToolStripSeparator3"
        Me.contextmenuToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'LEDDeviceIDOnContextMenuToolStripMenuItem
        '
        Me.LEDDeviceIDOnContextMenuToolStripMenuItem.Name = "LEDDeviceIDOnContextMenuToolStripMenuItem"
        Me.LEDDeviceIDOnContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.LEDDeviceIDOnContextMenuToolStripMenuItem.Text = "LED Device Identify On"
        Me.LEDDeviceIDOnContextMenuToolStripMenuItem.ToolTipText = "Flash the front panel LEDs for the selected device."
        '
        'LEDDeviceIDOffContextMenuToolStripMenuItem
        '
        Me.LEDDeviceIDOffContextMenuToolStripMenuItem.Name = "LEDDeviceIDOffContextMenuToolStripMenuItem"
        Me.LEDDeviceIDOffContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.LEDDeviceIDOffContextMenuToolStripMenuItem.Text = "LED Device Identify Off"
        '
        'AllLEDDeviceIDOffContextMenuToolStripMenuItem
        '
        Me.AllLEDDeviceIDOffContextMenuToolStripMenuItem.Name = "AllLEDDeviceIDOffContextMenuToolStripMenuItem"
        Me.AllLEDDeviceIDOffContextMenuToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.AllLEDDeviceIDOffContextMenuToolStripMenuItem.Text = "All Device Identify Off"
        '
        'SystemStatusStrip
        '
        Me.SystemStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SystemStatusStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SystemStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.filteringToolStripStatusLabel})
        Me.SystemStatusStrip.Location = New System.Drawing.Point(0, 450)
        Me.SystemStatusStrip.Name = "SystemStatusStrip"
        Me.SystemStatusStrip.Size = New System.Drawing.Size(821, 23)
        Me.SystemStatusStrip.SizingGrip = False
        Me.SystemStatusStrip.TabIndex = 0
        Me.SystemStatusStrip.Text = "StatusStrip"
        '
        'filteringToolStripStatusLabel
        '
        Me.filteringToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.filteringToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.filteringToolStripStatusLabel.Name = "filteringToolStripStatusLabel"
        Me.filteringToolStripStatusLabel.Size = New System.Drawing.Size(54, 18)
        Me.filteringToolStripStatusLabel.Text = "Filtering: "
        '
        'networkOverview1Panel
        '
        Me.networkOverview1Panel.Controls.Add(Me.networkOverviewMenuToolStrip)
        Me.networkOverview1Panel.Controls.Add(Me.networkOverview1DataGridView)
        Me.networkOverview1Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.networkOverview1Panel.Location = New System.Drawing.Point(0, 0)
        Me.networkOverview1Panel.Name = "networkOverview1Panel"
        Me.networkOverview1Panel.Size = New System.Drawing.Size(821, 450)
        Me.networkOverview1Panel.TabIndex = 9
        '
        'networkOverviewMenuToolStrip
        '
        Me.networkOverviewMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.networkOverviewMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.networkOverviewMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.networkOverviewFileToolStripDropDownButton, Me.networkOverviewEditToolStripDropDownButton, Me.networkOverviewViewMenuToolStripDropDownButton, Me.networkOverviewDeviceToolStripDropDownButton})
        Me.networkOverviewMenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.networkOverviewMenuToolStrip.Name = "networkOverviewMenuToolStrip"
        Me.networkOverviewMenuToolStrip.Size = New System.Drawing.Size(821, 25)
        Me.networkOverviewMenuToolStrip.TabIndex = 0
        '
        'networkOverviewFileToolStripDropDownButton
        '
        Me.networkOverviewFileToolStripDropDownButton.AutoToolTip = False
        Me.networkOverviewFileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewFileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.networkOverviewPrintToolStripMenuItem, Me.NetworkOverviewPrintPreviewToolStripMenuItem, Me.networkOverviewExportTextToolStripMenuItem, Me.ToolStripSeparator1, Me.networkOverviewCloseWindowToolStripMenuItem})
        Me.networkOverviewFileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.networkOverviewFileToolStripDropDownButton.Name = "networkOverviewFileToolStripDropDownButton"
        Me.networkOverviewFileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.networkOverviewFileToolStripDropDownButton.Text = "File"
        '
        'networkOverviewPrintToolStripMenuItem
        '
        Me.networkOverviewPrintToolStripMenuItem.Name = "networkOverviewPrintToolStripMenuItem"
        Me.networkOverviewPrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.networkOverviewPrintToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.networkOverviewPrintToolStripMenuItem.Text = "Print..."
        '
        'NetworkOverviewPrintPreviewToolStripMenuItem
        '
        Me.NetworkOverviewPrintPreviewToolStripMenuItem.Name = "NetworkOverviewPrintPreviewToolStripMenuItem"
        Me.NetworkOverviewPrintPreviewToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.NetworkOverviewPrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.NetworkOverviewPrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'networkOverviewExportTextToolStripMenuItem
        '
        Me.networkOverviewExportTextToolStripMenuItem.Enabled = False
        Me.networkOverviewExportTextToolStripMenuItem.Name = "networkOverviewExportTextToolStripMenuItem"
        Me.networkOverviewExportTextToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.networkOverviewExportTextToolStripMenuItem.Text = "Export Text..."
        Me.networkOverviewExportTextToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(206, 6)
        '
        'networkOverviewCloseWindowToolStripMenuItem
        '
        Me.networkOverviewCloseWindowToolStripMenuItem.Name = "networkOverviewCloseWindowToolStripMenuItem"
        Me.networkOverviewCloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.networkOverviewCloseWindowToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.networkOverviewCloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'networkOverviewEditToolStripDropDownButton
        '
        Me.networkOverviewEditToolStripDropDownButton.AutoToolTip = False
        Me.networkOverviewEditToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewEditToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.networkOverviewUndoToolStripMenuItem, Me.networkOverviewRedoToolStripMenuItem, Me.ToolStripSeparator5, Me.networkOverviewCutToolStripMenuItem, Me.networkOverviewCopyToolStripMenuItem, Me.networkOverviewPasteToolStripMenuItem, Me.networkOverviewFillToolStripMenuItem, Me.networkOverviewClearTextToolStripMenuItem})
        Me.networkOverviewEditToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.networkOverviewEditToolStripDropDownButton.Name = "networkOverviewEditToolStripDropDownButton"
        Me.networkOverviewEditToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.networkOverviewEditToolStripDropDownButton.Text = "Edit"
        '
        'networkOverviewUndoToolStripMenuItem
        '
        Me.networkOverviewUndoToolStripMenuItem.Name = "networkOverviewUndoToolStripMenuItem"
        Me.networkOverviewUndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.networkOverviewUndoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewUndoToolStripMenuItem.Text = "Undo"
        '
        'networkOverviewRedoToolStripMenuItem
        '
        Me.networkOverviewRedoToolStripMenuItem.Enabled = False
        Me.networkOverviewRedoToolStripMenuItem.Name = "networkOverviewRedoToolStripMenuItem"
        Me.networkOverviewRedoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.networkOverviewRedoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewRedoToolStripMenuItem.Text = "Redo"
        Me.networkOverviewRedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(168, 6)
        '
        'networkOverviewCutToolStripMenuItem
        '
        Me.networkOverviewCutToolStripMenuItem.Name = "networkOverviewCutToolStripMenuItem"
        Me.networkOverviewCutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.networkOverviewCutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewCutToolStripMenuItem.Text = "Cut"
        '
        'networkOverviewCopyToolStripMenuItem
        '
        Me.networkOverviewCopyToolStripMenuItem.Name = "networkOverviewCopyToolStripMenuItem"
        Me.networkOverviewCopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.networkOverviewCopyToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewCopyToolStripMenuItem.Text = "Copy"
        '
        'networkOverviewPasteToolStripMenuItem
        '
        Me.networkOverviewPasteToolStripMenuItem.Name = "networkOverviewPasteToolStripMenuItem"
        Me.networkOverviewPasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.networkOverviewPasteToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewPasteToolStripMenuItem.Text = "Paste"
        '
        'networkOverviewFillToolStripMenuItem
        '
        Me.networkOverviewFillToolStripMenuItem.Enabled = False
        Me.networkOverviewFillToolStripMenuItem.Name = "networkOverviewFillToolStripMenuItem"
        Me.networkOverviewFillToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewFillToolStripMenuItem.Text = "Fill..."
        Me.networkOverviewFillToolStripMenuItem.Visible = False
        '
        'networkOverviewClearTextToolStripMenuItem
        '
        Me.networkOverviewClearTextToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LocationToolStripMenuItem, Me.UserLabelToolStripMenuItem, Me.CommentsToolStripMenuItem})
        Me.networkOverviewClearTextToolStripMenuItem.Name = "networkOverviewClearTextToolStripMenuItem"
        Me.networkOverviewClearTextToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.networkOverviewClearTextToolStripMenuItem.Text = "Clear Text"
        Me.networkOverviewClearTextToolStripMenuItem.Visible = False
        '
        'LocationToolStripMenuItem
        '
        Me.LocationToolStripMenuItem.Name = "LocationToolStripMenuItem"
        Me.LocationToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.LocationToolStripMenuItem.Text = "Location"
        '
        'UserLabelToolStripMenuItem
        '
        Me.UserLabelToolStripMenuItem.Name = "UserLabelToolStripMenuItem"
        Me.UserLabelToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.UserLabelToolStripMenuItem.Text = "User Label"
        '
        'CommentsToolStripMenuItem
        '
        Me.CommentsToolStripMenuItem.Name = "CommentsToolStripMenuItem"
        Me.CommentsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.CommentsToolStripMenuItem.Text = "Comments"
        '
        'networkOverviewViewMenuToolStripDropDownButton
        '
        Me.networkOverviewViewMenuToolStripDropDownButton.AutoToolTip = False
        Me.networkOverviewViewMenuToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewViewMenuToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.networkOverviewSortByToNetworkToolStripMenuItem, Me.networkOverviewShowHideColumnsToolStripMenuItem, Me.networkOverviewShowAllColumnsToolStripMenuItem, Me.ToolStripSeparator3, Me.networkOverviewFilterSettingsToolStripMenuItem})
        Me.networkOverviewViewMenuToolStripDropDownButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.networkOverviewViewMenuToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.networkOverviewViewMenuToolStripDropDownButton.Name = "networkOverviewViewMenuToolStripDropDownButton"
        Me.networkOverviewViewMenuToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.networkOverviewViewMenuToolStripDropDownButton.Text = "View"
        '
        'networkOverviewSortByToNetworkToolStripMenuItem
        '
        Me.networkOverviewSortByToNetworkToolStripMenuItem.CheckOnClick = True
        Me.networkOverviewSortByToNetworkToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewSortByToNetworkToolStripMenuItem.Enabled = False
        Me.networkOverviewSortByToNetworkToolStripMenuItem.Name = "networkOverviewSortByToNetworkToolStripMenuItem"
        Me.networkOverviewSortByToNetworkToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.networkOverviewSortByToNetworkToolStripMenuItem.Text = "Sort By..."
        Me.networkOverviewSortByToNetworkToolStripMenuItem.Visible = False
        '
        'networkOverviewShowHideColumnsToolStripMenuItem
        '
        Me.networkOverviewShowHideColumnsToolStripMenuItem.CheckOnClick = True
        Me.networkOverviewShowHideColumnsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewShowHideColumnsToolStripMenuItem.Enabled = False
        Me.networkOverviewShowHideColumnsToolStripMenuItem.Name = "networkOverviewShowHideColumnsToolStripMenuItem"
        Me.networkOverviewShowHideColumnsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.networkOverviewShowHideColumnsToolStripMenuItem.Text = "Show/Hide Columns..."
        Me.networkOverviewShowHideColumnsToolStripMenuItem.Visible = False
        '
        'networkOverviewShowAllColumnsToolStripMenuItem
        '
        Me.networkOverviewShowAllColumnsToolStripMenuItem.CheckOnClick = True
        Me.networkOverviewShowAllColumnsToolStripMenuItem.Enabled = False
        Me.networkOverviewShowAllColumnsToolStripMenuItem.Name = "networkOverviewShowAllColumnsToolStripMenuItem"
        Me.networkOverviewShowAllColumnsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.networkOverviewShowAllColumnsToolStripMenuItem.Text = "Show All Columns"
        Me.networkOverviewShowAllColumnsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(188, 6)
        '
        'networkOverviewFilterSettingsToolStripMenuItem
        '
        Me.networkOverviewFilterSettingsToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewFilterSettingsToolStripMenuItem.Name = "networkOverviewFilterSettingsToolStripMenuItem"
        Me.networkOverviewFilterSettingsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.networkOverviewFilterSettingsToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.networkOverviewFilterSettingsToolStripMenuItem.Text = "Filter Settings..."
        '
        'networkOverviewDeviceToolStripDropDownButton
        '
        Me.networkOverviewDeviceToolStripDropDownButton.AutoToolTip = False
        Me.networkOverviewDeviceToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.networkOverviewDeviceToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.networkOverviewOpenDeviceWindowToolStripMenuItem, Me.networkOverviewLEDDeviceIDOnToolStripMenuItem, Me.networkOverviewLEDDeviceIDOffToolStripMenuItem, Me.networkOverviewAllDeviceIDOffToolStripMenuItem, Me.ToolStripSeparator6, Me.networkOverviewSetLocationToolStripMenuItem, Me.networkOverviewSetInputSlotRangeToolStripMenuItem, Me.networkOverviewSetOutputSlotRangeToolStripMenuItem, Me.ToolStripSeparator2, Me.networkOverviewLockFrontPanelToolStripMenuItem, Me.networkOverviewLockAllFrontPanelsToolStripMenuItem, Me.networkOverviewUnlockFrontPanelToolStripMenuItem, Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem, Me.ToolStripSeparator4, Me.networkOverviewEditNumericIdToolStripMenuItem})
        Me.networkOverviewDeviceToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.networkOverviewDeviceToolStripDropDownButton.Name = "networkOverviewDeviceToolStripDropDownButton"
        Me.networkOverviewDeviceToolStripDropDownButton.Size = New System.Drawing.Size(53, 22)
        Me.networkOverviewDeviceToolStripDropDownButton.Text = "Device"
        '
        'networkOverviewOpenDeviceWindowToolStripMenuItem
        '
        Me.networkOverviewOpenDeviceWindowToolStripMenuItem.Name = "networkOverviewOpenDeviceWindowToolStripMenuItem"
        Me.networkOverviewOpenDeviceWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.networkOverviewOpenDeviceWindowToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewOpenDeviceWindowToolStripMenuItem.Text = "Open Device Window"
        '
        'networkOverviewLEDDeviceIDOnToolStripMenuItem
        '
        Me.networkOverviewLEDDeviceIDOnToolStripMenuItem.Name = "networkOverviewLEDDeviceIDOnToolStripMenuItem"
        Me.networkOverviewLEDDeviceIDOnToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.networkOverviewLEDDeviceIDOnToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewLEDDeviceIDOnToolStripMenuItem.Text = "LED Device Identify On"
        '
        'networkOverviewLEDDeviceIDOffToolStripMenuItem
        '
        Me.networkOverviewLEDDeviceIDOffToolStripMenuItem.Name = "networkOverviewLEDDeviceIDOffToolStripMenuItem"
        Me.networkOverviewLEDDeviceIDOffToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.networkOverviewLEDDeviceIDOffToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewLEDDeviceIDOffToolStripMenuItem.Text = "LED Device Identify Off"
        '
        'networkOverviewAllDeviceIDOffToolStripMenuItem
        '
        Me.networkOverviewAllDeviceIDOffToolStripMenuItem.Name = "networkOverviewAllDeviceIDOffToolStripMenuItem"
        Me.networkOverviewAllDeviceIDOffToolStripMenuItem.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.networkOverviewAllDeviceIDOffToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewAllDeviceIDOffToolStripMenuItem.Text = "All Device Identify Off"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(271, 6)
        '
        'networkOverviewSetLocationToolStripMenuItem
        '
        Me.networkOverviewSetLocationToolStripMenuItem.Enabled = False
        Me.networkOverviewSetLocationToolStripMenuItem.Name = "networkOverviewSetLocationToolStripMenuItem"
        Me.networkOverviewSetLocationToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewSetLocationToolStripMenuItem.Text = "Set Location..."
        Me.networkOverviewSetLocationToolStripMenuItem.Visible = False
        '
        'networkOverviewSetInputSlotRangeToolStripMenuItem
        '
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem.Enabled = False
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem.Name = "networkOverviewSetInputSlotRangeToolStripMenuItem"
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem.Text = "Set Input Slot Range..."
        Me.networkOverviewSetInputSlotRangeToolStripMenuItem.Visible = False
        '
        'networkOverviewSetOutputSlotRangeToolStripMenuItem
        '
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem.Enabled = False
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem.Name = "networkOverviewSetOutputSlotRangeToolStripMenuItem"
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem.Text = "Set Output Slot Range..."
        Me.networkOverviewSetOutputSlotRangeToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(271, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'networkOverviewLockFrontPanelToolStripMenuItem
        '
        Me.networkOverviewLockFrontPanelToolStripMenuItem.Name = "networkOverviewLockFrontPanelToolStripMenuItem"
        Me.networkOverviewLockFrontPanelToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.networkOverviewLockFrontPanelToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewLockFrontPanelToolStripMenuItem.Text = "Lock Front Panel"
        '
        'networkOverviewLockAllFrontPanelsToolStripMenuItem
        '
        Me.networkOverviewLockAllFrontPanelsToolStripMenuItem.Name = "networkOverviewLockAllFrontPanelsToolStripMenuItem"
        Me.networkOverviewLockAllFrontPanelsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L) _
            Or System.Windows.Forms.Keys.Alt), System.Windows.Forms.Keys)
        Me.networkOverviewLockAllFrontPanelsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewLockAllFrontPanelsToolStripMenuItem.Text = "Lock All Front Panels"
        '
        'networkOverviewUnlockFrontPanelToolStripMenuItem
        '
        Me.networkOverviewUnlockFrontPanelToolStripMenuItem.Name = "networkOverviewUnlockFrontPanelToolStripMenuItem"
        Me.networkOverviewUnlockFrontPanelToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.networkOverviewUnlockFrontPanelToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewUnlockFrontPanelToolStripMenuItem.Text = "Unlock Front Panel"
        '
        'networkOverviewUnlockAllFrontPanelsToolStripMenuItem
        '
        Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Name = "networkOverviewUnlockAllFrontPanelsToolStripMenuItem"
        Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Text = "Unlock All Front Panels"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(271, 6)
        '
        'networkOverviewEditNumericIdToolStripMenuItem
        '
        Me.networkOverviewEditNumericIdToolStripMenuItem.Name = "networkOverviewEditNumericIdToolStripMenuItem"
        Me.networkOverviewEditNumericIdToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.networkOverviewEditNumericIdToolStripMenuItem.Text = "Edit Numeric ID..."
        '
        'NMIDeviceListBindingSource
        '
        Me.NMIDeviceListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIFilteredDeviceList)
        '
        'NetworkManagerInterfaceBindingSource
        '
        Me.NetworkManagerInterfaceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        'networkOverview1DataGridView
        '
        Me.networkOverview1DataGridView.AllowUserToAddRows = False
        Me.networkOverview1DataGridView.AllowUserToDeleteRows = False
        Me.networkOverview1DataGridView.AllowUserToResizeRows = False
        Me.networkOverview1DataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.networkOverview1DataGridView.AutoGenerateColumns = False
        Me.networkOverview1DataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.networkOverview1DataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.networkOverview1DataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.networkOverview1DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.networkOverview1DataGridView.ColumnHeadersHeight = 37
        Me.networkOverview1DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.networkOverview1DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.statusNetworkOverview1Column, Me.deviceNetworkOverview1Column, Me.locationNetworkOverview1Column, Me.userLabelNetworkOverview1Column, Me.inputSlotRangeNetworkOverview1Column, Me.outputSlotRangeNetworkOverview1Column, Me.controlGroupNetworkOverview1Column, Me.commentsNetworkOverview1Column})
        Me.networkOverview1DataGridView.DataSource = Me.NMIDeviceListBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(102, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.networkOverview1DataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.networkOverview1DataGridView.EnableHeadersVisualStyles = False
        Me.networkOverview1DataGridView.GridColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.networkOverview1DataGridView.Location = New System.Drawing.Point(0, 27)
        Me.networkOverview1DataGridView.Margin = New System.Windows.Forms.Padding(2)
        Me.networkOverview1DataGridView.Name = "networkOverview1DataGridView"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.networkOverview1DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.networkOverview1DataGridView.RowHeadersVisible = False
        Me.networkOverview1DataGridView.RowTemplate.Height = 25
        Me.networkOverview1DataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.networkOverview1DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.networkOverview1DataGridView.Size = New System.Drawing.Size(821, 420)
        Me.networkOverview1DataGridView.TabIndex = 0
        Me.networkOverview1DataGridView.VirtualMode = True
        '
        'statusNetworkOverview1Column
        '
        Me.statusNetworkOverview1Column.Frozen = True
        Me.statusNetworkOverview1Column.HeaderText = "Status"
        Me.statusNetworkOverview1Column.Image = Global.IxsaBex.My.Resources.Resources.ANet_Active
        Me.statusNetworkOverview1Column.MinimumWidth = 40
        Me.statusNetworkOverview1Column.Name = "statusNetworkOverview1Column"
        Me.statusNetworkOverview1Column.ReadOnly = True
        Me.statusNetworkOverview1Column.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.statusNetworkOverview1Column.ToolTipText = "Device Status"
        Me.statusNetworkOverview1Column.Width = 40
        '
        'deviceNetworkOverview1Column
        '
        Me.deviceNetworkOverview1Column.DataPropertyName = "DeviceLabel"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.deviceNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle4
        Me.deviceNetworkOverview1Column.Frozen = True
        Me.deviceNetworkOverview1Column.HeaderText = "Device"
        Me.deviceNetworkOverview1Column.MaxInputLength = 0
        Me.deviceNetworkOverview1Column.MinimumWidth = 65
        Me.deviceNetworkOverview1Column.Name = "deviceNetworkOverview1Column"
        Me.deviceNetworkOverview1Column.ReadOnly = True
        Me.deviceNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'locationNetworkOverview1Column
        '
        Me.locationNetworkOverview1Column.DataPropertyName = "LocationLabel"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.locationNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle5
        Me.locationNetworkOverview1Column.Frozen = True
        Me.locationNetworkOverview1Column.HeaderText = "Location"
        Me.locationNetworkOverview1Column.MaxInputLength = 16
        Me.locationNetworkOverview1Column.MinimumWidth = 85
        Me.locationNetworkOverview1Column.Name = "locationNetworkOverview1Column"
        Me.locationNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.locationNetworkOverview1Column.ToolTipText = "Location Label - Click to edit text."
        Me.locationNetworkOverview1Column.Width = 150
        '
        'userLabelNetworkOverview1Column
        '
        Me.userLabelNetworkOverview1Column.DataPropertyName = "UserLabel"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.userLabelNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle6
        Me.userLabelNetworkOverview1Column.HeaderText = "User Label"
        Me.userLabelNetworkOverview1Column.MaxInputLength = 16
        Me.userLabelNetworkOverview1Column.MinimumWidth = 65
        Me.userLabelNetworkOverview1Column.Name = "userLabelNetworkOverview1Column"
        Me.userLabelNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.userLabelNetworkOverview1Column.ToolTipText = "User Label - Click to edit text."
        Me.userLabelNetworkOverview1Column.Width = 150
        '
        'inputSlotRangeNetworkOverview1Column
        '
        Me.inputSlotRangeNetworkOverview1Column.DataPropertyName = "AudioInBaseSlot"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.inputSlotRangeNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle7
        Me.inputSlotRangeNetworkOverview1Column.HeaderText = "Input Slot Range"
        Me.inputSlotRangeNetworkOverview1Column.MaxInputLength = 0
        Me.inputSlotRangeNetworkOverview1Column.MinimumWidth = 85
        Me.inputSlotRangeNetworkOverview1Column.Name = "inputSlotRangeNetworkOverview1Column"
        Me.inputSlotRangeNetworkOverview1Column.ReadOnly = True
        Me.inputSlotRangeNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.inputSlotRangeNetworkOverview1Column.ToolTipText = "Input Slot Range - Assigns channels from the device to one of four Slot ranges: 1" & _
            "-16, 17-32, 33-48, or 49-64."
        Me.inputSlotRangeNetworkOverview1Column.Width = 85
        '
        'outputSlotRangeNetworkOverview1Column
        '
        Me.outputSlotRangeNetworkOverview1Column.DataPropertyName = "AudioOutBaseSlot"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.outputSlotRangeNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle8
        Me.outputSlotRangeNetworkOverview1Column.HeaderText = "Output Slot Range"
        Me.outputSlotRangeNetworkOverview1Column.MaxInputLength = 0
        Me.outputSlotRangeNetworkOverview1Column.MinimumWidth = 85
        Me.outputSlotRangeNetworkOverview1Column.Name = "outputSlotRangeNetworkOverview1Column"
        Me.outputSlotRangeNetworkOverview1Column.ReadOnly = True
        Me.outputSlotRangeNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.outputSlotRangeNetworkOverview1Column.ToolTipText = "Output Slot Range - Assigns channels on the device to one of four Slot ranges: 1-1" & _
            "6, 17-32, 33-48, or 49-64. "
        Me.outputSlotRangeNetworkOverview1Column.Width = 85
        '
        'controlGroupNetworkOverview1Column
        '
        Me.controlGroupNetworkOverview1Column.DataPropertyName = "RemoteCtrlGroup"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.controlGroupNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle9
        Me.controlGroupNetworkOverview1Column.HeaderText = "Remote Control"
        Me.controlGroupNetworkOverview1Column.MinimumWidth = 60
        Me.controlGroupNetworkOverview1Column.Name = "controlGroupNetworkOverview1Column"
        Me.controlGroupNetworkOverview1Column.ReadOnly = True
        Me.controlGroupNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.controlGroupNetworkOverview1Column.ToolTipText = "Control Group - Choose a Control Group (1-4) for the 6416m, 6416Y2, or RCI. "
        Me.controlGroupNetworkOverview1Column.Width = 60
        '
        'commentsNetworkOverview1Column
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.commentsNetworkOverview1Column.DefaultCellStyle = DataGridViewCellStyle10
        Me.commentsNetworkOverview1Column.HeaderText = "Comments"
        Me.commentsNetworkOverview1Column.MaxInputLength = 256
        Me.commentsNetworkOverview1Column.MinimumWidth = 60
        Me.commentsNetworkOverview1Column.Name = "commentsNetworkOverview1Column"
        Me.commentsNetworkOverview1Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.commentsNetworkOverview1Column.ToolTipText = "User Comments - Click to edit text. "
        Me.commentsNetworkOverview1Column.Width = 150
        '
        'NetworkOverview1ChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(821, 473)
        Me.Controls.Add(Me.networkOverview1Panel)
        Me.Controls.Add(Me.SystemStatusStrip)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "NetworkOverview1ChildForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Network Overview "
        Me.networkOverview1ContextMenuStrip.ResumeLayout(False)
        Me.SystemStatusStrip.ResumeLayout(False)
        Me.SystemStatusStrip.PerformLayout()
        Me.networkOverview1Panel.ResumeLayout(False)
        Me.networkOverview1Panel.PerformLayout()
        Me.networkOverviewMenuToolStrip.ResumeLayout(False)
        Me.networkOverviewMenuToolStrip.PerformLayout()
        CType(Me.NMIDeviceListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.networkOverview1DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents networkOverview1DataGridView As NetworkManagerDataGridView
    Friend WithEvents networkOverview1ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SystemStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents LEDDeviceIDOnContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LEDDeviceIDOffContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllLEDDeviceIDOffContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverview1Panel As System.Windows.Forms.Panel
    Friend WithEvents networkOverviewMenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents networkOverviewFileToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents networkOverviewPrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewExportTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents networkOverviewCloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewEditToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents networkOverviewUndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewRedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents networkOverviewCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewViewMenuToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents networkOverviewSortByToNetworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewShowHideColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewShowAllColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewFilterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewDeviceToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents networkOverviewLockFrontPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewUnlockFrontPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents networkOverviewOpenDeviceWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewLEDDeviceIDOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents networkOverviewLEDDeviceIDOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewAllDeviceIDOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewSetLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewSetInputSlotRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewSetOutputSlotRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewLockAllFrontPanelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents networkOverviewUnlockAllFrontPanelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents filteringToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NetworkManagerInterfaceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMIDeviceListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents networkOverviewClearTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserLabelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkOverviewPrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextmenuToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents editNumericIDContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewFilterSettingsContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextmenuToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lockFrontPanelContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lockAllFrontPanelsContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents unlockFrontPanelContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents unlockAllFrontPanelsContextMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextmenuToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents networkOverviewEditNumericIdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents openDeviceWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents contextMenuToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents statusNetworkOverview1Column As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents deviceNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents locationNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents userLabelNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents inputSlotRangeNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents outputSlotRangeNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents controlGroupNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents commentsNetworkOverview1Column As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
