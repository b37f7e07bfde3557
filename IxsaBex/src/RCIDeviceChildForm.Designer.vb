<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RCIDeviceChildForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RCIDeviceChildForm))
        Me.RCIOverviewPanel = New System.Windows.Forms.Panel()
        Me.RCIPortLabel = New System.Windows.Forms.Label()
        Me.RCIIDLabel = New System.Windows.Forms.Label()
        Me.RCIDividerLabel = New System.Windows.Forms.Label()
        Me.RCIMCSSyncOffRadioButton = New System.Windows.Forms.RadioButton()
        Me.RCIMCSyncOnRadioButton = New System.Windows.Forms.RadioButton()
        Me.RCIMCSSyncLabel = New System.Windows.Forms.Label()
        Me.RCIOutputChannelsLabel = New System.Windows.Forms.Label()
        Me.RCIUserLabelTextBox = New System.Windows.Forms.TextBox()
        Me.NetworkManagerInterfaceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RCIMenuToolStrip = New System.Windows.Forms.ToolStrip()
        Me.RCIFileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RCIPrintDeviceInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIPrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIExportDeviceInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RCICloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIEditToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RCIUndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIRedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RCICutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCICopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIClearTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIToolsToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.RCIStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.RCIActiveStatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NMIDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RCIOutputChannelsComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.RCIControlGroupComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RCIOverviewPanel.SuspendLayout()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RCIMenuToolStrip.SuspendLayout()
        Me.RCIStatusStrip.SuspendLayout()
        CType(Me.NMIDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RCIOverviewPanel
        '
        Me.RCIOverviewPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIOverviewPanel.Controls.Add(Me.RCIPortLabel)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIIDLabel)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIOutputChannelsComboBox)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIDividerLabel)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIMCSSyncOffRadioButton)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIMCSyncOnRadioButton)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIMCSSyncLabel)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIOutputChannelsLabel)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIControlGroupComboBox)
        Me.RCIOverviewPanel.Controls.Add(Me.RCIUserLabelTextBox)
        Me.RCIOverviewPanel.Location = New System.Drawing.Point(0, 27)
        Me.RCIOverviewPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.RCIOverviewPanel.Name = "RCIOverviewPanel"
        Me.RCIOverviewPanel.Size = New System.Drawing.Size(213, 213)
        Me.RCIOverviewPanel.TabIndex = 55
        '
        'RCIPortLabel
        '
        Me.RCIPortLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIPortLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RCIPortLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIPortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RCIPortLabel.Location = New System.Drawing.Point(10, 176)
        Me.RCIPortLabel.Name = "RCIPortLabel"
        Me.RCIPortLabel.Size = New System.Drawing.Size(193, 23)
        Me.RCIPortLabel.TabIndex = 33
        Me.RCIPortLabel.Text = "Auto Mode"
        Me.RCIPortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RCIIDLabel
        '
        Me.RCIIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RCIIDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIIDLabel.Location = New System.Drawing.Point(10, 19)
        Me.RCIIDLabel.Name = "RCIIDLabel"
        Me.RCIIDLabel.Size = New System.Drawing.Size(193, 23)
        Me.RCIIDLabel.TabIndex = 62
        Me.RCIIDLabel.Text = "Label1"
        Me.RCIIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RCIDividerLabel
        '
        Me.RCIDividerLabel.BackColor = System.Drawing.Color.Silver
        Me.RCIDividerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RCIDividerLabel.Location = New System.Drawing.Point(100, 88)
        Me.RCIDividerLabel.Name = "RCIDividerLabel"
        Me.RCIDividerLabel.Size = New System.Drawing.Size(2, 50)
        Me.RCIDividerLabel.TabIndex = 32
        '
        'RCIMCSSyncOffRadioButton
        '
        Me.RCIMCSSyncOffRadioButton.AutoSize = True
        Me.RCIMCSSyncOffRadioButton.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RCIMCSSyncOffRadioButton.Location = New System.Drawing.Point(164, 108)
        Me.RCIMCSSyncOffRadioButton.Name = "RCIMCSSyncOffRadioButton"
        Me.RCIMCSSyncOffRadioButton.Size = New System.Drawing.Size(39, 17)
        Me.RCIMCSSyncOffRadioButton.TabIndex = 5
        Me.RCIMCSSyncOffRadioButton.Text = "Off"
        Me.RCIMCSSyncOffRadioButton.UseVisualStyleBackColor = True
        '
        'RCIMCSyncOnRadioButton
        '
        Me.RCIMCSyncOnRadioButton.AutoSize = True
        Me.RCIMCSyncOnRadioButton.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RCIMCSyncOnRadioButton.Checked = True
        Me.RCIMCSyncOnRadioButton.Location = New System.Drawing.Point(119, 108)
        Me.RCIMCSyncOnRadioButton.Name = "RCIMCSyncOnRadioButton"
        Me.RCIMCSyncOnRadioButton.Size = New System.Drawing.Size(39, 17)
        Me.RCIMCSyncOnRadioButton.TabIndex = 4
        Me.RCIMCSyncOnRadioButton.TabStop = True
        Me.RCIMCSyncOnRadioButton.Text = "On"
        Me.RCIMCSyncOnRadioButton.UseVisualStyleBackColor = True
        '
        'RCIMCSSyncLabel
        '
        Me.RCIMCSSyncLabel.AutoSize = True
        Me.RCIMCSSyncLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIMCSSyncLabel.Location = New System.Drawing.Point(130, 88)
        Me.RCIMCSSyncLabel.Name = "RCIMCSSyncLabel"
        Me.RCIMCSSyncLabel.Size = New System.Drawing.Size(62, 15)
        Me.RCIMCSSyncLabel.TabIndex = 29
        Me.RCIMCSSyncLabel.Text = "MCS Sync"
        '
        'RCIOutputChannelsLabel
        '
        Me.RCIOutputChannelsLabel.AutoSize = True
        Me.RCIOutputChannelsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIOutputChannelsLabel.Location = New System.Drawing.Point(12, 88)
        Me.RCIOutputChannelsLabel.Name = "RCIOutputChannelsLabel"
        Me.RCIOutputChannelsLabel.Size = New System.Drawing.Size(71, 15)
        Me.RCIOutputChannelsLabel.TabIndex = 28
        Me.RCIOutputChannelsLabel.Text = "Monitor Slot"
        '
        'RCIUserLabelTextBox
        '
        Me.RCIUserLabelTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIUserLabelTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIUserLabelTextBox.Location = New System.Drawing.Point(10, 50)
        Me.RCIUserLabelTextBox.Name = "RCIUserLabelTextBox"
        Me.RCIUserLabelTextBox.Size = New System.Drawing.Size(193, 21)
        Me.RCIUserLabelTextBox.TabIndex = 2
        Me.RCIUserLabelTextBox.Text = "User Label"
        '
        'NetworkManagerInterfaceBindingSource
        '
        Me.NetworkManagerInterfaceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        'RCIMenuToolStrip
        '
        Me.RCIMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RCIMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RCIFileToolStripDropDownButton, Me.RCIEditToolStripDropDownButton, Me.RCIToolsToolStripDropDownButton})
        Me.RCIMenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.RCIMenuToolStrip.Name = "RCIMenuToolStrip"
        Me.RCIMenuToolStrip.Size = New System.Drawing.Size(215, 25)
        Me.RCIMenuToolStrip.TabIndex = 1
        '
        'RCIFileToolStripDropDownButton
        '
        Me.RCIFileToolStripDropDownButton.AutoToolTip = False
        Me.RCIFileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RCIFileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RCIPrintDeviceInfoToolStripMenuItem, Me.RCIPrintPreviewToolStripMenuItem, Me.RCIExportDeviceInfoToolStripMenuItem, Me.ToolStripSeparator1, Me.RCICloseWindowToolStripMenuItem})
        Me.RCIFileToolStripDropDownButton.Image = CType(resources.GetObject("RCIFileToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.RCIFileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RCIFileToolStripDropDownButton.Name = "RCIFileToolStripDropDownButton"
        Me.RCIFileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.RCIFileToolStripDropDownButton.Text = "File"
        '
        'RCIPrintDeviceInfoToolStripMenuItem
        '
        Me.RCIPrintDeviceInfoToolStripMenuItem.Name = "RCIPrintDeviceInfoToolStripMenuItem"
        Me.RCIPrintDeviceInfoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RCIPrintDeviceInfoToolStripMenuItem.Text = "Print Device Info..."
        '
        'RCIPrintPreviewToolStripMenuItem
        '
        Me.RCIPrintPreviewToolStripMenuItem.Name = "RCIPrintPreviewToolStripMenuItem"
        Me.RCIPrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RCIPrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'RCIExportDeviceInfoToolStripMenuItem
        '
        Me.RCIExportDeviceInfoToolStripMenuItem.Enabled = False
        Me.RCIExportDeviceInfoToolStripMenuItem.Name = "RCIExportDeviceInfoToolStripMenuItem"
        Me.RCIExportDeviceInfoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RCIExportDeviceInfoToolStripMenuItem.Text = "Export Device Info..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'RCICloseWindowToolStripMenuItem
        '
        Me.RCICloseWindowToolStripMenuItem.Name = "RCICloseWindowToolStripMenuItem"
        Me.RCICloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.RCICloseWindowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RCICloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'RCIEditToolStripDropDownButton
        '
        Me.RCIEditToolStripDropDownButton.AutoToolTip = False
        Me.RCIEditToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RCIEditToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RCIUndoToolStripMenuItem, Me.RCIRedoToolStripMenuItem, Me.ToolStripSeparator2, Me.RCICutToolStripMenuItem, Me.RCICopyToolStripMenuItem, Me.RCIPasteToolStripMenuItem, Me.RCIFillToolStripMenuItem, Me.RCIClearTextToolStripMenuItem})
        Me.RCIEditToolStripDropDownButton.Image = CType(resources.GetObject("RCIEditToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.RCIEditToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RCIEditToolStripDropDownButton.Name = "RCIEditToolStripDropDownButton"
        Me.RCIEditToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.RCIEditToolStripDropDownButton.Text = "Edit"
        '
        'RCIUndoToolStripMenuItem
        '
        Me.RCIUndoToolStripMenuItem.Name = "RCIUndoToolStripMenuItem"
        Me.RCIUndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.RCIUndoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCIUndoToolStripMenuItem.Text = "Undo"
        '
        'RCIRedoToolStripMenuItem
        '
        Me.RCIRedoToolStripMenuItem.Enabled = False
        Me.RCIRedoToolStripMenuItem.Name = "RCIRedoToolStripMenuItem"
        Me.RCIRedoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.RCIRedoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCIRedoToolStripMenuItem.Text = "Redo"
        Me.RCIRedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(168, 6)
        '
        'RCICutToolStripMenuItem
        '
        Me.RCICutToolStripMenuItem.Name = "RCICutToolStripMenuItem"
        Me.RCICutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.RCICutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCICutToolStripMenuItem.Text = "Cut"
        '
        'RCICopyToolStripMenuItem
        '
        Me.RCICopyToolStripMenuItem.Name = "RCICopyToolStripMenuItem"
        Me.RCICopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.RCICopyToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCICopyToolStripMenuItem.Text = "Copy"
        '
        'RCIPasteToolStripMenuItem
        '
        Me.RCIPasteToolStripMenuItem.Name = "RCIPasteToolStripMenuItem"
        Me.RCIPasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.RCIPasteToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCIPasteToolStripMenuItem.Text = "Paste"
        '
        'RCIFillToolStripMenuItem
        '
        Me.RCIFillToolStripMenuItem.Enabled = False
        Me.RCIFillToolStripMenuItem.Name = "RCIFillToolStripMenuItem"
        Me.RCIFillToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCIFillToolStripMenuItem.Text = "Fill..."
        Me.RCIFillToolStripMenuItem.Visible = False
        '
        'RCIClearTextToolStripMenuItem
        '
        Me.RCIClearTextToolStripMenuItem.Enabled = False
        Me.RCIClearTextToolStripMenuItem.Name = "RCIClearTextToolStripMenuItem"
        Me.RCIClearTextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.RCIClearTextToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RCIClearTextToolStripMenuItem.Text = "Clear Text"
        '
        'RCIToolsToolStripDropDownButton
        '
        Me.RCIToolsToolStripDropDownButton.AutoToolTip = False
        Me.RCIToolsToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RCIToolsToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem})
        Me.RCIToolsToolStripDropDownButton.Enabled = True
        Me.RCIToolsToolStripDropDownButton.Image = CType(resources.GetObject("RCIToolsToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.RCIToolsToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RCIToolsToolStripDropDownButton.Name = "RCIToolsToolStripDropDownButton"
        Me.RCIToolsToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.RCIToolsToolStripDropDownButton.Text = "Tools"
        Me.RCIToolsToolStripDropDownButton.Visible = True
        '
        'RCIStatusStrip
        '
        Me.RCIStatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIStatusStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RCIActiveStatusToolStripStatusLabel})
        Me.RCIStatusStrip.Location = New System.Drawing.Point(0, 244)
        Me.RCIStatusStrip.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.RCIStatusStrip.Name = "RCIStatusStrip"
        Me.RCIStatusStrip.Size = New System.Drawing.Size(215, 23)
        Me.RCIStatusStrip.SizingGrip = False
        Me.RCIStatusStrip.TabIndex = 73
        Me.RCIStatusStrip.Text = "StatusStrip"
        '
        'RCIActiveStatusToolStripStatusLabel
        '
        Me.RCIActiveStatusToolStripStatusLabel.AutoSize = False
        Me.RCIActiveStatusToolStripStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIActiveStatusToolStripStatusLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RCIActiveStatusToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.RCIActiveStatusToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.RCIActiveStatusToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RCIActiveStatusToolStripStatusLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RCIActiveStatusToolStripStatusLabel.Name = "RCIActiveStatusToolStripStatusLabel"
        Me.RCIActiveStatusToolStripStatusLabel.Size = New System.Drawing.Size(36, 18)
        '
        'NMIDeviceBindingSource
        '
        Me.NMIDeviceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        '
        'RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem
        '
        Me.RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Name = "RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem"
        Me.RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Text = "Restore Default Hardware Settings"
        '
        'RCIOutputChannelsComboBox
        '
        Me.RCIOutputChannelsComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.RCIOutputChannelsComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RCIOutputChannelsComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIOutputChannelsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RCIOutputChannelsComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RCIOutputChannelsComboBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIOutputChannelsComboBox.Location = New System.Drawing.Point(21, 105)
        Me.RCIOutputChannelsComboBox.MaxDropDownItems = 16
        Me.RCIOutputChannelsComboBox.Name = "RCIOutputChannelsComboBox"
        Me.RCIOutputChannelsComboBox.Size = New System.Drawing.Size(53, 22)
        Me.RCIOutputChannelsComboBox.TabIndex = 3
        '
        'RCIControlGroupComboBox
        '
        Me.RCIControlGroupComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.RCIControlGroupComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RCIControlGroupComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RCIControlGroupComboBox.DropDownHeight = 115
        Me.RCIControlGroupComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RCIControlGroupComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RCIControlGroupComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCIControlGroupComboBox.FormattingEnabled = True
        Me.RCIControlGroupComboBox.IntegralHeight = False
        Me.RCIControlGroupComboBox.Items.AddRange(New Object() {"Control Group 1", "Control Group 2", "Control Group 3", "Control Group 4", "Control Group Off"})
        Me.RCIControlGroupComboBox.Location = New System.Drawing.Point(10, 147)
        Me.RCIControlGroupComboBox.MaxDropDownItems = 4
        Me.RCIControlGroupComboBox.Name = "RCIControlGroupComboBox"
        Me.RCIControlGroupComboBox.Size = New System.Drawing.Size(193, 23)
        Me.RCIControlGroupComboBox.TabIndex = 6
        '
        'RCIDeviceChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(215, 267)
        Me.Controls.Add(Me.RCIStatusStrip)
        Me.Controls.Add(Me.RCIMenuToolStrip)
        Me.Controls.Add(Me.RCIOverviewPanel)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NMIDeviceBindingSource, "DeviceLabel", True))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "RCIDeviceChildForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "RCI"
        Me.RCIOverviewPanel.ResumeLayout(False)
        Me.RCIOverviewPanel.PerformLayout()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RCIMenuToolStrip.ResumeLayout(False)
        Me.RCIMenuToolStrip.PerformLayout()
        Me.RCIStatusStrip.ResumeLayout(False)
        Me.RCIStatusStrip.PerformLayout()
        CType(Me.NMIDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RCIOverviewPanel As System.Windows.Forms.Panel
    Friend WithEvents RCIUserLabelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RCIControlGroupComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents RCIMenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents RCIToolsToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RCIFileToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RCIPrintDeviceInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIMCSSyncOffRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RCIMCSyncOnRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RCIMCSSyncLabel As System.Windows.Forms.Label
    Friend WithEvents RCIOutputChannelsLabel As System.Windows.Forms.Label
    Friend WithEvents RCIDividerLabel As Label
    Friend WithEvents RCIStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents RCIActiveStatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RCIExportDeviceInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RCICloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIEditToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents RCIUndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIRedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCICutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCICopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIClearTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RCIPortLabel As System.Windows.Forms.Label
    Friend WithEvents RCIIDLabel As System.Windows.Forms.Label
    Friend WithEvents RCIOutputChannelsComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents RCIPrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NMIDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NetworkManagerInterfaceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RCIFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
