<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VDCPodChildForm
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
    Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
    Me.VDCMenuToolStrip = New System.Windows.Forms.ToolStrip
    Me.EventLogFileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
    Me.VDCCloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.VDCDataGridView = New IxsaBex.NetworkManagerDataGridView
    Me.VDCHeaderColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
    Me.VDCMenuToolStrip.SuspendLayout()
    Me.Panel1.SuspendLayout()
    CType(Me.VDCDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'VDCMenuToolStrip
    '
    Me.VDCMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.VDCMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.VDCMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EventLogFileToolStripDropDownButton})
    Me.VDCMenuToolStrip.Location = New System.Drawing.Point(0, 0)
    Me.VDCMenuToolStrip.Name = "VDCMenuToolStrip"
    Me.VDCMenuToolStrip.Size = New System.Drawing.Size(870, 25)
    Me.VDCMenuToolStrip.TabIndex = 62
    '
    'EventLogFileToolStripDropDownButton
    '
    Me.EventLogFileToolStripDropDownButton.AutoToolTip = False
    Me.EventLogFileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.EventLogFileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VDCCloseWindowToolStripMenuItem})
    Me.EventLogFileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.EventLogFileToolStripDropDownButton.Name = "EventLogFileToolStripDropDownButton"
    Me.EventLogFileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
    Me.EventLogFileToolStripDropDownButton.Text = "File"
    '
    'VDCCloseWindowToolStripMenuItem
    '
    Me.VDCCloseWindowToolStripMenuItem.Name = "VDCCloseWindowToolStripMenuItem"
    Me.VDCCloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
    Me.VDCCloseWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
    Me.VDCCloseWindowToolStripMenuItem.Text = "Close Window"
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.VDCDataGridView)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 25)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(870, 264)
    Me.Panel1.TabIndex = 63
    '
    'VDCDataGridView
    '
    Me.VDCDataGridView.AllowUserToAddRows = False
    Me.VDCDataGridView.AllowUserToDeleteRows = False
    Me.VDCDataGridView.AllowUserToResizeRows = False
    Me.VDCDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
    Me.VDCDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.VDCDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
    Me.VDCDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
    DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle7.BackColor = System.Drawing.Color.Black
    DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
    DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.White
    DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
    Me.VDCDataGridView.ColumnHeadersHeight = 37
    Me.VDCDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    Me.VDCDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VDCHeaderColumn, Me.VDCColumn1, Me.VDCColumn2, Me.VDCColumn3, Me.VDCColumn4, Me.VDCColumn5, Me.VDCColumn6, Me.VDCColumn7, Me.VDCColumn8, Me.VDCColumn9, Me.VDCColumn10, Me.VDCColumn11, Me.VDCColumn12, Me.VDCColumn13, Me.VDCColumn14})
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Silver
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.VDCDataGridView.DefaultCellStyle = DataGridViewCellStyle1
    Me.VDCDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
    Me.VDCDataGridView.EnableHeadersVisualStyles = False
    Me.VDCDataGridView.GridColor = System.Drawing.Color.White
    Me.VDCDataGridView.Location = New System.Drawing.Point(0, 0)
    Me.VDCDataGridView.Margin = New System.Windows.Forms.Padding(2)
    Me.VDCDataGridView.Name = "VDCDataGridView"
    Me.VDCDataGridView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.VDCDataGridView.RowHeadersVisible = False
    Me.VDCDataGridView.RowTemplate.Height = 25
    Me.VDCDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.VDCDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.VDCDataGridView.Size = New System.Drawing.Size(870, 264)
    Me.VDCDataGridView.TabIndex = 2
    Me.VDCDataGridView.VirtualMode = True
    '
    'VDCHeaderColumn
    '
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(9, 0, 1, 0)
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.VDCHeaderColumn.DefaultCellStyle = DataGridViewCellStyle3
    Me.VDCHeaderColumn.Frozen = True
    Me.VDCHeaderColumn.HeaderText = "VDC Slot"
    Me.VDCHeaderColumn.MaxInputLength = 0
    Me.VDCHeaderColumn.Name = "VDCHeaderColumn"
    Me.VDCHeaderColumn.ReadOnly = True
    Me.VDCHeaderColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
    Me.VDCHeaderColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCHeaderColumn.Width = 105
    '
    'VDCColumn1
    '
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn1.DefaultCellStyle = DataGridViewCellStyle4
    Me.VDCColumn1.HeaderText = "1"
    Me.VDCColumn1.MaxInputLength = 0
    Me.VDCColumn1.MinimumWidth = 85
    Me.VDCColumn1.Name = "VDCColumn1"
    Me.VDCColumn1.ReadOnly = True
    Me.VDCColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn1.Width = 95
    '
    'VDCColumn2
    '
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn2.DefaultCellStyle = DataGridViewCellStyle5
    Me.VDCColumn2.HeaderText = "2"
    Me.VDCColumn2.MaxInputLength = 0
    Me.VDCColumn2.MinimumWidth = 85
    Me.VDCColumn2.Name = "VDCColumn2"
    Me.VDCColumn2.ReadOnly = True
    Me.VDCColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn2.Width = 95
    '
    'VDCColumn3
    '
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn3.DefaultCellStyle = DataGridViewCellStyle6
    Me.VDCColumn3.HeaderText = "3"
    Me.VDCColumn3.MaxInputLength = 0
    Me.VDCColumn3.MinimumWidth = 85
    Me.VDCColumn3.Name = "VDCColumn3"
    Me.VDCColumn3.ReadOnly = True
    Me.VDCColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn3.Width = 95
    '
    'VDCColumn4
    '
    DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn4.DefaultCellStyle = DataGridViewCellStyle10
    Me.VDCColumn4.HeaderText = "4"
    Me.VDCColumn4.MaxInputLength = 0
    Me.VDCColumn4.MinimumWidth = 85
    Me.VDCColumn4.Name = "VDCColumn4"
    Me.VDCColumn4.ReadOnly = True
    Me.VDCColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn4.Width = 95
    '
    'VDCColumn5
    '
    DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn5.DefaultCellStyle = DataGridViewCellStyle8
    Me.VDCColumn5.HeaderText = "5"
    Me.VDCColumn5.MaxInputLength = 0
    Me.VDCColumn5.MinimumWidth = 85
    Me.VDCColumn5.Name = "VDCColumn5"
    Me.VDCColumn5.ReadOnly = True
    Me.VDCColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn5.Width = 95
    '
    'VDCColumn6
    '
    DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn6.DefaultCellStyle = DataGridViewCellStyle11
    Me.VDCColumn6.HeaderText = "6"
    Me.VDCColumn6.MaxInputLength = 0
    Me.VDCColumn6.MinimumWidth = 85
    Me.VDCColumn6.Name = "VDCColumn6"
    Me.VDCColumn6.ReadOnly = True
    Me.VDCColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn6.Width = 95
    '
    'VDCColumn7
    '
    DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn7.DefaultCellStyle = DataGridViewCellStyle12
    Me.VDCColumn7.HeaderText = "7"
    Me.VDCColumn7.MaxInputLength = 0
    Me.VDCColumn7.MinimumWidth = 85
    Me.VDCColumn7.Name = "VDCColumn7"
    Me.VDCColumn7.ReadOnly = True
    Me.VDCColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn7.Width = 95
    '
    'VDCColumn8
    '
    DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn8.DefaultCellStyle = DataGridViewCellStyle9
    Me.VDCColumn8.HeaderText = "8"
    Me.VDCColumn8.MaxInputLength = 0
    Me.VDCColumn8.MinimumWidth = 85
    Me.VDCColumn8.Name = "VDCColumn8"
    Me.VDCColumn8.ReadOnly = True
    Me.VDCColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn8.Width = 95
    '
    'VDCColumn9
    '
    DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn9.DefaultCellStyle = DataGridViewCellStyle13
    Me.VDCColumn9.HeaderText = "9"
    Me.VDCColumn9.MaxInputLength = 0
    Me.VDCColumn9.MinimumWidth = 85
    Me.VDCColumn9.Name = "VDCColumn9"
    Me.VDCColumn9.ReadOnly = True
    Me.VDCColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn9.Width = 95
    '
    'VDCColumn10
    '
    DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn10.DefaultCellStyle = DataGridViewCellStyle14
    Me.VDCColumn10.HeaderText = "10"
    Me.VDCColumn10.MaxInputLength = 0
    Me.VDCColumn10.MinimumWidth = 85
    Me.VDCColumn10.Name = "VDCColumn10"
    Me.VDCColumn10.ReadOnly = True
    Me.VDCColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn10.Width = 95
    '
    'VDCColumn11
    '
    DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn11.DefaultCellStyle = DataGridViewCellStyle15
    Me.VDCColumn11.HeaderText = "11"
    Me.VDCColumn11.MaxInputLength = 0
    Me.VDCColumn11.MinimumWidth = 85
    Me.VDCColumn11.Name = "VDCColumn11"
    Me.VDCColumn11.ReadOnly = True
    Me.VDCColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn11.Width = 95
    '
    'VDCColumn12
    '
    DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn12.DefaultCellStyle = DataGridViewCellStyle16
    Me.VDCColumn12.HeaderText = "12"
    Me.VDCColumn12.MaxInputLength = 0
    Me.VDCColumn12.MinimumWidth = 85
    Me.VDCColumn12.Name = "VDCColumn12"
    Me.VDCColumn12.ReadOnly = True
    Me.VDCColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn12.Width = 95
    '
    'VDCColumn13
    '
    DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn13.DefaultCellStyle = DataGridViewCellStyle17
    Me.VDCColumn13.HeaderText = "13"
    Me.VDCColumn13.MaxInputLength = 0
    Me.VDCColumn13.MinimumWidth = 85
    Me.VDCColumn13.Name = "VDCColumn13"
    Me.VDCColumn13.ReadOnly = True
    Me.VDCColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn13.Width = 95
    '
    'VDCColumn14
    '
    DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    Me.VDCColumn14.DefaultCellStyle = DataGridViewCellStyle18
    Me.VDCColumn14.HeaderText = "14"
    Me.VDCColumn14.MaxInputLength = 0
    Me.VDCColumn14.MinimumWidth = 85
    Me.VDCColumn14.Name = "VDCColumn14"
    Me.VDCColumn14.ReadOnly = True
    Me.VDCColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.VDCColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    Me.VDCColumn14.Width = 95
    '
    'VDCPodChildForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.Silver
    Me.ClientSize = New System.Drawing.Size(870, 289)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.VDCMenuToolStrip)
    Me.Location = New System.Drawing.Point(30, 50)
    Me.Margin = New System.Windows.Forms.Padding(2)
    Me.MaximizeBox = False
    Me.Name = "VDCPodChildForm"
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Virtual Data Cable Monitor"
    Me.VDCMenuToolStrip.ResumeLayout(False)
    Me.VDCMenuToolStrip.PerformLayout()
    Me.Panel1.ResumeLayout(False)
    CType(Me.VDCDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents VDCMenuToolStrip As System.Windows.Forms.ToolStrip
  Friend WithEvents EventLogFileToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
  Friend WithEvents VDCCloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents VDCDataGridView As IxsaBex.NetworkManagerDataGridView
  Friend WithEvents VDCHeaderColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents VDCColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
