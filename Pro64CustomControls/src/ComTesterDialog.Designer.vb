<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComTesterDialog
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
        Me.StatsGroupBox = New System.Windows.Forms.GroupBox
        Me.DurationValLabel = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NearEndErrorsValLabel = New System.Windows.Forms.Label
        Me.FarEndErrorsValLabel = New System.Windows.Forms.Label
        Me.FramesReceivedValLabel = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.FramesSentValLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.StartStopButton = New System.Windows.Forms.Button
        Me.StatsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatsGroupBox
        '
        Me.StatsGroupBox.Controls.Add(Me.DurationValLabel)
        Me.StatsGroupBox.Controls.Add(Me.Label5)
        Me.StatsGroupBox.Controls.Add(Me.NearEndErrorsValLabel)
        Me.StatsGroupBox.Controls.Add(Me.FarEndErrorsValLabel)
        Me.StatsGroupBox.Controls.Add(Me.FramesReceivedValLabel)
        Me.StatsGroupBox.Controls.Add(Me.Label4)
        Me.StatsGroupBox.Controls.Add(Me.Label3)
        Me.StatsGroupBox.Controls.Add(Me.Label2)
        Me.StatsGroupBox.Controls.Add(Me.FramesSentValLabel)
        Me.StatsGroupBox.Controls.Add(Me.Label1)
        Me.StatsGroupBox.Location = New System.Drawing.Point(13, 12)
        Me.StatsGroupBox.Name = "StatsGroupBox"
        Me.StatsGroupBox.Size = New System.Drawing.Size(205, 121)
        Me.StatsGroupBox.TabIndex = 2
        Me.StatsGroupBox.TabStop = False
        Me.StatsGroupBox.Text = "Stats"
        '
        'DurationValLabel
        '
        Me.DurationValLabel.Location = New System.Drawing.Point(110, 95)
        Me.DurationValLabel.Name = "DurationValLabel"
        Me.DurationValLabel.Size = New System.Drawing.Size(75, 15)
        Me.DurationValLabel.TabIndex = 9
        Me.DurationValLabel.Text = "00:00:00"
        Me.DurationValLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 95)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Duration:"
        '
        'NearEndErrorsValLabel
        '
        Me.NearEndErrorsValLabel.Location = New System.Drawing.Point(110, 76)
        Me.NearEndErrorsValLabel.Name = "NearEndErrorsValLabel"
        Me.NearEndErrorsValLabel.Size = New System.Drawing.Size(75, 15)
        Me.NearEndErrorsValLabel.TabIndex = 7
        Me.NearEndErrorsValLabel.Text = "0"
        Me.NearEndErrorsValLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FarEndErrorsValLabel
        '
        Me.FarEndErrorsValLabel.Location = New System.Drawing.Point(110, 57)
        Me.FarEndErrorsValLabel.Name = "FarEndErrorsValLabel"
        Me.FarEndErrorsValLabel.Size = New System.Drawing.Size(75, 15)
        Me.FarEndErrorsValLabel.TabIndex = 6
        Me.FarEndErrorsValLabel.Text = "0"
        Me.FarEndErrorsValLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FramesReceivedValLabel
        '
        Me.FramesReceivedValLabel.Location = New System.Drawing.Point(110, 38)
        Me.FramesReceivedValLabel.Name = "FramesReceivedValLabel"
        Me.FramesReceivedValLabel.Size = New System.Drawing.Size(75, 15)
        Me.FramesReceivedValLabel.TabIndex = 5
        Me.FramesReceivedValLabel.Text = "0"
        Me.FramesReceivedValLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 76)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Near End Errors:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 57)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Far End Errors:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 38)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Frames Received:"
        '
        'FramesSentValLabel
        '
        Me.FramesSentValLabel.Location = New System.Drawing.Point(110, 19)
        Me.FramesSentValLabel.Name = "FramesSentValLabel"
        Me.FramesSentValLabel.Size = New System.Drawing.Size(75, 15)
        Me.FramesSentValLabel.TabIndex = 1
        Me.FramesSentValLabel.Text = "0"
        Me.FramesSentValLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Frames Sent:"
        '
        'StartStopButton
        '
        Me.StartStopButton.Location = New System.Drawing.Point(78, 146)
        Me.StartStopButton.Margin = New System.Windows.Forms.Padding(10)
        Me.StartStopButton.Name = "StartStopButton"
        Me.StartStopButton.Size = New System.Drawing.Size(75, 23)
        Me.StartStopButton.TabIndex = 3
        Me.StartStopButton.Text = "Start"
        Me.StartStopButton.UseVisualStyleBackColor = True
        '
        'ComTesterDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(230, 184)
        Me.Controls.Add(Me.StartStopButton)
        Me.Controls.Add(Me.StatsGroupBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComTesterDialog"
        Me.Text = "Network Com Tester"
        Me.StatsGroupBox.ResumeLayout(False)
        Me.StatsGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FramesSentValLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FramesReceivedValLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NearEndErrorsValLabel As System.Windows.Forms.Label
    Friend WithEvents FarEndErrorsValLabel As System.Windows.Forms.Label
    Friend WithEvents DurationValLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents StartStopButton As System.Windows.Forms.Button
End Class
