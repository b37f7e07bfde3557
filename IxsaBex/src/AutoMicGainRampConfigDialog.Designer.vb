<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoMicGainRampConfigDialog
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.micGainMaxNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.micGainMinNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.updatePeriodTrackBar = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._AudioSlotOwnerListDataGridView = New System.Windows.Forms.DataGridView
        Me.AudioSlotColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceDeviceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceChanIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceChannelLabelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ramping = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.NMIAudioSlotInfoListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.micGainMaxNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.micGainMinNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updatePeriodTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me._AudioSlotOwnerListDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NMIAudioSlotInfoListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(764, 548)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'micGainMaxNumericUpDown
        '
        Me.micGainMaxNumericUpDown.Location = New System.Drawing.Point(50, 142)
        Me.micGainMaxNumericUpDown.Maximum = New Decimal(New Integer() {55, 0, 0, 0})
        Me.micGainMaxNumericUpDown.Name = "micGainMaxNumericUpDown"
        Me.micGainMaxNumericUpDown.Size = New System.Drawing.Size(52, 20)
        Me.micGainMaxNumericUpDown.TabIndex = 1
        '
        'micGainMinNumericUpDown
        '
        Me.micGainMinNumericUpDown.Location = New System.Drawing.Point(142, 142)
        Me.micGainMinNumericUpDown.Maximum = New Decimal(New Integer() {55, 0, 0, 0})
        Me.micGainMinNumericUpDown.Name = "micGainMinNumericUpDown"
        Me.micGainMinNumericUpDown.Size = New System.Drawing.Size(52, 20)
        Me.micGainMinNumericUpDown.TabIndex = 2
        '
        'updatePeriodTrackBar
        '
        Me.updatePeriodTrackBar.LargeChange = 250
        Me.updatePeriodTrackBar.Location = New System.Drawing.Point(6, 44)
        Me.updatePeriodTrackBar.Maximum = 2250
        Me.updatePeriodTrackBar.Minimum = 250
        Me.updatePeriodTrackBar.Name = "updatePeriodTrackBar"
        Me.updatePeriodTrackBar.Size = New System.Drawing.Size(321, 45)
        Me.updatePeriodTrackBar.SmallChange = 250
        Me.updatePeriodTrackBar.TabIndex = 3
        Me.updatePeriodTrackBar.TickFrequency = 250
        Me.updatePeriodTrackBar.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.updatePeriodTrackBar.Value = 250
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "250 ms"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(267, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "2 s"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(50, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Max Gain"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(145, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Min Gain"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.micGainMaxNumericUpDown)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.updatePeriodTrackBar)
        Me.GroupBox2.Controls.Add(Me.micGainMinNumericUpDown)
        Me.GroupBox2.Location = New System.Drawing.Point(521, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(333, 311)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(306, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Off"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(119, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "1 s"
        '
        '_AudioSlotOwnerListDataGridView
        '
        Me._AudioSlotOwnerListDataGridView.AllowUserToAddRows = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToDeleteRows = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToResizeColumns = False
        Me._AudioSlotOwnerListDataGridView.AllowUserToResizeRows = False
        Me._AudioSlotOwnerListDataGridView.AutoGenerateColumns = False
        Me._AudioSlotOwnerListDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me._AudioSlotOwnerListDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Sunken]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersHeight = 33
        Me._AudioSlotOwnerListDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._AudioSlotOwnerListDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AudioSlotColumn, Me.SourceDeviceDataGridViewTextBoxColumn, Me.SourceChanIdColumn, Me.SourceChannelLabelDataGridViewTextBoxColumn, Me.Ramping})
        Me._AudioSlotOwnerListDataGridView.DataSource = Me.NMIAudioSlotInfoListBindingSource
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(208, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me._AudioSlotOwnerListDataGridView.DefaultCellStyle = DataGridViewCellStyle4
        Me._AudioSlotOwnerListDataGridView.EnableHeadersVisualStyles = False
        Me._AudioSlotOwnerListDataGridView.GridColor = System.Drawing.Color.White
        Me._AudioSlotOwnerListDataGridView.Location = New System.Drawing.Point(15, 28)
        Me._AudioSlotOwnerListDataGridView.Name = "_AudioSlotOwnerListDataGridView"
        Me._AudioSlotOwnerListDataGridView.ReadOnly = True
        Me._AudioSlotOwnerListDataGridView.RowHeadersVisible = False
        Me._AudioSlotOwnerListDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._AudioSlotOwnerListDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me._AudioSlotOwnerListDataGridView.Size = New System.Drawing.Size(453, 318)
        Me._AudioSlotOwnerListDataGridView.TabIndex = 1
        Me._AudioSlotOwnerListDataGridView.VirtualMode = True
        '
        'AudioSlotColumn
        '
        Me.AudioSlotColumn.DataPropertyName = "Id"
        Me.AudioSlotColumn.HeaderText = "Slot"
        Me.AudioSlotColumn.Name = "AudioSlotColumn"
        Me.AudioSlotColumn.ReadOnly = True
        Me.AudioSlotColumn.Width = 35
        '
        'SourceDeviceDataGridViewTextBoxColumn
        '
        Me.SourceDeviceDataGridViewTextBoxColumn.DataPropertyName = "SourceDevice"
        Me.SourceDeviceDataGridViewTextBoxColumn.HeaderText = "Device"
        Me.SourceDeviceDataGridViewTextBoxColumn.Name = "SourceDeviceDataGridViewTextBoxColumn"
        Me.SourceDeviceDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SourceChanIdColumn
        '
        Me.SourceChanIdColumn.DataPropertyName = "SourceChannelId"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SourceChanIdColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.SourceChanIdColumn.HeaderText = "Ch"
        Me.SourceChanIdColumn.Name = "SourceChanIdColumn"
        Me.SourceChanIdColumn.ReadOnly = True
        Me.SourceChanIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SourceChanIdColumn.Width = 40
        '
        'SourceChannelLabelDataGridViewTextBoxColumn
        '
        Me.SourceChannelLabelDataGridViewTextBoxColumn.DataPropertyName = "SourceChannelLabel"
        Me.SourceChannelLabelDataGridViewTextBoxColumn.HeaderText = "Channel Name"
        Me.SourceChannelLabelDataGridViewTextBoxColumn.Name = "SourceChannelLabelDataGridViewTextBoxColumn"
        Me.SourceChannelLabelDataGridViewTextBoxColumn.ReadOnly = True
        Me.SourceChannelLabelDataGridViewTextBoxColumn.Width = 195
        '
        'Ramping
        '
        Me.Ramping.HeaderText = "Ramping"
        Me.Ramping.Name = "Ramping"
        Me.Ramping.ReadOnly = True
        Me.Ramping.Width = 55
        '
        'NMIAudioSlotInfoListBindingSource
        '
        Me.NMIAudioSlotInfoListBindingSource.DataSource = GetType(Pro64AnetNim.DataInterface.NetworkManager.NMIAudioSlotInfoList)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(46, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(15, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(453, 33)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Pro64 Network Slot Assignments"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Panel1.Controls.Add(Me._AudioSlotOwnerListDataGridView)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 369)
        Me.Panel1.TabIndex = 63
        '
        'AutoMicGainRampConfigDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(922, 589)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoMicGainRampConfigDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MicGainRampingConfigDialog"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.micGainMaxNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.micGainMinNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updatePeriodTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me._AudioSlotOwnerListDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NMIAudioSlotInfoListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents micGainMaxNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents micGainMinNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents updatePeriodTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents _AudioSlotOwnerListDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NMIAudioSlotInfoListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents AudioSlotColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceDeviceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceChanIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceChannelLabelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ramping As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
