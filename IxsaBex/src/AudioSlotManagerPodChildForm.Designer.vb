<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AudioSlotManagerPodChildForm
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
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AudioSlotManagerPodChildForm))
        Me._ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.FileDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ViewSlotAssignmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSlotsAndRoutingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.outputsTableLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lineInputsWideTableLabel = New System.Windows.Forms.Label()
        Me._AudioChannelsHeaderLabel = New System.Windows.Forms.Label()
        Me._ioRoutingPanel = New System.Windows.Forms.Panel()
        Me._PossibleOutputChansDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.PotentialOutputDeviceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PotentialOutputChanIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PotentialOutputChanActiveColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me._PossibleInputChansDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me._slotAssignmentsPanel = New System.Windows.Forms.Panel()
        Me._AudioSlotOwnerListDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.AudioSlotColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceDeviceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceChanIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceChanNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NMIAudioSlotInfoListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMIAudioOutputChanListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NMIAudioInputChanListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PotentialInputDeviceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PotentialInputChanIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PotentialInputChanActiveColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.PotentialInputChanNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._ToolStrip.SuspendLayout()
        Me._ioRoutingPanel.SuspendLayout()
        CType(Me._PossibleOutputChansDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._PossibleInputChansDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._slotAssignmentsPanel.SuspendLayout()
        CType(Me._AudioSlotOwnerListDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMIAudioSlotInfoListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMIAudioOutputChanListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMIAudioInputChanListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_ToolStrip
        '
        Me._ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me._ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileDropDownButton, Me.ViewStripDropDownButton})
        Me._ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me._ToolStrip.Name = "_ToolStrip"
        Me._ToolStrip.ShowItemToolTips = False
        Me._ToolStrip.Size = New System.Drawing.Size(999, 25)
        Me._ToolStrip.TabIndex = 2
        Me._ToolStrip.Text = "ToolStrip"
        '
        'FileDropDownButton
        '
        Me.FileDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FileDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseWindowToolStripMenuItem})
        Me.FileDropDownButton.Image = CType(resources.GetObject("FileDropDownButton.Image"), System.Drawing.Image)
        Me.FileDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FileDropDownButton.Name = "FileDropDownButton"
        Me.FileDropDownButton.Size = New System.Drawing.Size(38, 22)
        Me.FileDropDownButton.Text = "File"
        '
        'CloseWindowToolStripMenuItem
        '
        Me.CloseWindowToolStripMenuItem.Name = "CloseWindowToolStripMenuItem"
        Me.CloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.CloseWindowToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'ViewStripDropDownButton
        '
        Me.ViewStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ViewStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewSlotAssignmentsToolStripMenuItem, Me.ViewSlotsAndRoutingToolStripMenuItem})
        Me.ViewStripDropDownButton.Image = CType(resources.GetObject("ViewStripDropDownButton.Image"), System.Drawing.Image)
        Me.ViewStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ViewStripDropDownButton.Name = "ViewStripDropDownButton"
        Me.ViewStripDropDownButton.Size = New System.Drawing.Size(45, 22)
        Me.ViewStripDropDownButton.Text = "View"
        '
        'ViewSlotAssignmentsToolStripMenuItem
        '
        Me.ViewSlotAssignmentsToolStripMenuItem.Name = "ViewSlotAssignmentsToolStripMenuItem"
        Me.ViewSlotAssignmentsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ViewSlotAssignmentsToolStripMenuItem.Text = "Slot Assignments"
        '
        'ViewSlotsAndRoutingToolStripMenuItem
        '
        Me.ViewSlotsAndRoutingToolStripMenuItem.Name = "ViewSlotsAndRoutingToolStripMenuItem"
        Me.ViewSlotsAndRoutingToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ViewSlotsAndRoutingToolStripMenuItem.Text = "Slots and Routing"
        '
        'outputsTableLabel
        '
        Me.outputsTableLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.outputsTableLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputsTableLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.outputsTableLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputsTableLabel.ForeColor = System.Drawing.Color.White
        Me.outputsTableLabel.Location = New System.Drawing.Point(396, 33)
        Me.outputsTableLabel.Name = "outputsTableLabel"
        Me.outputsTableLabel.Size = New System.Drawing.Size(211, 33)
        Me.outputsTableLabel.TabIndex = 56
        Me.outputsTableLabel.Text = "Outputs Using Slot #"
        Me.outputsTableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(371, 33)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Pro64 Network Slot Assignments"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lineInputsWideTableLabel
        '
        Me.lineInputsWideTableLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.lineInputsWideTableLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lineInputsWideTableLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lineInputsWideTableLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lineInputsWideTableLabel.ForeColor = System.Drawing.Color.White
        Me.lineInputsWideTableLabel.Location = New System.Drawing.Point(5, 33)
        Me.lineInputsWideTableLabel.Name = "lineInputsWideTableLabel"
        Me.lineInputsWideTableLabel.Size = New System.Drawing.Size(386, 33)
        Me.lineInputsWideTableLabel.TabIndex = 58
        Me.lineInputsWideTableLabel.Text = "Inputs Assigned to Slot #"
        Me.lineInputsWideTableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_AudioChannelsHeaderLabel
        '
        Me._AudioChannelsHeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me._AudioChannelsHeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._AudioChannelsHeaderLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AudioChannelsHeaderLabel.ForeColor = System.Drawing.Color.Black
        Me._AudioChannelsHeaderLabel.Location = New System.Drawing.Point(5, 0)
        Me._AudioChannelsHeaderLabel.Name = "_AudioChannelsHeaderLabel"
        Me._AudioChannelsHeaderLabel.Size = New System.Drawing.Size(602, 33)
        Me._AudioChannelsHeaderLabel.TabIndex = 60
        Me._AudioChannelsHeaderLabel.Text = "Input/Output Routing"
        Me._AudioChannelsHeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_ioRoutingPanel
        '
        Me._ioRoutingPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._ioRoutingPanel.Controls.Add(Me._AudioChannelsHeaderLabel)
        Me._ioRoutingPanel.Controls.Add(Me.lineInputsWideTableLabel)
        Me._ioRoutingPanel.Controls.Add(Me._PossibleOutputChansDataGridView)
        Me._ioRoutingPanel.Controls.Add(Me._PossibleInputChansDataGridView)
        Me._ioRoutingPanel.Controls.Add(Me.outputsTableLabel)
        Me._ioRoutingPanel.Location = New System.Drawing.Point(386, 28)
        Me._ioRoutingPanel.Name = "_ioRoutingPanel"
        Me._ioRoutingPanel.Size = New System.Drawing.Size(612, 603)
        Me._ioRoutingPanel.TabIndex = 61
        Me._ioRoutingPanel.Visible = False
        '
        '_PossibleOutputChansDataGridView
        '
        Me._PossibleOutputChansDataGridView.AllowUserToAddRows = False
        Me._PossibleOutputChansDataGridView.AllowUserToDeleteRows = False
        Me._PossibleOutputChansDataGridView.AllowUserToResizeColumns = False
        Me._PossibleOutputChansDataGridView.AllowUserToResizeRows = False
        Me._PossibleOutputChansDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._PossibleOutputChansDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._PossibleOutputChansDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me._PossibleOutputChansDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.Color.Black
        Me._PossibleOutputChansDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me._PossibleOutputChansDataGridView.ColumnHeadersHeight = 33
        Me._PossibleOutputChansDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._PossibleOutputChansDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PotentialOutputDeviceColumn, Me.PotentialOutputChanIdColumn, Me.PotentialOutputChanActiveColumn})
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle45.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle45.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle45.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle45.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._PossibleOutputChansDataGridView.DefaultCellStyle = DataGridViewCellStyle45
        Me._PossibleOutputChansDataGridView.EnableHeadersVisualStyles = False
        Me._PossibleOutputChansDataGridView.GridColor = System.Drawing.Color.White
        Me._PossibleOutputChansDataGridView.Location = New System.Drawing.Point(396, 66)
        Me._PossibleOutputChansDataGridView.Name = "_PossibleOutputChansDataGridView"
        Me._PossibleOutputChansDataGridView.RowHeadersVisible = False
        Me._PossibleOutputChansDataGridView.RowTemplate.Height = 20
        Me._PossibleOutputChansDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me._PossibleOutputChansDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._PossibleOutputChansDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me._PossibleOutputChansDataGridView.Size = New System.Drawing.Size(211, 532)
        Me._PossibleOutputChansDataGridView.TabIndex = 55
        Me._PossibleOutputChansDataGridView.VirtualMode = True
        '
        'PotentialOutputDeviceColumn
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialOutputDeviceColumn.DefaultCellStyle = DataGridViewCellStyle41
        Me.PotentialOutputDeviceColumn.HeaderText = "Device"
        Me.PotentialOutputDeviceColumn.MinimumWidth = 65
        Me.PotentialOutputDeviceColumn.Name = "PotentialOutputDeviceColumn"
        Me.PotentialOutputDeviceColumn.ReadOnly = True
        '
        'PotentialOutputChanIdColumn
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.PotentialOutputChanIdColumn.DefaultCellStyle = DataGridViewCellStyle46
        Me.PotentialOutputChanIdColumn.HeaderText = "Ch"
        Me.PotentialOutputChanIdColumn.MaxInputLength = 0
        Me.PotentialOutputChanIdColumn.Name = "PotentialOutputChanIdColumn"
        Me.PotentialOutputChanIdColumn.ReadOnly = True
        Me.PotentialOutputChanIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialOutputChanIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PotentialOutputChanIdColumn.ToolTipText = "6416Y2 channel"
        Me.PotentialOutputChanIdColumn.Width = 40
        '
        'PotentialOutputChanActiveColumn
        '
        Me.PotentialOutputChanActiveColumn.HeaderText = "Active"
        Me.PotentialOutputChanActiveColumn.Name = "PotentialOutputChanActiveColumn"
        Me.PotentialOutputChanActiveColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialOutputChanActiveColumn.Width = 70
        Me.PotentialOutputChanActiveColumn.LEDOnColor = IxsaBexConstants.deviceDetailsAudioOutActiveColor
        Me.PotentialOutputChanActiveColumn.LEDOffColor = System.Drawing.Color.LightGray
        Me.PotentialOutputChanActiveColumn.LEDDisabledColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
        Me.PotentialOutputChanActiveColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.PotentialOutputChanActiveColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        '
        '_PossibleInputChansDataGridView
        '
        Me._PossibleInputChansDataGridView.AllowUserToAddRows = False
        Me._PossibleInputChansDataGridView.AllowUserToDeleteRows = False
        Me._PossibleInputChansDataGridView.AllowUserToResizeColumns = False
        Me._PossibleInputChansDataGridView.AllowUserToResizeRows = False
        Me._PossibleInputChansDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._PossibleInputChansDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._PossibleInputChansDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me._PossibleInputChansDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle44.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle44.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.Color.Black
        Me._PossibleInputChansDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle44
        Me._PossibleInputChansDataGridView.ColumnHeadersHeight = 33
        Me._PossibleInputChansDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._PossibleInputChansDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PotentialInputDeviceColumn, Me.PotentialInputChanIdColumn, Me.PotentialInputChanActiveColumn, Me.PotentialInputChanNameColumn})
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle42.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._PossibleInputChansDataGridView.DefaultCellStyle = DataGridViewCellStyle42
        Me._PossibleInputChansDataGridView.EnableHeadersVisualStyles = False
        Me._PossibleInputChansDataGridView.GridColor = System.Drawing.Color.White
        Me._PossibleInputChansDataGridView.Location = New System.Drawing.Point(5, 66)
        Me._PossibleInputChansDataGridView.Name = "_PossibleInputChansDataGridView"
        Me._PossibleInputChansDataGridView.RowHeadersVisible = False
        Me._PossibleInputChansDataGridView.RowTemplate.Height = 20
        Me._PossibleInputChansDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me._PossibleInputChansDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._PossibleInputChansDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me._PossibleInputChansDataGridView.Size = New System.Drawing.Size(386, 532)
        Me._PossibleInputChansDataGridView.TabIndex = 57
        Me._PossibleInputChansDataGridView.VirtualMode = True
        '
        '_slotAssignmentsPanel
        '
        Me._slotAssignmentsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._slotAssignmentsPanel.Controls.Add(Me._AudioSlotOwnerListDataGridView)
        Me._slotAssignmentsPanel.Controls.Add(Me.Label1)
        Me._slotAssignmentsPanel.Location = New System.Drawing.Point(0, 28)
        Me._slotAssignmentsPanel.Name = "_slotAssignmentsPanel"
        Me._slotAssignmentsPanel.Size = New System.Drawing.Size(381, 603)
        Me._slotAssignmentsPanel.TabIndex = 62
        '
        '_AudioSlotOwnerListDataGridView
        '
        Me._AudioSlotOwnerListDataGridView.AllowUserToAddRows = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToDeleteRows = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToResizeColumns = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToResizeRows = False
        Me._AudioSlotOwnerListDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._AudioSlotOwnerListDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle47.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle47.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle47
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersHeight = 33
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._AudioSlotOwnerListDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AudioSlotColumn, Me.SourceDeviceColumn, Me.SourceChanIdColumn, Me.SourceChanNameColumn})
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle43.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me._AudioSlotOwnerListDataGridView.DefaultCellStyle = DataGridViewCellStyle43
        Me._AudioSlotOwnerListDataGridView.EnableHeadersVisualStyles = False
        Me._AudioSlotOwnerListDataGridView.GridColor = System.Drawing.Color.White
        Me._AudioSlotOwnerListDataGridView.Location = New System.Drawing.Point(5, 33)
        Me._AudioSlotOwnerListDataGridView.MultiSelect = False
        Me._AudioSlotOwnerListDataGridView.Name = "_AudioSlotOwnerListDataGridView"
        Me._AudioSlotOwnerListDataGridView.ReadOnly = True
        Me._AudioSlotOwnerListDataGridView.RowHeadersVisible = False
        Me._AudioSlotOwnerListDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._AudioSlotOwnerListDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me._AudioSlotOwnerListDataGridView.Size = New System.Drawing.Size(371, 565)
        Me._AudioSlotOwnerListDataGridView.TabIndex = 1
        Me._AudioSlotOwnerListDataGridView.VirtualMode = True
        '
        'AudioSlotColumn
        '
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.Silver
        Me.AudioSlotColumn.DefaultCellStyle = DataGridViewCellStyle48
        Me.AudioSlotColumn.HeaderText = "Slot"
        Me.AudioSlotColumn.Name = "AudioSlotColumn"
        Me.AudioSlotColumn.ReadOnly = True
        Me.AudioSlotColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.AudioSlotColumn.Width = 35
        '
        'SourceDeviceColumn
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle39.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SourceDeviceColumn.DefaultCellStyle = DataGridViewCellStyle39
        Me.SourceDeviceColumn.HeaderText = "Device"
        Me.SourceDeviceColumn.MinimumWidth = 65
        Me.SourceDeviceColumn.Name = "SourceDeviceColumn"
        Me.SourceDeviceColumn.ReadOnly = True
        Me.SourceDeviceColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SourceChanIdColumn
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SourceChanIdColumn.DefaultCellStyle = DataGridViewCellStyle35
        Me.SourceChanIdColumn.HeaderText = "Ch"
        Me.SourceChanIdColumn.Name = "SourceChanIdColumn"
        Me.SourceChanIdColumn.ReadOnly = True
        Me.SourceChanIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SourceChanIdColumn.Width = 40
        '
        'SourceChanNameColumn
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SourceChanNameColumn.DefaultCellStyle = DataGridViewCellStyle36
        Me.SourceChanNameColumn.HeaderText = "Channel Name"
        Me.SourceChanNameColumn.Name = "SourceChanNameColumn"
        Me.SourceChanNameColumn.ReadOnly = True
        Me.SourceChanNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SourceChanNameColumn.Width = 175
        '
        'NMIAudioSlotInfoListBindingSource
        '
        Me.NMIAudioSlotInfoListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIAudioSlotInfoList)
        '
        'NMIAudioOutputChanListBindingSource
        '
        Me.NMIAudioOutputChanListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIAudioOutputChanList)
        '
        'NMIAudioInputChanListBindingSource
        '
        Me.NMIAudioInputChanListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIAudioInputChanList)
        '
        'PotentialInputDeviceColumn
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialInputDeviceColumn.DefaultCellStyle = DataGridViewCellStyle37
        Me.PotentialInputDeviceColumn.HeaderText = "Device"
        Me.PotentialInputDeviceColumn.MinimumWidth = 65
        Me.PotentialInputDeviceColumn.Name = "PotentialInputDeviceColumn"
        Me.PotentialInputDeviceColumn.ReadOnly = True
        '
        'PotentialInputChanIdColumn
        '
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.PotentialInputChanIdColumn.DefaultCellStyle = DataGridViewCellStyle49
        Me.PotentialInputChanIdColumn.HeaderText = "Ch"
        Me.PotentialInputChanIdColumn.MaxInputLength = 0
        Me.PotentialInputChanIdColumn.Name = "PotentialInputChanIdColumn"
        Me.PotentialInputChanIdColumn.ReadOnly = True
        Me.PotentialInputChanIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialInputChanIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PotentialInputChanIdColumn.ToolTipText = "Device Channel ID"
        Me.PotentialInputChanIdColumn.Width = 40
        '
        'PotentialInputChanActiveColumn
        '
        Me.PotentialInputChanActiveColumn.HeaderText = "Active"
        Me.PotentialInputChanActiveColumn.Name = "PotentialInputChanActiveColumn"
        Me.PotentialInputChanActiveColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialInputChanActiveColumn.Width = 50
        Me.PotentialInputChanActiveColumn.LEDOnColor = IxsaBexConstants.deviceDetailsAudioInActiveColor
        Me.PotentialInputChanActiveColumn.LEDOffColor = System.Drawing.Color.LightGray
        Me.PotentialInputChanActiveColumn.LEDDisabledColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
        Me.PotentialInputChanActiveColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.PotentialInputChanActiveColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        '
        'PotentialInputChanNameColumn
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialInputChanNameColumn.DefaultCellStyle = DataGridViewCellStyle38
        Me.PotentialInputChanNameColumn.HeaderText = "Channel Name"
        Me.PotentialInputChanNameColumn.MaxInputLength = 16
        Me.PotentialInputChanNameColumn.Name = "PotentialInputChanNameColumn"
        Me.PotentialInputChanNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PotentialInputChanNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PotentialInputChanNameColumn.ToolTipText = "CHANNEL NAME - Click to edit text."
        Me.PotentialInputChanNameColumn.Width = 195
        '
        'AudioSlotManagerPodChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(999, 631)
        Me.Controls.Add(Me._ioRoutingPanel)
        Me.Controls.Add(Me._ToolStrip)
        Me.Controls.Add(Me._slotAssignmentsPanel)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Location = New System.Drawing.Point(45, 75)
        Me.MaximizeBox = False
        Me.Name = "AudioSlotManagerPodChildForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Audio Slot Manager"
        Me._ToolStrip.ResumeLayout(False)
        Me._ToolStrip.PerformLayout()
        Me._ioRoutingPanel.ResumeLayout(False)
        CType(Me._PossibleOutputChansDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._PossibleInputChansDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me._slotAssignmentsPanel.ResumeLayout(False)
        CType(Me._AudioSlotOwnerListDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMIAudioSlotInfoListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMIAudioOutputChanListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMIAudioInputChanListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _AudioSlotOwnerListDataGridView As NetworkManagerDataGridView
    Friend WithEvents NMIAudioSlotInfoListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents _ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents FileDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NMIAudioInputChanListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NMIAudioOutputChanListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents _PossibleOutputChansDataGridView As NetworkManagerDataGridView
    Friend WithEvents outputsTableLabel As System.Windows.Forms.Label
    Friend WithEvents _PossibleInputChansDataGridView As NetworkManagerDataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lineInputsWideTableLabel As System.Windows.Forms.Label
    Friend WithEvents _AudioChannelsHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents _ioRoutingPanel As System.Windows.Forms.Panel
    Friend WithEvents _slotAssignmentsPanel As System.Windows.Forms.Panel
    Friend WithEvents ViewStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ViewSlotAssignmentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSlotsAndRoutingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PotentialOutputDeviceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PotentialOutputChanIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PotentialOutputChanActiveColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents AudioSlotColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceDeviceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceChanIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceChanNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PotentialInputDeviceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PotentialInputChanIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PotentialInputChanActiveColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents PotentialInputChanNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
