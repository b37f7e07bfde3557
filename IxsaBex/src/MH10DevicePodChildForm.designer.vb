<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MH10DevicePodChildForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MH10DevicePodChildForm))
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MH10OverviewPanel = New System.Windows.Forms.Panel()
        Me.MH10PortsPanel = New System.Windows.Forms.Panel()
        Me.MH10PortsLabel = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel3 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel4 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel5 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel6 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel9 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MH10PortStatusLabel10 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MH10UserLabelTextBox = New System.Windows.Forms.TextBox()
        Me.MH10PortLabel = New System.Windows.Forms.Label()
        Me.MH10IDLabel = New System.Windows.Forms.Label()
        Me.NMIDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NetworkManagerInterfaceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MH10MenuToolStrip = New System.Windows.Forms.ToolStrip()
        Me.MH10FileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MH10PrintDeviceInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10ExportDeviceInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MH10CloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10EditToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MH10UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MH10CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10FillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10ClearTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10ViewToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MH10OverviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10PortNamesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10ToolsToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MH10ManualModeConfigurationABCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MH10PortNamesPanel = New System.Windows.Forms.Panel()
        Me.MH10PortNamesDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.portIDMH10Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.portNameMH10Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NMIMergerPortListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.MH10StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.MH10ActiveStatusToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MH10OverviewPanel.SuspendLayout
        Me.MH10PortsPanel.SuspendLayout
        CType(Me.NMIDeviceBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.NetworkManagerInterfaceBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        Me.MH10MenuToolStrip.SuspendLayout
        Me.MH10PortNamesPanel.SuspendLayout
        CType(Me.MH10PortNamesDataGridView,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.NMIMergerPortListBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        Me.MH10StatusStrip.SuspendLayout
        Me.SuspendLayout
        '
        'MH10OverviewPanel
        '
        Me.MH10OverviewPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.MH10OverviewPanel.Controls.Add(Me.MH10PortsPanel)
        Me.MH10OverviewPanel.Controls.Add(Me.MH10UserLabelTextBox)
        Me.MH10OverviewPanel.Controls.Add(Me.MH10PortLabel)
        Me.MH10OverviewPanel.Controls.Add(Me.MH10IDLabel)
        Me.MH10OverviewPanel.Location = New System.Drawing.Point(0, 27)
        Me.MH10OverviewPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.MH10OverviewPanel.Name = "MH10OverviewPanel"
        Me.MH10OverviewPanel.Size = New System.Drawing.Size(213, 250)
        Me.MH10OverviewPanel.TabIndex = 0
        '
        'MH10PortsPanel
        '
        Me.MH10PortsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(179,Byte),Integer), CType(CType(163,Byte),Integer), CType(CType(137,Byte),Integer))
        Me.MH10PortsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortsLabel)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel8)
        Me.MH10PortsPanel.Controls.Add(Me.Label7)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel1)
        Me.MH10PortsPanel.Controls.Add(Me.Label1)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel2)
        Me.MH10PortsPanel.Controls.Add(Me.Label2)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel3)
        Me.MH10PortsPanel.Controls.Add(Me.Label3)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel4)
        Me.MH10PortsPanel.Controls.Add(Me.Label4)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel5)
        Me.MH10PortsPanel.Controls.Add(Me.Label5)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel6)
        Me.MH10PortsPanel.Controls.Add(Me.Label6)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel7)
        Me.MH10PortsPanel.Controls.Add(Me.Label8)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel9)
        Me.MH10PortsPanel.Controls.Add(Me.Label9)
        Me.MH10PortsPanel.Controls.Add(Me.MH10PortStatusLabel10)
        Me.MH10PortsPanel.Controls.Add(Me.Label10)
        Me.MH10PortsPanel.Location = New System.Drawing.Point(10, 79)
        Me.MH10PortsPanel.Name = "MH10PortsPanel"
        Me.MH10PortsPanel.Size = New System.Drawing.Size(193, 63)
        Me.MH10PortsPanel.TabIndex = 9
        '
        'MH10PortsLabel
        '
        Me.MH10PortsLabel.AutoSize = true
        Me.MH10PortsLabel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10PortsLabel.ForeColor = System.Drawing.Color.White
        Me.MH10PortsLabel.Location = New System.Drawing.Point(3, 7)
        Me.MH10PortsLabel.Name = "MH10PortsLabel"
        Me.MH10PortsLabel.Size = New System.Drawing.Size(36, 15)
        Me.MH10PortsLabel.TabIndex = 58
        Me.MH10PortsLabel.Text = "Ports"
        Me.MH10PortsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MH10PortStatusLabel8
        '
        Me.MH10PortStatusLabel8.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel8.Location = New System.Drawing.Point(132, 40)
        Me.MH10PortStatusLabel8.Name = "MH10PortStatusLabel8"
        Me.MH10PortStatusLabel8.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel8.TabIndex = 40
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(114, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 14)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "7"
        '
        'MH10PortStatusLabel1
        '
        Me.MH10PortStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel1.ForeColor = System.Drawing.Color.Black
        Me.MH10PortStatusLabel1.Location = New System.Drawing.Point(6, 40)
        Me.MH10PortStatusLabel1.Name = "MH10PortStatusLabel1"
        Me.MH10PortStatusLabel1.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel1.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 14)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "1"
        '
        'MH10PortStatusLabel2
        '
        Me.MH10PortStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel2.Location = New System.Drawing.Point(23, 40)
        Me.MH10PortStatusLabel2.Name = "MH10PortStatusLabel2"
        Me.MH10PortStatusLabel2.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel2.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(23, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 14)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "2"
        '
        'MH10PortStatusLabel3
        '
        Me.MH10PortStatusLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel3.Location = New System.Drawing.Point(42, 40)
        Me.MH10PortStatusLabel3.Name = "MH10PortStatusLabel3"
        Me.MH10PortStatusLabel3.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel3.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(42, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 14)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "3"
        '
        'MH10PortStatusLabel4
        '
        Me.MH10PortStatusLabel4.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel4.Location = New System.Drawing.Point(60, 40)
        Me.MH10PortStatusLabel4.Name = "MH10PortStatusLabel4"
        Me.MH10PortStatusLabel4.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel4.TabIndex = 36
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(60, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 14)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "4"
        '
        'MH10PortStatusLabel5
        '
        Me.MH10PortStatusLabel5.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel5.Location = New System.Drawing.Point(78, 40)
        Me.MH10PortStatusLabel5.Name = "MH10PortStatusLabel5"
        Me.MH10PortStatusLabel5.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel5.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(77, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 14)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "5"
        '
        'MH10PortStatusLabel6
        '
        Me.MH10PortStatusLabel6.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel6.Location = New System.Drawing.Point(96, 40)
        Me.MH10PortStatusLabel6.Name = "MH10PortStatusLabel6"
        Me.MH10PortStatusLabel6.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel6.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(95, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 14)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "6"
        '
        'MH10PortStatusLabel7
        '
        Me.MH10PortStatusLabel7.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel7.Location = New System.Drawing.Point(114, 40)
        Me.MH10PortStatusLabel7.Name = "MH10PortStatusLabel7"
        Me.MH10PortStatusLabel7.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel7.TabIndex = 39
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(131, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 14)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "8"
        '
        'MH10PortStatusLabel9
        '
        Me.MH10PortStatusLabel9.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel9.Location = New System.Drawing.Point(150, 40)
        Me.MH10PortStatusLabel9.Name = "MH10PortStatusLabel9"
        Me.MH10PortStatusLabel9.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel9.TabIndex = 41
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(149, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 14)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "9"
        '
        'MH10PortStatusLabel10
        '
        Me.MH10PortStatusLabel10.BackColor = System.Drawing.Color.Transparent
        Me.MH10PortStatusLabel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MH10PortStatusLabel10.Location = New System.Drawing.Point(168, 40)
        Me.MH10PortStatusLabel10.Name = "MH10PortStatusLabel10"
        Me.MH10PortStatusLabel10.Size = New System.Drawing.Size(10, 10)
        Me.MH10PortStatusLabel10.TabIndex = 42
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(163, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 14)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "10"
        '
        'MH10UserLabelTextBox
        '
        Me.MH10UserLabelTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.MH10UserLabelTextBox.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10UserLabelTextBox.Location = New System.Drawing.Point(10, 50)
        Me.MH10UserLabelTextBox.MaxLength = 16
        Me.MH10UserLabelTextBox.Name = "MH10UserLabelTextBox"
        Me.MH10UserLabelTextBox.Size = New System.Drawing.Size(193, 21)
        Me.MH10UserLabelTextBox.TabIndex = 2
        Me.MH10UserLabelTextBox.Text = "User Label"
        '
        'MH10PortLabel
        '
        Me.MH10PortLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.MH10PortLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MH10PortLabel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10PortLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MH10PortLabel.Location = New System.Drawing.Point(10, 150)
        Me.MH10PortLabel.Name = "MH10PortLabel"
        Me.MH10PortLabel.Size = New System.Drawing.Size(193, 23)
        Me.MH10PortLabel.TabIndex = 10
        Me.MH10PortLabel.Text = "Auto Mode"
        Me.MH10PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MH10IDLabel
        '
        Me.MH10IDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MH10IDLabel.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10IDLabel.Location = New System.Drawing.Point(10, 19)
        Me.MH10IDLabel.Name = "MH10IDLabel"
        Me.MH10IDLabel.Size = New System.Drawing.Size(193, 23)
        Me.MH10IDLabel.TabIndex = 63
        Me.MH10IDLabel.Text = "Label1"
        Me.MH10IDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NMIDeviceBindingSource
        '
        Me.NMIDeviceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        '
        'NetworkManagerInterfaceBindingSource
        '
        Me.NetworkManagerInterfaceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        'MH10MenuToolStrip
        '
        Me.MH10MenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10MenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MH10MenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10FileToolStripDropDownButton, Me.MH10EditToolStripDropDownButton, Me.MH10ViewToolStripDropDownButton, Me.MH10ToolsToolStripDropDownButton})
        Me.MH10MenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.MH10MenuToolStrip.Name = "MH10MenuToolStrip"
        Me.MH10MenuToolStrip.Size = New System.Drawing.Size(216, 25)
        Me.MH10MenuToolStrip.TabIndex = 57
        '
        'MH10FileToolStripDropDownButton
        '
        Me.MH10FileToolStripDropDownButton.AutoToolTip = false
        Me.MH10FileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10FileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10PrintDeviceInfoToolStripMenuItem, Me.MH10PrintPreviewToolStripMenuItem, Me.MH10ExportDeviceInfoToolStripMenuItem, Me.ToolStripSeparator1, Me.MH10CloseWindowToolStripMenuItem})
        Me.MH10FileToolStripDropDownButton.Image = CType(resources.GetObject("MH10FileToolStripDropDownButton.Image"),System.Drawing.Image)
        Me.MH10FileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MH10FileToolStripDropDownButton.Name = "MH10FileToolStripDropDownButton"
        Me.MH10FileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.MH10FileToolStripDropDownButton.Text = "File"
        '
        'MH10PrintDeviceInfoToolStripMenuItem
        '
        Me.MH10PrintDeviceInfoToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10PrintDeviceInfoToolStripMenuItem.Name = "MH10PrintDeviceInfoToolStripMenuItem"
        Me.MH10PrintDeviceInfoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MH10PrintDeviceInfoToolStripMenuItem.Text = "Print Device Info..."
        '
        'MH10PrintPreviewToolStripMenuItem
        '
        Me.MH10PrintPreviewToolStripMenuItem.Name = "MH10PrintPreviewToolStripMenuItem"
        Me.MH10PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MH10PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'MH10ExportDeviceInfoToolStripMenuItem
        '
        Me.MH10ExportDeviceInfoToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10ExportDeviceInfoToolStripMenuItem.Enabled = false
        Me.MH10ExportDeviceInfoToolStripMenuItem.Name = "MH10ExportDeviceInfoToolStripMenuItem"
        Me.MH10ExportDeviceInfoToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MH10ExportDeviceInfoToolStripMenuItem.Text = "Export Device Info..."
        Me.MH10ExportDeviceInfoToolStripMenuItem.Visible = false
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'MH10CloseWindowToolStripMenuItem
        '
        Me.MH10CloseWindowToolStripMenuItem.Name = "MH10CloseWindowToolStripMenuItem"
        Me.MH10CloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W),System.Windows.Forms.Keys)
        Me.MH10CloseWindowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.MH10CloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'MH10EditToolStripDropDownButton
        '
        Me.MH10EditToolStripDropDownButton.AutoToolTip = false
        Me.MH10EditToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10EditToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10UndoToolStripMenuItem, Me.MH10RedoToolStripMenuItem, Me.ToolStripSeparator2, Me.MH10CutToolStripMenuItem, Me.MH10CopyToolStripMenuItem, Me.MH10PasteToolStripMenuItem, Me.MH10FillToolStripMenuItem, Me.MH10ClearTextToolStripMenuItem})
        Me.MH10EditToolStripDropDownButton.Image = CType(resources.GetObject("MH10EditToolStripDropDownButton.Image"),System.Drawing.Image)
        Me.MH10EditToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MH10EditToolStripDropDownButton.Name = "MH10EditToolStripDropDownButton"
        Me.MH10EditToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.MH10EditToolStripDropDownButton.Text = "Edit"
        '
        'MH10UndoToolStripMenuItem
        '
        Me.MH10UndoToolStripMenuItem.Name = "MH10UndoToolStripMenuItem"
        Me.MH10UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z),System.Windows.Forms.Keys)
        Me.MH10UndoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10UndoToolStripMenuItem.Text = "Undo"
        '
        'MH10RedoToolStripMenuItem
        '
        Me.MH10RedoToolStripMenuItem.Enabled = false
        Me.MH10RedoToolStripMenuItem.Name = "MH10RedoToolStripMenuItem"
        Me.MH10RedoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Z),System.Windows.Forms.Keys)
        Me.MH10RedoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10RedoToolStripMenuItem.Text = "Redo"
        Me.MH10RedoToolStripMenuItem.Visible = false
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(168, 6)
        '
        'MH10CutToolStripMenuItem
        '
        Me.MH10CutToolStripMenuItem.Name = "MH10CutToolStripMenuItem"
        Me.MH10CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X),System.Windows.Forms.Keys)
        Me.MH10CutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10CutToolStripMenuItem.Text = "Cut"
        '
        'MH10CopyToolStripMenuItem
        '
        Me.MH10CopyToolStripMenuItem.Name = "MH10CopyToolStripMenuItem"
        Me.MH10CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C),System.Windows.Forms.Keys)
        Me.MH10CopyToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10CopyToolStripMenuItem.Text = "Copy"
        '
        'MH10PasteToolStripMenuItem
        '
        Me.MH10PasteToolStripMenuItem.Name = "MH10PasteToolStripMenuItem"
        Me.MH10PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V),System.Windows.Forms.Keys)
        Me.MH10PasteToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10PasteToolStripMenuItem.Text = "Paste"
        '
        'MH10FillToolStripMenuItem
        '
        Me.MH10FillToolStripMenuItem.Enabled = false
        Me.MH10FillToolStripMenuItem.Name = "MH10FillToolStripMenuItem"
        Me.MH10FillToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10FillToolStripMenuItem.Text = "Fill..."
        Me.MH10FillToolStripMenuItem.Visible = false
        '
        'MH10ClearTextToolStripMenuItem
        '
        Me.MH10ClearTextToolStripMenuItem.Enabled = false
        Me.MH10ClearTextToolStripMenuItem.Name = "MH10ClearTextToolStripMenuItem"
        Me.MH10ClearTextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.MH10ClearTextToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MH10ClearTextToolStripMenuItem.Text = "Clear Text"
        '
        'MH10ViewToolStripDropDownButton
        '
        Me.MH10ViewToolStripDropDownButton.AutoToolTip = false
        Me.MH10ViewToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10ViewToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10OverviewToolStripMenuItem, Me.MH10PortNamesToolStripMenuItem})
        Me.MH10ViewToolStripDropDownButton.Image = CType(resources.GetObject("MH10ViewToolStripDropDownButton.Image"),System.Drawing.Image)
        Me.MH10ViewToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MH10ViewToolStripDropDownButton.Name = "MH10ViewToolStripDropDownButton"
        Me.MH10ViewToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.MH10ViewToolStripDropDownButton.Text = "View"
        '
        'MH10OverviewToolStripMenuItem
        '
        Me.MH10OverviewToolStripMenuItem.Name = "MH10OverviewToolStripMenuItem"
        Me.MH10OverviewToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.MH10OverviewToolStripMenuItem.Text = "Device Overview"
        '
        'MH10PortNamesToolStripMenuItem
        '
        Me.MH10PortNamesToolStripMenuItem.CheckOnClick = true
        Me.MH10PortNamesToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10PortNamesToolStripMenuItem.Name = "MH10PortNamesToolStripMenuItem"
        Me.MH10PortNamesToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.MH10PortNamesToolStripMenuItem.Text = "Port Names"
        '
        'MH10ToolsToolStripDropDownButton
        '
        Me.MH10ToolsToolStripDropDownButton.AutoToolTip = false
        Me.MH10ToolsToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.MH10ToolsToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10ManualModeConfigurationABCToolStripMenuItem, Me.ToolStripSeparator3, Me.MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem})
        Me.MH10ToolsToolStripDropDownButton.Enabled = true
        Me.MH10ToolsToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MH10ToolsToolStripDropDownButton.Name = "MH10ToolsToolStripDropDownButton"
        Me.MH10ToolsToolStripDropDownButton.Size = New System.Drawing.Size(46, 22)
        Me.MH10ToolsToolStripDropDownButton.Text = "Tools"
        Me.MH10ToolsToolStripDropDownButton.Visible = true
        '
        'MH10ManualModeConfigurationABCToolStripMenuItem
        '
        Me.MH10ManualModeConfigurationABCToolStripMenuItem.Enabled = false
        Me.MH10ManualModeConfigurationABCToolStripMenuItem.Name = "MH10ManualModeConfigurationABCToolStripMenuItem"
        Me.MH10ManualModeConfigurationABCToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.MH10ManualModeConfigurationABCToolStripMenuItem.Text = "Manual Mode Configuration A,B,C"
        Me.MH10ManualModeConfigurationABCToolStripMenuItem.Visible = false
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(248, 6)
        Me.ToolStripSeparator3.Visible = false
        '
        'MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem
        '
        Me.MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Name = "MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem"
        Me.MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Text = "Restore Default Hardware Settings"
        '
        'MH10PortNamesPanel
        '
        Me.MH10PortNamesPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217,Byte),Integer), CType(CType(217,Byte),Integer), CType(CType(217,Byte),Integer))
        Me.MH10PortNamesPanel.Controls.Add(Me.MH10PortNamesDataGridView)
        Me.MH10PortNamesPanel.Location = New System.Drawing.Point(216, 27)
        Me.MH10PortNamesPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.MH10PortNamesPanel.Name = "MH10PortNamesPanel"
        Me.MH10PortNamesPanel.Size = New System.Drawing.Size(170, 250)
        Me.MH10PortNamesPanel.TabIndex = 1
        Me.MH10PortNamesPanel.Visible = false
        '
        'MH10PortNamesDataGridView
        '
        Me.MH10PortNamesDataGridView.AllowUserToAddRows = false
        Me.MH10PortNamesDataGridView.AllowUserToDeleteRows = false
        Me.MH10PortNamesDataGridView.AllowUserToResizeColumns = false
        Me.MH10PortNamesDataGridView.AllowUserToResizeRows = false
        Me.MH10PortNamesDataGridView.AutoGenerateColumns = false
        Me.MH10PortNamesDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217,Byte),Integer), CType(CType(217,Byte),Integer), CType(CType(217,Byte),Integer))
        Me.MH10PortNamesDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MH10PortNamesDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MH10PortNamesDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.MH10PortNamesDataGridView.ColumnHeadersHeight = 33
        Me.MH10PortNamesDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.MH10PortNamesDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.portIDMH10Column, Me.portNameMH10Column})
        Me.MH10PortNamesDataGridView.DataSource = Me.NMIMergerPortListBindingSource
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245,Byte),Integer), CType(CType(232,Byte),Integer), CType(CType(208,Byte),Integer))
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MH10PortNamesDataGridView.DefaultCellStyle = DataGridViewCellStyle23
        Me.MH10PortNamesDataGridView.EnableHeadersVisualStyles = false
        Me.MH10PortNamesDataGridView.GridColor = System.Drawing.Color.White
        Me.MH10PortNamesDataGridView.Location = New System.Drawing.Point(3, 3)
        Me.MH10PortNamesDataGridView.Name = "MH10PortNamesDataGridView"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MH10PortNamesDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.MH10PortNamesDataGridView.RowHeadersVisible = false
        Me.MH10PortNamesDataGridView.RowTemplate.Height = 20
        Me.MH10PortNamesDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.MH10PortNamesDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MH10PortNamesDataGridView.Size = New System.Drawing.Size(165, 248)
        Me.MH10PortNamesDataGridView.TabIndex = 0
        '
        'portIDMH10Column
        '
        Me.portIDMH10Column.DataPropertyName = "Id"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.portIDMH10Column.DefaultCellStyle = DataGridViewCellStyle21
        Me.portIDMH10Column.HeaderText = "#"
        Me.portIDMH10Column.MaxInputLength = 0
        Me.portIDMH10Column.Name = "portIDMH10Column"
        Me.portIDMH10Column.ReadOnly = true
        Me.portIDMH10Column.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.portIDMH10Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.portIDMH10Column.Width = 35
        '
        'portNameMH10Column
        '
        Me.portNameMH10Column.DataPropertyName = "Label"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.portNameMH10Column.DefaultCellStyle = DataGridViewCellStyle22
        Me.portNameMH10Column.HeaderText = "Port Name"
        Me.portNameMH10Column.MaxInputLength = 16
        Me.portNameMH10Column.Name = "portNameMH10Column"
        Me.portNameMH10Column.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.portNameMH10Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.portNameMH10Column.ToolTipText = "Port Name - Click to edit text."
        Me.portNameMH10Column.Width = 125
        '
        'NMIMergerPortListBindingSource
        '
        Me.NMIMergerPortListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIMergerPortList)
        '
        'MH10StatusStrip
        '
        Me.MH10StatusStrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.MH10StatusStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MH10StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MH10ActiveStatusToolStripStatusLabel})
        Me.MH10StatusStrip.Location = New System.Drawing.Point(0, 280)
        Me.MH10StatusStrip.Name = "MH10StatusStrip"
        Me.MH10StatusStrip.ShowItemToolTips = true
        Me.MH10StatusStrip.Size = New System.Drawing.Size(216, 23)
        Me.MH10StatusStrip.SizingGrip = false
        Me.MH10StatusStrip.TabIndex = 72
        Me.MH10StatusStrip.Text = "StatusStrip"
        '
        'MH10ActiveStatusToolStripStatusLabel
        '
        Me.MH10ActiveStatusToolStripStatusLabel.AutoSize = false
        Me.MH10ActiveStatusToolStripStatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(209,Byte),Integer), CType(CType(211,Byte),Integer), CType(CType(212,Byte),Integer))
        Me.MH10ActiveStatusToolStripStatusLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MH10ActiveStatusToolStripStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.MH10ActiveStatusToolStripStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.MH10ActiveStatusToolStripStatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MH10ActiveStatusToolStripStatusLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MH10ActiveStatusToolStripStatusLabel.Name = "MH10ActiveStatusToolStripStatusLabel"
        Me.MH10ActiveStatusToolStripStatusLabel.Size = New System.Drawing.Size(36, 18)
        '
        'MH10DevicePodChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = true
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(158,Byte),Integer), CType(CType(180,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(216, 303)
        Me.Controls.Add(Me.MH10StatusStrip)
        Me.Controls.Add(Me.MH10PortNamesPanel)
        Me.Controls.Add(Me.MH10MenuToolStrip)
        Me.Controls.Add(Me.MH10OverviewPanel)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NMIDeviceBindingSource, "DeviceLabel", true))
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = false
        Me.Name = "MH10DevicePodChildForm"
        Me.ShowIcon = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "MH10"
        Me.MH10OverviewPanel.ResumeLayout(false)
        Me.MH10OverviewPanel.PerformLayout
        Me.MH10PortsPanel.ResumeLayout(false)
        Me.MH10PortsPanel.PerformLayout
        CType(Me.NMIDeviceBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.NetworkManagerInterfaceBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        Me.MH10MenuToolStrip.ResumeLayout(false)
        Me.MH10MenuToolStrip.PerformLayout
        Me.MH10PortNamesPanel.ResumeLayout(false)
        CType(Me.MH10PortNamesDataGridView,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.NMIMergerPortListBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        Me.MH10StatusStrip.ResumeLayout(false)
        Me.MH10StatusStrip.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents MH10OverviewPanel As System.Windows.Forms.Panel
    Friend WithEvents MH10UserLabelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel8 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel4 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel9 As System.Windows.Forms.Label
    Friend WithEvents MH10PortStatusLabel10 As System.Windows.Forms.Label
    Friend WithEvents MH10MenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MH10FileToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MH10ExportDeviceInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10PrintDeviceInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10CloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10PortsPanel As System.Windows.Forms.Panel
    Friend WithEvents MH10PortsLabel As System.Windows.Forms.Label
    Friend WithEvents MH10ToolsToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MH10ManualModeConfigurationABCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10PortNamesPanel As System.Windows.Forms.Panel
    Friend WithEvents MH10PortNamesDataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents MH10ViewToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MH10PortNamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents MH10ActiveStatusToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MH10EditToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MH10UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MH10CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10FillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10ClearTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MH10PortLabel As System.Windows.Forms.Label
    Friend WithEvents MH10IDLabel As System.Windows.Forms.Label
    Friend WithEvents MH10PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkManagerInterfaceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMIDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMIMergerPortListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents MH10OverviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents portIDMH10Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents portNameMH10Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
