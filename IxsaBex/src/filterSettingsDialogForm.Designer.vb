<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class filterSettingsDialogForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.filterSettingsDeviceTypeCheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.filterSettingsDeviceTypeShowAllButton = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.filterSettingsInputSlotRangeCheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.filterSettingsInputSlotRangeShowAllButton = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.filterSettingsOutputSlotRangeCheckedListBox = New System.Windows.Forms.CheckedListBox
        Me.filterSettingsOutputSlotRangeShowAllButton = New System.Windows.Forms.Button
        Me.filterSettingsOKButton = New System.Windows.Forms.Button
        Me.filterSettingsResetButton = New System.Windows.Forms.Button
        Me.filterSettingsUncheckAllButton = New System.Windows.Forms.Button
        Me.filterSettingsCancelButton = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.filterSettingsDeviceTypeCheckedListBox)
        Me.GroupBox1.Controls.Add(Me.filterSettingsDeviceTypeShowAllButton)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(154, 262)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Device Type"
        '
        'filterSettingsDeviceTypeCheckedListBox
        '
        Me.filterSettingsDeviceTypeCheckedListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.filterSettingsDeviceTypeCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.filterSettingsDeviceTypeCheckedListBox.CheckOnClick = True
        Me.filterSettingsDeviceTypeCheckedListBox.ColumnWidth = 100
        Me.filterSettingsDeviceTypeCheckedListBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterSettingsDeviceTypeCheckedListBox.Location = New System.Drawing.Point(20, 19)
        Me.filterSettingsDeviceTypeCheckedListBox.Name = "filterSettingsDeviceTypeCheckedListBox"
        Me.filterSettingsDeviceTypeCheckedListBox.Size = New System.Drawing.Size(115, 208)
        Me.filterSettingsDeviceTypeCheckedListBox.TabIndex = 9
        '
        'filterSettingsDeviceTypeShowAllButton
        '
        Me.filterSettingsDeviceTypeShowAllButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsDeviceTypeShowAllButton.Location = New System.Drawing.Point(41, 234)
        Me.filterSettingsDeviceTypeShowAllButton.Name = "filterSettingsDeviceTypeShowAllButton"
        Me.filterSettingsDeviceTypeShowAllButton.Size = New System.Drawing.Size(60, 22)
        Me.filterSettingsDeviceTypeShowAllButton.TabIndex = 0
        Me.filterSettingsDeviceTypeShowAllButton.Text = "Show All"
        Me.filterSettingsDeviceTypeShowAllButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.filterSettingsInputSlotRangeCheckedListBox)
        Me.GroupBox2.Controls.Add(Me.filterSettingsInputSlotRangeShowAllButton)
        Me.GroupBox2.Location = New System.Drawing.Point(177, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 130)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Input Slot Range"
        '
        'filterSettingsInputSlotRangeCheckedListBox
        '
        Me.filterSettingsInputSlotRangeCheckedListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.filterSettingsInputSlotRangeCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.filterSettingsInputSlotRangeCheckedListBox.CheckOnClick = True
        Me.filterSettingsInputSlotRangeCheckedListBox.ColumnWidth = 100
        Me.filterSettingsInputSlotRangeCheckedListBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterSettingsInputSlotRangeCheckedListBox.Location = New System.Drawing.Point(19, 19)
        Me.filterSettingsInputSlotRangeCheckedListBox.Name = "filterSettingsInputSlotRangeCheckedListBox"
        Me.filterSettingsInputSlotRangeCheckedListBox.Size = New System.Drawing.Size(107, 80)
        Me.filterSettingsInputSlotRangeCheckedListBox.TabIndex = 10
        '
        'filterSettingsInputSlotRangeShowAllButton
        '
        Me.filterSettingsInputSlotRangeShowAllButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsInputSlotRangeShowAllButton.Location = New System.Drawing.Point(35, 102)
        Me.filterSettingsInputSlotRangeShowAllButton.Name = "filterSettingsInputSlotRangeShowAllButton"
        Me.filterSettingsInputSlotRangeShowAllButton.Size = New System.Drawing.Size(60, 22)
        Me.filterSettingsInputSlotRangeShowAllButton.TabIndex = 0
        Me.filterSettingsInputSlotRangeShowAllButton.Text = "Show All"
        Me.filterSettingsInputSlotRangeShowAllButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.filterSettingsOutputSlotRangeCheckedListBox)
        Me.GroupBox3.Controls.Add(Me.filterSettingsOutputSlotRangeShowAllButton)
        Me.GroupBox3.Location = New System.Drawing.Point(177, 139)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(145, 130)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Output Slot Range"
        '
        'filterSettingsOutputSlotRangeCheckedListBox
        '
        Me.filterSettingsOutputSlotRangeCheckedListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.filterSettingsOutputSlotRangeCheckedListBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.filterSettingsOutputSlotRangeCheckedListBox.CheckOnClick = True
        Me.filterSettingsOutputSlotRangeCheckedListBox.ColumnWidth = 100
        Me.filterSettingsOutputSlotRangeCheckedListBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterSettingsOutputSlotRangeCheckedListBox.Location = New System.Drawing.Point(19, 19)
        Me.filterSettingsOutputSlotRangeCheckedListBox.Name = "filterSettingsOutputSlotRangeCheckedListBox"
        Me.filterSettingsOutputSlotRangeCheckedListBox.Size = New System.Drawing.Size(107, 80)
        Me.filterSettingsOutputSlotRangeCheckedListBox.TabIndex = 11
        '
        'filterSettingsOutputSlotRangeShowAllButton
        '
        Me.filterSettingsOutputSlotRangeShowAllButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsOutputSlotRangeShowAllButton.Location = New System.Drawing.Point(35, 104)
        Me.filterSettingsOutputSlotRangeShowAllButton.Name = "filterSettingsOutputSlotRangeShowAllButton"
        Me.filterSettingsOutputSlotRangeShowAllButton.Size = New System.Drawing.Size(60, 22)
        Me.filterSettingsOutputSlotRangeShowAllButton.TabIndex = 0
        Me.filterSettingsOutputSlotRangeShowAllButton.Text = "Show All"
        Me.filterSettingsOutputSlotRangeShowAllButton.UseVisualStyleBackColor = True
        '
        'filterSettingsOKButton
        '
        Me.filterSettingsOKButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsOKButton.Location = New System.Drawing.Point(14, 275)
        Me.filterSettingsOKButton.Name = "filterSettingsOKButton"
        Me.filterSettingsOKButton.Size = New System.Drawing.Size(74, 25)
        Me.filterSettingsOKButton.TabIndex = 3
        Me.filterSettingsOKButton.Text = "OK"
        Me.filterSettingsOKButton.UseVisualStyleBackColor = True
        '
        'filterSettingsResetButton
        '
        Me.filterSettingsResetButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsResetButton.Location = New System.Drawing.Point(92, 275)
        Me.filterSettingsResetButton.Name = "filterSettingsResetButton"
        Me.filterSettingsResetButton.Size = New System.Drawing.Size(74, 25)
        Me.filterSettingsResetButton.TabIndex = 4
        Me.filterSettingsResetButton.Text = "Reset"
        Me.filterSettingsResetButton.UseVisualStyleBackColor = True
        '
        'filterSettingsUncheckAllButton
        '
        Me.filterSettingsUncheckAllButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsUncheckAllButton.Location = New System.Drawing.Point(170, 275)
        Me.filterSettingsUncheckAllButton.Name = "filterSettingsUncheckAllButton"
        Me.filterSettingsUncheckAllButton.Size = New System.Drawing.Size(74, 25)
        Me.filterSettingsUncheckAllButton.TabIndex = 5
        Me.filterSettingsUncheckAllButton.Text = "Uncheck All"
        Me.filterSettingsUncheckAllButton.UseVisualStyleBackColor = True
        '
        'filterSettingsCancelButton
        '
        Me.filterSettingsCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.filterSettingsCancelButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.filterSettingsCancelButton.Location = New System.Drawing.Point(248, 275)
        Me.filterSettingsCancelButton.Name = "filterSettingsCancelButton"
        Me.filterSettingsCancelButton.Size = New System.Drawing.Size(74, 25)
        Me.filterSettingsCancelButton.TabIndex = 6
        Me.filterSettingsCancelButton.Text = "Cancel"
        Me.filterSettingsCancelButton.UseVisualStyleBackColor = True
        '
        'filterSettingsDialogForm
        '
        Me.AcceptButton = Me.filterSettingsOKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton = Me.filterSettingsCancelButton
        Me.ClientSize = New System.Drawing.Size(337, 312)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.filterSettingsCancelButton)
        Me.Controls.Add(Me.filterSettingsUncheckAllButton)
        Me.Controls.Add(Me.filterSettingsResetButton)
        Me.Controls.Add(Me.filterSettingsOKButton)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "filterSettingsDialogForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Filter Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents filterSettingsDeviceTypeShowAllButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents filterSettingsInputSlotRangeShowAllButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents filterSettingsOutputSlotRangeShowAllButton As System.Windows.Forms.Button
    Friend WithEvents filterSettingsOKButton As System.Windows.Forms.Button
    Friend WithEvents filterSettingsResetButton As System.Windows.Forms.Button
    Friend WithEvents filterSettingsUncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents filterSettingsCancelButton As System.Windows.Forms.Button
    Friend WithEvents filterSettingsDeviceTypeCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents filterSettingsInputSlotRangeCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents filterSettingsOutputSlotRangeCheckedListBox As System.Windows.Forms.CheckedListBox
End Class
