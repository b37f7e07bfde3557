<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ASIDeviceOverviewControl
    Inherits DeviceOverviewControl

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.overviewControlsPanel = New System.Windows.Forms.Panel()
        Me.ManageSlotAssignmentsCheckBox = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.outputCH0116TextBox = New System.Windows.Forms.TextBox()
        Me.outputCH1732TextBox = New System.Windows.Forms.TextBox()
        Me.outputZoneDLabel = New System.Windows.Forms.Label()
        Me.outputZoneCLabel = New System.Windows.Forms.Label()
        Me.outputZoneBLabel = New System.Windows.Forms.Label()
        Me.outputZoneALabel = New System.Windows.Forms.Label()
        Me.outputCH3348TextBox = New System.Windows.Forms.TextBox()
        Me.outputCH4964TextBox = New System.Windows.Forms.TextBox()
        Me.outputCH3348ComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.outputCH1732ComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.deviceNotControllableLabel = New System.Windows.Forms.Label()
        Me.outputCH0116ComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.outputCH4964ComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.deviceIDLabel = New System.Windows.Forms.Label()
        Me.userLabelTextBox = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.overviewControlsPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'overviewControlsPanel
        '
        Me.overviewControlsPanel.Controls.Add(Me.ManageSlotAssignmentsCheckBox)
        Me.overviewControlsPanel.Controls.Add(Me.PictureBox1)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH0116TextBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH1732TextBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputZoneDLabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputZoneCLabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputZoneBLabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputZoneALabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH3348TextBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH4964TextBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH3348ComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH1732ComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.deviceNotControllableLabel)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH0116ComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.outputCH4964ComboBox)
        Me.overviewControlsPanel.Controls.Add(Me.deviceIDLabel)
        Me.overviewControlsPanel.Controls.Add(Me.userLabelTextBox)
        Me.overviewControlsPanel.Location = New System.Drawing.Point(0, 0)
        Me.overviewControlsPanel.Name = "overviewControlsPanel"
        Me.overviewControlsPanel.Size = New System.Drawing.Size(199, 391)
        Me.overviewControlsPanel.TabIndex = 0
        '
        'ManageSlotAssignmentsCheckBox
        '
        Me.ManageSlotAssignmentsCheckBox.AutoCheck = False
        Me.ManageSlotAssignmentsCheckBox.AutoSize = True
        Me.ManageSlotAssignmentsCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ManageSlotAssignmentsCheckBox.Location = New System.Drawing.Point(12, 116)
        Me.ManageSlotAssignmentsCheckBox.Name = "ManageSlotAssignmentsCheckBox"
        Me.ManageSlotAssignmentsCheckBox.Size = New System.Drawing.Size(170, 19)
        Me.ManageSlotAssignmentsCheckBox.TabIndex = 3
        Me.ManageSlotAssignmentsCheckBox.Text = "Manage Slot Assignments"
        Me.ManageSlotAssignmentsCheckBox.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = My.Resources.Resources.ASI_out_graphic
        Me.PictureBox1.Location = New System.Drawing.Point(19, 85)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 112
        Me.PictureBox1.TabStop = False
        '
        'outputCH0116TextBox
        '
        Me.outputCH0116TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH0116TextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH0116TextBox.Location = New System.Drawing.Point(12, 167)
        Me.outputCH0116TextBox.MaxLength = 16
        Me.outputCH0116TextBox.Name = "outputCH0116TextBox"
        Me.outputCH0116TextBox.Size = New System.Drawing.Size(182, 21)
        Me.outputCH0116TextBox.TabIndex = 6
        Me.outputCH0116TextBox.Text = "Port Label"
        '
        'outputCH1732TextBox
        '
        Me.outputCH1732TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH1732TextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH1732TextBox.Location = New System.Drawing.Point(12, 229)
        Me.outputCH1732TextBox.MaxLength = 16
        Me.outputCH1732TextBox.Name = "outputCH1732TextBox"
        Me.outputCH1732TextBox.Size = New System.Drawing.Size(182, 21)
        Me.outputCH1732TextBox.TabIndex = 9
        Me.outputCH1732TextBox.Text = "Port Label"
        '
        'outputZoneDLabel
        '
        Me.outputZoneDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputZoneDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputZoneDLabel.Location = New System.Drawing.Point(12, 328)
        Me.outputZoneDLabel.Name = "outputZoneDLabel"
        Me.outputZoneDLabel.Size = New System.Drawing.Size(78, 23)
        Me.outputZoneDLabel.TabIndex = 13
        Me.outputZoneDLabel.Text = "Zone D"
        Me.outputZoneDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'outputZoneCLabel
        '
        Me.outputZoneCLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputZoneCLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputZoneCLabel.Location = New System.Drawing.Point(12, 265)
        Me.outputZoneCLabel.Name = "outputZoneCLabel"
        Me.outputZoneCLabel.Size = New System.Drawing.Size(78, 23)
        Me.outputZoneCLabel.TabIndex = 10
        Me.outputZoneCLabel.Text = "Zone C"
        Me.outputZoneCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'outputZoneBLabel
        '
        Me.outputZoneBLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputZoneBLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputZoneBLabel.Location = New System.Drawing.Point(12, 203)
        Me.outputZoneBLabel.Name = "outputZoneBLabel"
        Me.outputZoneBLabel.Size = New System.Drawing.Size(78, 23)
        Me.outputZoneBLabel.TabIndex = 7
        Me.outputZoneBLabel.Text = "Zone B"
        Me.outputZoneBLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'outputZoneALabel
        '
        Me.outputZoneALabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.outputZoneALabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputZoneALabel.Location = New System.Drawing.Point(12, 141)
        Me.outputZoneALabel.Name = "outputZoneALabel"
        Me.outputZoneALabel.Size = New System.Drawing.Size(78, 23)
        Me.outputZoneALabel.TabIndex = 4
        Me.outputZoneALabel.Text = "Zone A"
        Me.outputZoneALabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'outputCH3348TextBox
        '
        Me.outputCH3348TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH3348TextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH3348TextBox.Location = New System.Drawing.Point(12, 291)
        Me.outputCH3348TextBox.MaxLength = 16
        Me.outputCH3348TextBox.Name = "outputCH3348TextBox"
        Me.outputCH3348TextBox.Size = New System.Drawing.Size(182, 21)
        Me.outputCH3348TextBox.TabIndex = 12
        Me.outputCH3348TextBox.Text = "Port Label"
        '
        'outputCH4964TextBox
        '
        Me.outputCH4964TextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH4964TextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH4964TextBox.Location = New System.Drawing.Point(12, 354)
        Me.outputCH4964TextBox.MaxLength = 16
        Me.outputCH4964TextBox.Name = "outputCH4964TextBox"
        Me.outputCH4964TextBox.Size = New System.Drawing.Size(182, 21)
        Me.outputCH4964TextBox.TabIndex = 15
        Me.outputCH4964TextBox.Text = "Port Label"
        '
        'outputCH3348ComboBox
        '
        Me.outputCH3348ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.outputCH3348ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.outputCH3348ComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH3348ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.outputCH3348ComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outputCH3348ComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH3348ComboBox.FormattingEnabled = True
        Me.outputCH3348ComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.outputCH3348ComboBox.Location = New System.Drawing.Point(96, 266)
        Me.outputCH3348ComboBox.MaxDropDownItems = 4
        Me.outputCH3348ComboBox.Name = "outputCH3348ComboBox"
        Me.outputCH3348ComboBox.Size = New System.Drawing.Size(98, 23)
        Me.outputCH3348ComboBox.TabIndex = 11
        '
        'outputCH1732ComboBox
        '
        Me.outputCH1732ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.outputCH1732ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.outputCH1732ComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH1732ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.outputCH1732ComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outputCH1732ComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH1732ComboBox.FormattingEnabled = True
        Me.outputCH1732ComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.outputCH1732ComboBox.Location = New System.Drawing.Point(96, 203)
        Me.outputCH1732ComboBox.MaxDropDownItems = 4
        Me.outputCH1732ComboBox.Name = "outputCH1732ComboBox"
        Me.outputCH1732ComboBox.Size = New System.Drawing.Size(98, 23)
        Me.outputCH1732ComboBox.TabIndex = 8
        '
        'deviceNotControllableLabel
        '
        Me.deviceNotControllableLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceNotControllableLabel.Location = New System.Drawing.Point(3, 1)
        Me.deviceNotControllableLabel.Name = "deviceNotControllableLabel"
        Me.deviceNotControllableLabel.Size = New System.Drawing.Size(193, 18)
        Me.deviceNotControllableLabel.TabIndex = 0
        Me.deviceNotControllableLabel.Text = "[ Not Controllable ]"
        Me.deviceNotControllableLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.deviceNotControllableLabel.Visible = False
        '
        'outputCH0116ComboBox
        '
        Me.outputCH0116ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.outputCH0116ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.outputCH0116ComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH0116ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.outputCH0116ComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outputCH0116ComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH0116ComboBox.FormattingEnabled = True
        Me.outputCH0116ComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.outputCH0116ComboBox.Location = New System.Drawing.Point(96, 141)
        Me.outputCH0116ComboBox.MaxDropDownItems = 4
        Me.outputCH0116ComboBox.Name = "outputCH0116ComboBox"
        Me.outputCH0116ComboBox.Size = New System.Drawing.Size(98, 23)
        Me.outputCH0116ComboBox.TabIndex = 5
        '
        'outputCH4964ComboBox
        '
        Me.outputCH4964ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.outputCH4964ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.outputCH4964ComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.outputCH4964ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.outputCH4964ComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outputCH4964ComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.outputCH4964ComboBox.FormattingEnabled = True
        Me.outputCH4964ComboBox.Items.AddRange(New Object() {"Slot 1-8", "Slot 9-16", "Slot 17-24", "Slot 25-32"})
        Me.outputCH4964ComboBox.Location = New System.Drawing.Point(96, 329)
        Me.outputCH4964ComboBox.MaxDropDownItems = 4
        Me.outputCH4964ComboBox.Name = "outputCH4964ComboBox"
        Me.outputCH4964ComboBox.Size = New System.Drawing.Size(98, 23)
        Me.outputCH4964ComboBox.TabIndex = 14
        '
        'deviceIDLabel
        '
        Me.deviceIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.deviceIDLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deviceIDLabel.Location = New System.Drawing.Point(3, 19)
        Me.deviceIDLabel.Name = "deviceIDLabel"
        Me.deviceIDLabel.Size = New System.Drawing.Size(193, 23)
        Me.deviceIDLabel.TabIndex = 1
        Me.deviceIDLabel.Text = "Label1"
        Me.deviceIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'userLabelTextBox
        '
        Me.userLabelTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.userLabelTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.userLabelTextBox.Location = New System.Drawing.Point(3, 48)
        Me.userLabelTextBox.MaxLength = 16
        Me.userLabelTextBox.Name = "userLabelTextBox"
        Me.userLabelTextBox.Size = New System.Drawing.Size(193, 21)
        Me.userLabelTextBox.TabIndex = 2
        Me.userLabelTextBox.Text = "User Label"
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 4500
        Me.ToolTip.InitialDelay = 550
        Me.ToolTip.ReshowDelay = 100
        '
        'ASIDeviceOverviewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.Controls.Add(Me.overviewControlsPanel)
        Me.Name = "ASIDeviceOverviewControl"
        Me.Size = New System.Drawing.Size(199, 391)
        Me.overviewControlsPanel.ResumeLayout(False)
        Me.overviewControlsPanel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents overviewControlsPanel As System.Windows.Forms.Panel
    Friend WithEvents deviceIDLabel As System.Windows.Forms.Label
    Friend WithEvents userLabelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents deviceNotControllableLabel As System.Windows.Forms.Label
    Friend WithEvents outputCH3348ComboBox As NetworkManagerComboBox
    Friend WithEvents outputCH1732ComboBox As NetworkManagerComboBox
    Friend WithEvents outputCH0116ComboBox As NetworkManagerComboBox
    Friend WithEvents outputCH4964ComboBox As NetworkManagerComboBox
    Friend WithEvents outputCH3348TextBox As System.Windows.Forms.TextBox
    Friend WithEvents outputCH4964TextBox As System.Windows.Forms.TextBox
    Friend WithEvents outputCH1732TextBox As System.Windows.Forms.TextBox
    Friend WithEvents outputZoneDLabel As System.Windows.Forms.Label
    Friend WithEvents outputZoneCLabel As System.Windows.Forms.Label
    Friend WithEvents outputZoneBLabel As System.Windows.Forms.Label
    Friend WithEvents outputZoneALabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents outputCH0116TextBox As System.Windows.Forms.TextBox
    Friend WithEvents ManageSlotAssignmentsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
