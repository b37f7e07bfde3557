<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DevicePresetsControl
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dpPanel = New System.Windows.Forms.Panel
        Me.dp4DataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.presetIDColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.presetNameColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dp3DataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.presetIDColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.presetNameColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dp2DataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.presetIDColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.presetNameColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dp1DataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.presetIDColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.presetNameColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dpClearButton = New System.Windows.Forms.Button
        Me.dpRecallButton = New System.Windows.Forms.Button
        Me.dpSaveButton = New System.Windows.Forms.Button
        Me.dpLabel = New System.Windows.Forms.Label
        Me.dpPanel.SuspendLayout()
        CType(Me.dp4DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dp3DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dp2DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dp1DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dpPanel
        '
        Me.dpPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dpPanel.Controls.Add(Me.dp4DataGridView)
        Me.dpPanel.Controls.Add(Me.dp3DataGridView)
        Me.dpPanel.Controls.Add(Me.dp2DataGridView)
        Me.dpPanel.Controls.Add(Me.dp1DataGridView)
        Me.dpPanel.Controls.Add(Me.dpClearButton)
        Me.dpPanel.Controls.Add(Me.dpRecallButton)
        Me.dpPanel.Controls.Add(Me.dpSaveButton)
        Me.dpPanel.Controls.Add(Me.dpLabel)
        Me.dpPanel.Location = New System.Drawing.Point(0, 0)
        Me.dpPanel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.dpPanel.Name = "dpPanel"
        Me.dpPanel.Size = New System.Drawing.Size(548, 149)
        Me.dpPanel.TabIndex = 73
        '
        'dp4DataGridView
        '
        Me.dp4DataGridView.AllowUserToAddRows = False
        Me.dp4DataGridView.AllowUserToDeleteRows = False
        Me.dp4DataGridView.AllowUserToResizeColumns = False
        Me.dp4DataGridView.AllowUserToResizeRows = False
        Me.dp4DataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dp4DataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.[Raised]
        Me.dp4DataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dp4DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dp4DataGridView.ColumnHeadersHeight = 33
        Me.dp4DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dp4DataGridView.ColumnHeadersVisible = False
        Me.dp4DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.presetIDColumn4, Me.presetNameColumn4})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp4DataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.dp4DataGridView.EnableHeadersVisualStyles = False
        Me.dp4DataGridView.GridColor = System.Drawing.Color.White
        Me.dp4DataGridView.Location = New System.Drawing.Point(407, 28)
        Me.dp4DataGridView.MultiSelect = False
        Me.dp4DataGridView.Name = "dp4DataGridView"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp4DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dp4DataGridView.RowHeadersVisible = False
        Me.dp4DataGridView.RowTemplate.Height = 20
        Me.dp4DataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dp4DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dp4DataGridView.Size = New System.Drawing.Size(125, 90)
        Me.dp4DataGridView.TabIndex = 13
        '
        'presetIDColumn4
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.presetIDColumn4.DefaultCellStyle = DataGridViewCellStyle4
        Me.presetIDColumn4.HeaderText = "#"
        Me.presetIDColumn4.MaxInputLength = 1
        Me.presetIDColumn4.Name = "presetIDColumn4"
        Me.presetIDColumn4.ReadOnly = True
        Me.presetIDColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetIDColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetIDColumn4.ToolTipText = "Preset Number"
        Me.presetIDColumn4.Width = 25
        '
        'presetNameColumn4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn4.DefaultCellStyle = DataGridViewCellStyle5
        Me.presetNameColumn4.HeaderText = "Preset Name"
        Me.presetNameColumn4.MaxInputLength = 16
        Me.presetNameColumn4.Name = "presetNameColumn4"
        Me.presetNameColumn4.ReadOnly = False
        Me.presetNameColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetNameColumn4.ToolTipText = "Preset Name - Click to edit text."
        '
        'dp3DataGridView
        '
        Me.dp3DataGridView.AllowUserToAddRows = False
        Me.dp3DataGridView.AllowUserToDeleteRows = False
        Me.dp3DataGridView.AllowUserToResizeColumns = False
        Me.dp3DataGridView.AllowUserToResizeRows = False
        Me.dp3DataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dp3DataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.[Raised]
        Me.dp3DataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dp3DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dp3DataGridView.ColumnHeadersHeight = 33
        Me.dp3DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dp3DataGridView.ColumnHeadersVisible = False
        Me.dp3DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.presetIDColumn3, Me.presetNameColumn3})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp3DataGridView.DefaultCellStyle = DataGridViewCellStyle7
        Me.dp3DataGridView.EnableHeadersVisualStyles = False
        Me.dp3DataGridView.GridColor = System.Drawing.Color.White
        Me.dp3DataGridView.Location = New System.Drawing.Point(277, 28)
        Me.dp3DataGridView.MultiSelect = False
        Me.dp3DataGridView.Name = "dp3DataGridView"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp3DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dp3DataGridView.RowHeadersVisible = False
        Me.dp3DataGridView.RowTemplate.Height = 20
        Me.dp3DataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dp3DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dp3DataGridView.Size = New System.Drawing.Size(125, 90)
        Me.dp3DataGridView.TabIndex = 12
        '
        'presetIDColumn3
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.presetIDColumn3.DefaultCellStyle = DataGridViewCellStyle9
        Me.presetIDColumn3.HeaderText = "#"
        Me.presetIDColumn3.MaxInputLength = 1
        Me.presetIDColumn3.Name = "presetIDColumn3"
        Me.presetIDColumn3.ReadOnly = True
        Me.presetIDColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetIDColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetIDColumn3.ToolTipText = "Preset Number"
        Me.presetIDColumn3.Width = 25
        '
        'presetNameColumn3
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn3.DefaultCellStyle = DataGridViewCellStyle10
        Me.presetNameColumn3.HeaderText = "Preset Name"
        Me.presetNameColumn3.MaxInputLength = 16
        Me.presetNameColumn3.Name = "presetNameColumn3"
        Me.presetNameColumn3.ReadOnly = False
        Me.presetNameColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetNameColumn3.ToolTipText = "Preset Name - Click to edit text."
        '
        'dp2DataGridView
        '
        Me.dp2DataGridView.AllowUserToAddRows = False
        Me.dp2DataGridView.AllowUserToDeleteRows = False
        Me.dp2DataGridView.AllowUserToResizeColumns = False
        Me.dp2DataGridView.AllowUserToResizeRows = False
        Me.dp2DataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dp2DataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.[Raised]
        Me.dp2DataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dp2DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dp2DataGridView.ColumnHeadersHeight = 33
        Me.dp2DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dp2DataGridView.ColumnHeadersVisible = False
        Me.dp2DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.presetIDColumn2, Me.presetNameColumn2})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp2DataGridView.DefaultCellStyle = DataGridViewCellStyle12
        Me.dp2DataGridView.EnableHeadersVisualStyles = False
        Me.dp2DataGridView.GridColor = System.Drawing.Color.White
        Me.dp2DataGridView.Location = New System.Drawing.Point(147, 28)
        Me.dp2DataGridView.MultiSelect = False
        Me.dp2DataGridView.Name = "dp2DataGridView"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp2DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dp2DataGridView.RowHeadersVisible = False
        Me.dp2DataGridView.RowTemplate.Height = 20
        Me.dp2DataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dp2DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dp2DataGridView.Size = New System.Drawing.Size(125, 90)
        Me.dp2DataGridView.TabIndex = 11
        '
        'presetIDColumn2
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.presetIDColumn2.DefaultCellStyle = DataGridViewCellStyle14
        Me.presetIDColumn2.HeaderText = "#"
        Me.presetIDColumn2.MaxInputLength = 1
        Me.presetIDColumn2.Name = "presetIDColumn2"
        Me.presetIDColumn2.ReadOnly = True
        Me.presetIDColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetIDColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetIDColumn2.ToolTipText = "Preset Number"
        Me.presetIDColumn2.Width = 25
        '
        'presetNameColumn2
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn2.DefaultCellStyle = DataGridViewCellStyle15
        Me.presetNameColumn2.HeaderText = "Preset Name"
        Me.presetNameColumn2.MaxInputLength = 16
        Me.presetNameColumn2.Name = "presetNameColumn2"
        Me.presetNameColumn2.ReadOnly = False
        Me.presetNameColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetNameColumn2.ToolTipText = "Preset Name - Click to edit text."
        '
        'dp1DataGridView
        '
        Me.dp1DataGridView.AllowUserToAddRows = False
        Me.dp1DataGridView.AllowUserToDeleteRows = False
        Me.dp1DataGridView.AllowUserToResizeColumns = False
        Me.dp1DataGridView.AllowUserToResizeRows = False
        Me.dp1DataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dp1DataGridView.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.[Raised]
        Me.dp1DataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.dp1DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dp1DataGridView.ColumnHeadersHeight = 33
        Me.dp1DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dp1DataGridView.ColumnHeadersVisible = False
        Me.dp1DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.presetIDColumn1, Me.presetNameColumn1})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp1DataGridView.DefaultCellStyle = DataGridViewCellStyle17
        Me.dp1DataGridView.EnableHeadersVisualStyles = False
        Me.dp1DataGridView.GridColor = System.Drawing.Color.White
        Me.dp1DataGridView.Location = New System.Drawing.Point(17, 28)
        Me.dp1DataGridView.MultiSelect = False
        Me.dp1DataGridView.Name = "dp1DataGridView"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dp1DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dp1DataGridView.RowHeadersVisible = False
        Me.dp1DataGridView.RowTemplate.Height = 20
        Me.dp1DataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dp1DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dp1DataGridView.Size = New System.Drawing.Size(125, 90)
        Me.dp1DataGridView.TabIndex = 10
        '
        'presetIDColumn1
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.presetIDColumn1.DefaultCellStyle = DataGridViewCellStyle19
        Me.presetIDColumn1.HeaderText = "#"
        Me.presetIDColumn1.MaxInputLength = 1
        Me.presetIDColumn1.Name = "presetIDColumn1"
        Me.presetIDColumn1.ReadOnly = True
        Me.presetIDColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetIDColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetIDColumn1.ToolTipText = "Preset Number"
        Me.presetIDColumn1.Width = 25
        '
        'presetNameColumn1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn1.DefaultCellStyle = DataGridViewCellStyle20
        Me.presetNameColumn1.HeaderText = "Preset Name"
        Me.presetNameColumn1.MaxInputLength = 16
        Me.presetNameColumn1.Name = "presetNameColumn1"
        Me.presetNameColumn1.ReadOnly = False
        Me.presetNameColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.presetNameColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.presetNameColumn1.ToolTipText = "Preset Name - Click to edit text."
        '
        'dpClearButton
        '
        Me.dpClearButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.dpClearButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpClearButton.Location = New System.Drawing.Point(349, 123)
        Me.dpClearButton.Name = "dpClearButton"
        Me.dpClearButton.Size = New System.Drawing.Size(75, 23)
        Me.dpClearButton.TabIndex = 9
        Me.dpClearButton.TabStop = False
        Me.dpClearButton.Text = "&Clear"
        Me.dpClearButton.UseVisualStyleBackColor = True
        '
        'dpRecallButton
        '
        Me.dpRecallButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.dpRecallButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpRecallButton.Location = New System.Drawing.Point(238, 123)
        Me.dpRecallButton.Name = "dpRecallButton"
        Me.dpRecallButton.Size = New System.Drawing.Size(75, 23)
        Me.dpRecallButton.TabIndex = 8
        Me.dpRecallButton.TabStop = False
        Me.dpRecallButton.Text = "&Recall"
        Me.dpRecallButton.UseVisualStyleBackColor = True
        '
        'dpSaveButton
        '
        Me.dpSaveButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.dpSaveButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpSaveButton.Location = New System.Drawing.Point(127, 123)
        Me.dpSaveButton.Name = "dpSaveButton"
        Me.dpSaveButton.Size = New System.Drawing.Size(75, 23)
        Me.dpSaveButton.TabIndex = 7
        Me.dpSaveButton.TabStop = False
        Me.dpSaveButton.Text = "&Save"
        Me.dpSaveButton.UseVisualStyleBackColor = True
        '
        'dpLabel
        '
        Me.dpLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.dpLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.dpLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpLabel.ForeColor = System.Drawing.Color.Black
        Me.dpLabel.Location = New System.Drawing.Point(212, 8)
        Me.dpLabel.Name = "dpLabel"
        Me.dpLabel.Size = New System.Drawing.Size(126, 20)
        Me.dpLabel.TabIndex = 2
        Me.dpLabel.Text = "Device Presets"
        Me.dpLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DevicePresetsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Controls.Add(Me.dpPanel)
        Me.Margin = New System.Windows.Forms.Padding(3, 3, 3, 27)
        Me.Name = "DevicePresetsControl"
        Me.Size = New System.Drawing.Size(548, 149)
        Me.dpPanel.ResumeLayout(False)
        CType(Me.dp4DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dp3DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dp2DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dp1DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dpPanel As System.Windows.Forms.Panel
    Friend WithEvents dp4DataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents presetIDColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents presetNameColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dp3DataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents presetIDColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents presetNameColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dp2DataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents presetIDColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents presetNameColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dp1DataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents presetIDColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents presetNameColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dpClearButton As System.Windows.Forms.Button
    Friend WithEvents dpRecallButton As System.Windows.Forms.Button
    Friend WithEvents dpSaveButton As System.Windows.Forms.Button
    Friend WithEvents dpLabel As System.Windows.Forms.Label

End Class
