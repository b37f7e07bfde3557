<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectingToNetworkDialog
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
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.networkSearchDialogProgressBar = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.networkSearchDialogMessageLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(127, 113)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'networkSearchDialogProgressBar
        '
        Me.networkSearchDialogProgressBar.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.networkSearchDialogProgressBar.ForeColor = System.Drawing.Color.Transparent
        Me.networkSearchDialogProgressBar.Location = New System.Drawing.Point(35, 76)
        Me.networkSearchDialogProgressBar.Margin = New System.Windows.Forms.Padding(2)
        Me.networkSearchDialogProgressBar.Name = "networkSearchDialogProgressBar"
        Me.networkSearchDialogProgressBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.networkSearchDialogProgressBar.RightToLeftLayout = True
        Me.networkSearchDialogProgressBar.Size = New System.Drawing.Size(250, 20)
        Me.networkSearchDialogProgressBar.TabIndex = 2
        '
        'Timer1
        '
        '
        'networkSearchDialogMessageLabel
        '
        Me.networkSearchDialogMessageLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.networkSearchDialogMessageLabel.Location = New System.Drawing.Point(35, 50)
        Me.networkSearchDialogMessageLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.networkSearchDialogMessageLabel.Name = "networkSearchDialogMessageLabel"
        Me.networkSearchDialogMessageLabel.Size = New System.Drawing.Size(250, 24)
        Me.networkSearchDialogMessageLabel.TabIndex = 3
        Me.networkSearchDialogMessageLabel.Text = "Searching for Network"
        Me.networkSearchDialogMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ConnectingToNetworkDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 174)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.networkSearchDialogMessageLabel)
        Me.Controls.Add(Me.networkSearchDialogProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnectingToNetworkDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect To Network"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents networkSearchDialogProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents networkSearchDialogMessageLabel As System.Windows.Forms.Label
End Class
