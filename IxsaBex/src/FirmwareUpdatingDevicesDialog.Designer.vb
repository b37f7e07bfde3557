<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FirmwareUpdatingDevicesDialog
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me._Finish_Button = New System.Windows.Forms.Button
        Me._CancelWaiting_Button = New System.Windows.Forms.Button
        Me.CodeUpdateDevicesToUpdateBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NetworkManagerInterfaceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me._UpdatingDeviceLabel = New System.Windows.Forms.Label
        Me.NMIDeviceBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me._UpdatingProgressBar = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me._DeviceUpdateStatusLabel = New System.Windows.Forms.Label
        Me._PercentCompleteLabel = New System.Windows.Forms.Label
        Me._OverallProgressGroupBox = New System.Windows.Forms.GroupBox
        Me._OverallUpdateStatusLabel = New System.Windows.Forms.Label
        Me._OverallPercentCompleteLabel = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.CodeUpdateDevicesUpdatedBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CodeUpdateDevicesFailedBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me._ToBeUpdatedDataGridView = New System.Windows.Forms.DataGridView
        Me.LocationDeviceLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.CodeUpdateDevicesToUpdateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMIDeviceBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me._OverallProgressGroupBox.SuspendLayout()
        CType(Me.CodeUpdateDevicesUpdatedBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeUpdateDevicesFailedBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._ToBeUpdatedDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Finish_Button
        '
        Me._Finish_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._Finish_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._Finish_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._Finish_Button.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._Finish_Button.Location = New System.Drawing.Point(283, 471)
        Me._Finish_Button.Name = "_Finish_Button"
        Me._Finish_Button.Size = New System.Drawing.Size(100, 25)
        Me._Finish_Button.TabIndex = 0
        Me._Finish_Button.Text = "Close"
        '
        '_CancelWaiting_Button
        '
        Me._CancelWaiting_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me._CancelWaiting_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me._CancelWaiting_Button.Font = New System.Drawing.Font("Arial", 8.25!)
        Me._CancelWaiting_Button.Location = New System.Drawing.Point(118, 471)
        Me._CancelWaiting_Button.Name = "_CancelWaiting_Button"
        Me._CancelWaiting_Button.Size = New System.Drawing.Size(100, 25)
        Me._CancelWaiting_Button.TabIndex = 1
        Me._CancelWaiting_Button.Text = "Cancel Waiting"
        '
        'CodeUpdateDevicesToUpdateBindingSource
        '
        Me.CodeUpdateDevicesToUpdateBindingSource.DataMember = "CodeUpdateDevicesToUpdate"
        Me.CodeUpdateDevicesToUpdateBindingSource.DataSource = Me.NetworkManagerInterfaceBindingSource
        '
        'NetworkManagerInterfaceBindingSource
        '
        Me.NetworkManagerInterfaceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        '_UpdatingDeviceLabel
        '
        Me._UpdatingDeviceLabel.AutoSize = True
        Me._UpdatingDeviceLabel.Location = New System.Drawing.Point(4, 16)
        Me._UpdatingDeviceLabel.Name = "_UpdatingDeviceLabel"
        Me._UpdatingDeviceLabel.Size = New System.Drawing.Size(19, 14)
        Me._UpdatingDeviceLabel.TabIndex = 4
        Me._UpdatingDeviceLabel.Text = "---"
        '
        'NMIDeviceBindingSource
        '
        Me.NMIDeviceBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        '
        '_UpdatingProgressBar
        '
        Me._UpdatingProgressBar.Location = New System.Drawing.Point(7, 31)
        Me._UpdatingProgressBar.Name = "_UpdatingProgressBar"
        Me._UpdatingProgressBar.Size = New System.Drawing.Size(466, 23)
        Me._UpdatingProgressBar.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._DeviceUpdateStatusLabel)
        Me.GroupBox1.Controls.Add(Me._PercentCompleteLabel)
        Me.GroupBox1.Controls.Add(Me._UpdatingDeviceLabel)
        Me.GroupBox1.Controls.Add(Me._UpdatingProgressBar)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(479, 65)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "In Progress"
        '
        '_DeviceUpdateStatusLabel
        '
        Me._DeviceUpdateStatusLabel.AutoSize = True
        Me._DeviceUpdateStatusLabel.Location = New System.Drawing.Point(322, 16)
        Me._DeviceUpdateStatusLabel.MinimumSize = New System.Drawing.Size(150, 0)
        Me._DeviceUpdateStatusLabel.Name = "_DeviceUpdateStatusLabel"
        Me._DeviceUpdateStatusLabel.Size = New System.Drawing.Size(150, 14)
        Me._DeviceUpdateStatusLabel.TabIndex = 12
        Me._DeviceUpdateStatusLabel.Text = "---"
        Me._DeviceUpdateStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_PercentCompleteLabel
        '
        Me._PercentCompleteLabel.AutoSize = True
        Me._PercentCompleteLabel.Location = New System.Drawing.Point(222, 16)
        Me._PercentCompleteLabel.MinimumSize = New System.Drawing.Size(33, 0)
        Me._PercentCompleteLabel.Name = "_PercentCompleteLabel"
        Me._PercentCompleteLabel.Size = New System.Drawing.Size(35, 14)
        Me._PercentCompleteLabel.TabIndex = 9
        Me._PercentCompleteLabel.Text = "100%"
        Me._PercentCompleteLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_OverallProgressGroupBox
        '
        Me._OverallProgressGroupBox.Controls.Add(Me._OverallUpdateStatusLabel)
        Me._OverallProgressGroupBox.Controls.Add(Me._OverallPercentCompleteLabel)
        Me._OverallProgressGroupBox.Controls.Add(Me.ProgressBar1)
        Me._OverallProgressGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._OverallProgressGroupBox.ForeColor = System.Drawing.Color.Black
        Me._OverallProgressGroupBox.Location = New System.Drawing.Point(11, 387)
        Me._OverallProgressGroupBox.Name = "_OverallProgressGroupBox"
        Me._OverallProgressGroupBox.Size = New System.Drawing.Size(479, 65)
        Me._OverallProgressGroupBox.TabIndex = 10
        Me._OverallProgressGroupBox.TabStop = False
        Me._OverallProgressGroupBox.Text = "Overall Progress"
        '
        '_OverallUpdateStatusLabel
        '
        Me._OverallUpdateStatusLabel.AutoSize = True
        Me._OverallUpdateStatusLabel.Location = New System.Drawing.Point(323, 16)
        Me._OverallUpdateStatusLabel.MinimumSize = New System.Drawing.Size(150, 0)
        Me._OverallUpdateStatusLabel.Name = "_OverallUpdateStatusLabel"
        Me._OverallUpdateStatusLabel.Size = New System.Drawing.Size(150, 14)
        Me._OverallUpdateStatusLabel.TabIndex = 14
        Me._OverallUpdateStatusLabel.Text = "---"
        Me._OverallUpdateStatusLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_OverallPercentCompleteLabel
        '
        Me._OverallPercentCompleteLabel.AutoSize = True
        Me._OverallPercentCompleteLabel.Location = New System.Drawing.Point(222, 16)
        Me._OverallPercentCompleteLabel.MinimumSize = New System.Drawing.Size(33, 0)
        Me._OverallPercentCompleteLabel.Name = "_OverallPercentCompleteLabel"
        Me._OverallPercentCompleteLabel.Size = New System.Drawing.Size(35, 14)
        Me._OverallPercentCompleteLabel.TabIndex = 13
        Me._OverallPercentCompleteLabel.Text = "100%"
        Me._OverallPercentCompleteLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.NetworkManagerInterfaceBindingSource, "CodeUpdateTotalPercentComplete", True))
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 31)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(466, 23)
        Me.ProgressBar1.TabIndex = 5
        '
        'CodeUpdateDevicesUpdatedBindingSource
        '
        Me.CodeUpdateDevicesUpdatedBindingSource.DataMember = "CodeUpdateDevicesUpdated"
        Me.CodeUpdateDevicesUpdatedBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        'CodeUpdateDevicesFailedBindingSource
        '
        Me.CodeUpdateDevicesFailedBindingSource.DataMember = "CodeUpdateDevicesUpdateFailed"
        Me.CodeUpdateDevicesFailedBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface)
        '
        '_ToBeUpdatedDataGridView
        '
        Me._ToBeUpdatedDataGridView.AllowUserToAddRows = False
        Me._ToBeUpdatedDataGridView.AllowUserToDeleteRows = False
        Me._ToBeUpdatedDataGridView.AllowUserToResizeColumns = False
        Me._ToBeUpdatedDataGridView.AllowUserToResizeRows = False
        Me._ToBeUpdatedDataGridView.AutoGenerateColumns = False
        Me._ToBeUpdatedDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._ToBeUpdatedDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me._ToBeUpdatedDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._ToBeUpdatedDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me._ToBeUpdatedDataGridView.ColumnHeadersHeight = 35
        Me._ToBeUpdatedDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._ToBeUpdatedDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LocationDeviceLabelDataGridViewTextBoxColumn})
        Me._ToBeUpdatedDataGridView.DataSource = Me.CodeUpdateDevicesToUpdateBindingSource
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me._ToBeUpdatedDataGridView.DefaultCellStyle = DataGridViewCellStyle1
        Me._ToBeUpdatedDataGridView.EnableHeadersVisualStyles = False
        Me._ToBeUpdatedDataGridView.GridColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me._ToBeUpdatedDataGridView.Location = New System.Drawing.Point(11, 83)
        Me._ToBeUpdatedDataGridView.Name = "_ToBeUpdatedDataGridView"
        Me._ToBeUpdatedDataGridView.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._ToBeUpdatedDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me._ToBeUpdatedDataGridView.RowHeadersVisible = False
        Me._ToBeUpdatedDataGridView.RowTemplate.ReadOnly = True
        Me._ToBeUpdatedDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._ToBeUpdatedDataGridView.Size = New System.Drawing.Size(150, 295)
        Me._ToBeUpdatedDataGridView.TabIndex = 11
        '
        'LocationDeviceLabelDataGridViewTextBoxColumn
        '
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.DataPropertyName = "DeviceLabel"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.HeaderText = "Waiting Devices"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.Name = "LocationDeviceLabelDataGridViewTextBoxColumn"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.ReadOnly = True
        Me.LocationDeviceLabelDataGridViewTextBoxColumn.Width = 146
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.ColumnHeadersHeight = 35
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LocationDeviceLabelDataGridViewTextBoxColumn2})
        Me.DataGridView1.DataSource = Me.CodeUpdateDevicesUpdatedBindingSource
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.DataGridView1.Location = New System.Drawing.Point(175, 83)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.ReadOnly = True
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(150, 295)
        Me.DataGridView1.TabIndex = 12
        '
        'LocationDeviceLabelDataGridViewTextBoxColumn2
        '
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.DataPropertyName = "DeviceLabel"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle10
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.HeaderText = "Completed Devices"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.Name = "LocationDeviceLabelDataGridViewTextBoxColumn2"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.ReadOnly = True
        Me.LocationDeviceLabelDataGridViewTextBoxColumn2.Width = 146
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.AutoGenerateColumns = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridView2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView2.ColumnHeadersHeight = 35
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LocationDeviceLabelDataGridViewTextBoxColumn1})
        Me.DataGridView2.DataSource = Me.CodeUpdateDevicesFailedBindingSource
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView2.EnableHeadersVisualStyles = False
        Me.DataGridView2.GridColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.DataGridView2.Location = New System.Drawing.Point(339, 83)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.ReadOnly = True
        Me.DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView2.Size = New System.Drawing.Size(150, 295)
        Me.DataGridView2.TabIndex = 13
        '
        'LocationDeviceLabelDataGridViewTextBoxColumn1
        '
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.DataPropertyName = "DeviceLabel"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle13.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Red
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle13
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.HeaderText = "Failed Devices"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.Name = "LocationDeviceLabelDataGridViewTextBoxColumn1"
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.ReadOnly = True
        Me.LocationDeviceLabelDataGridViewTextBoxColumn1.Width = 146
        '
        'FirmwareUpdatingDevicesDialog
        '
        Me.AcceptButton = Me._Finish_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton = Me._Finish_Button
        Me.ClientSize = New System.Drawing.Size(501, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me._ToBeUpdatedDataGridView)
        Me.Controls.Add(Me._CancelWaiting_Button)
        Me.Controls.Add(Me._Finish_Button)
        Me.Controls.Add(Me._OverallProgressGroupBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FirmwareUpdatingDevicesDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Updating Devices"
        CType(Me.CodeUpdateDevicesToUpdateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetworkManagerInterfaceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMIDeviceBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me._OverallProgressGroupBox.ResumeLayout(False)
        Me._OverallProgressGroupBox.PerformLayout()
        CType(Me.CodeUpdateDevicesUpdatedBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CodeUpdateDevicesFailedBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ToBeUpdatedDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents _Finish_Button As System.Windows.Forms.Button
    Friend WithEvents _CancelWaiting_Button As System.Windows.Forms.Button
    Friend WithEvents NetworkManagerInterfaceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CodeUpdateDevicesToUpdateBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents _UpdatingDeviceLabel As System.Windows.Forms.Label
    Friend WithEvents NMIDeviceBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents _UpdatingProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents _PercentCompleteLabel As System.Windows.Forms.Label
    Friend WithEvents _OverallProgressGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CodeUpdateDevicesUpdatedBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CodeUpdateDevicesFailedBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents _DeviceUpdateStatusLabel As System.Windows.Forms.Label
    Friend WithEvents _OverallPercentCompleteLabel As System.Windows.Forms.Label
    Friend WithEvents _OverallUpdateStatusLabel As System.Windows.Forms.Label
    Friend WithEvents _ToBeUpdatedDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents LocationDeviceLabelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocationDeviceLabelDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocationDeviceLabelDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
