<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceAudioOutputsControl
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.outputsTableLabel = New System.Windows.Forms.Label()
        Me.outputsPanel = New System.Windows.Forms.Panel()
        Me.outputsDataGridView = New IxsaBex.NetworkManagerDataGridView()
        Me.channelIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.channelActiveFlagColumn = New Pro64CustomControls.DGV_LEDBoxColumn()
        Me.anetSlotIdColumn = New Pro64CustomControls.DGV_AudioOutSlotSelectionComboBoxColumn()
        Me.channelGainColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.outputsPanel.SuspendLayout()
        CType(Me.outputsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'outputsTableLabel
        '
        Me.outputsTableLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.outputsTableLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.outputsTableLabel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.outputsTableLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputsTableLabel.ForeColor = System.Drawing.Color.White
        Me.outputsTableLabel.Location = New System.Drawing.Point(0, 0)
        Me.outputsTableLabel.Name = "outputsTableLabel"
        Me.outputsTableLabel.Size = New System.Drawing.Size(371, 23)
        Me.outputsTableLabel.TabIndex = 54
        Me.outputsTableLabel.Text = "Outputs from Network"
        Me.outputsTableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'outputsPanel
        '
        Me.outputsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.outputsPanel.Controls.Add(Me.outputsDataGridView)
        Me.outputsPanel.Controls.Add(Me.outputsTableLabel)
        Me.outputsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.outputsPanel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.outputsPanel.Location = New System.Drawing.Point(0, 0)
        Me.outputsPanel.Name = "outputsPanel"
        Me.outputsPanel.Size = New System.Drawing.Size(371, 386)
        Me.outputsPanel.TabIndex = 55
        '
        'outputsDataGridView
        '
        Me.outputsDataGridView.AllowUserToAddRows = False
        Me.outputsDataGridView.AllowUserToDeleteRows = False
        Me.outputsDataGridView.AllowUserToResizeColumns = False
        Me.outputsDataGridView.AllowUserToResizeRows = False
        Me.outputsDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.outputsDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.outputsDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.outputsDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.outputsDataGridView.ColumnHeadersHeight = 33
        Me.outputsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.outputsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.channelIDColumn, Me.channelActiveFlagColumn, Me.anetSlotIdColumn, Me.channelGainColumn})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.outputsDataGridView.DefaultCellStyle = DataGridViewCellStyle4
        Me.outputsDataGridView.EnableHeadersVisualStyles = False
        Me.outputsDataGridView.GridColor = System.Drawing.Color.White
        Me.outputsDataGridView.Location = New System.Drawing.Point(0, 23)
        Me.outputsDataGridView.Name = "outputsDataGridView"
        Me.outputsDataGridView.RowHeadersVisible = False
        Me.outputsDataGridView.RowTemplate.Height = 20
        Me.outputsDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.outputsDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.outputsDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.outputsDataGridView.Size = New System.Drawing.Size(371, 362)
        Me.outputsDataGridView.TabIndex = 55
        Me.outputsDataGridView.VirtualMode = True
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
        Me.channelActiveFlagColumn.LEDOnColor = IxsaBexConstants.deviceDetailsAudioOutActiveColor
        Me.channelActiveFlagColumn.LEDOffColor = Me.outputsDataGridView.BackgroundColor
        Me.channelActiveFlagColumn.LEDDisabledColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
        Me.channelActiveFlagColumn.LEDEnabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorEnabled
        Me.channelActiveFlagColumn.LEDDisabledBorderColor = IxsaBexConstants.deviceDetailsBooleanBoxBorderColorDisabled
        Me.channelActiveFlagColumn.Name = "channelActiveFlagColumn"
        Me.channelActiveFlagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelActiveFlagColumn.Width = 50
        '
        'anetSlotIdColumn
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.anetSlotIdColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.anetSlotIdColumn.HeaderText = "Slot / Source"
        Me.anetSlotIdColumn.Name = "anetSlotIdColumn"
        Me.anetSlotIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.anetSlotIdColumn.ToolTipText = "Network slot the output plays"
        Me.anetSlotIdColumn.Width = 230
        '
        'channelGainColumn
        '
        Me.channelGainColumn.HeaderText = "Gain (dB)"
        Me.channelGainColumn.MaxInputLength = 5
        Me.channelGainColumn.Name = "channelGainColumn"
        Me.channelGainColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.channelGainColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.channelGainColumn.ToolTipText = "Output Gain - Click to edit."
        Me.channelGainColumn.Width = 50
        '
        'DeviceAudioOutputsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.outputsPanel)
        Me.Name = "DeviceAudioOutputsControl"
        Me.Size = New System.Drawing.Size(371, 386)
        Me.outputsPanel.ResumeLayout(False)
        CType(Me.outputsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents outputsTableLabel As System.Windows.Forms.Label
    Friend WithEvents outputsPanel As System.Windows.Forms.Panel
    Friend WithEvents outputsDataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents channelIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents channelActiveFlagColumn As Pro64CustomControls.DGV_LEDBoxColumn
    Friend WithEvents anetSlotIdColumn As Pro64CustomControls.DGV_AudioOutSlotSelectionComboBoxColumn
    Friend WithEvents channelGainColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
