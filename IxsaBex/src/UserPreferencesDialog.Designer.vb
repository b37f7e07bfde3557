<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserPreferencesDialog
    Inherits System.Windows.Forms.Form

    'Form public overrides dispose to clean up the component list.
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.PreferencesTabControl = New System.Windows.Forms.TabControl()
        Me.startUpTabPage = New System.Windows.Forms.TabPage()
        Me.showStartUpScreenCheckBox = New System.Windows.Forms.CheckBox()
        Me.startInfullScreenModeCheckBox = New System.Windows.Forms.CheckBox()
        Me.onlineTabPage = New System.Windows.Forms.TabPage()
        Me.alertFirmwareAvailableCheckBox = New System.Windows.Forms.CheckBox()
        Me.PreferencesTabControl.SuspendLayout()
        Me.startUpTabPage.SuspendLayout()
        Me.onlineTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(338, 223)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'PreferencesTabControl
        '
        Me.PreferencesTabControl.Controls.Add(Me.startUpTabPage)
        Me.PreferencesTabControl.Controls.Add(Me.onlineTabPage)
        Me.PreferencesTabControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreferencesTabControl.Location = New System.Drawing.Point(26, 22)
        Me.PreferencesTabControl.Name = "PreferencesTabControl"
        Me.PreferencesTabControl.SelectedIndex = 0
        Me.PreferencesTabControl.Size = New System.Drawing.Size(383, 164)
        Me.PreferencesTabControl.TabIndex = 1
        '
        'startUpTabPage
        '
        Me.startUpTabPage.Controls.Add(Me.showStartUpScreenCheckBox)
        Me.startUpTabPage.Controls.Add(Me.startInfullScreenModeCheckBox)
        Me.startUpTabPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.startUpTabPage.Location = New System.Drawing.Point(4, 23)
        Me.startUpTabPage.Name = "startUpTabPage"
        Me.startUpTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.startUpTabPage.Size = New System.Drawing.Size(375, 137)
        Me.startUpTabPage.TabIndex = 0
        Me.startUpTabPage.Text = "Start-Up"
        Me.startUpTabPage.UseVisualStyleBackColor = True
        '
        'showStartUpScreenCheckBox
        '
        Me.showStartUpScreenCheckBox.AutoSize = True
        Me.showStartUpScreenCheckBox.Location = New System.Drawing.Point(40, 71)
        Me.showStartUpScreenCheckBox.Name = "showStartUpScreenCheckBox"
        Me.showStartUpScreenCheckBox.Size = New System.Drawing.Size(139, 18)
        Me.showStartUpScreenCheckBox.TabIndex = 1
        Me.showStartUpScreenCheckBox.Text = "Show Welcome screen"
        Me.showStartUpScreenCheckBox.UseVisualStyleBackColor = True
        '
        'startInfullScreenModeCheckBox
        '
        Me.startInfullScreenModeCheckBox.AutoSize = True
        Me.startInfullScreenModeCheckBox.Location = New System.Drawing.Point(40, 27)
        Me.startInfullScreenModeCheckBox.Name = "startInfullScreenModeCheckBox"
        Me.startInfullScreenModeCheckBox.Size = New System.Drawing.Size(143, 18)
        Me.startInfullScreenModeCheckBox.TabIndex = 0
        Me.startInfullScreenModeCheckBox.Text = "Start in full screen mode"
        Me.startInfullScreenModeCheckBox.UseVisualStyleBackColor = True
        '
        'onlineTabPage
        '
        Me.onlineTabPage.Controls.Add(Me.alertFirmwareAvailableCheckBox)
        Me.onlineTabPage.Location = New System.Drawing.Point(4, 23)
        Me.onlineTabPage.Name = "onlineTabPage"
        Me.onlineTabPage.Size = New System.Drawing.Size(375, 137)
        Me.onlineTabPage.TabIndex = 1
        Me.onlineTabPage.Text = "Online"
        Me.onlineTabPage.UseVisualStyleBackColor = True
        '
        'alertFirmwareAvailableCheckBox
        '
        Me.alertFirmwareAvailableCheckBox.AutoSize = True
        Me.alertFirmwareAvailableCheckBox.Location = New System.Drawing.Point(40, 27)
        Me.alertFirmwareAvailableCheckBox.Name = "alertFirmwareAvailableCheckBox"
        Me.alertFirmwareAvailableCheckBox.Size = New System.Drawing.Size(258, 18)
        Me.alertFirmwareAvailableCheckBox.TabIndex = 0
        Me.alertFirmwareAvailableCheckBox.Text = "Alert user when firmware updates are available"
        Me.alertFirmwareAvailableCheckBox.UseVisualStyleBackColor = True
        '
        'UserPreferencesDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(435, 258)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.PreferencesTabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserPreferencesDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.PreferencesTabControl.ResumeLayout(False)
        Me.startUpTabPage.ResumeLayout(False)
        Me.startUpTabPage.PerformLayout()
        Me.onlineTabPage.ResumeLayout(False)
        Me.onlineTabPage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents PreferencesTabControl As System.Windows.Forms.TabControl
    Friend WithEvents startUpTabPage As System.Windows.Forms.TabPage
    Friend WithEvents showStartUpScreenCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents startInfullScreenModeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents onlineTabPage As System.Windows.Forms.TabPage
    Friend WithEvents alertFirmwareAvailableCheckBox As System.Windows.Forms.CheckBox

End Class
