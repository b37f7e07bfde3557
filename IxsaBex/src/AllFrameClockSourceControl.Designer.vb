<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllFrameClockSourceControl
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
        Me.audioClockSourceLabel = New System.Windows.Forms.Label()
        Me.audioClockSourceComboBox = New IxsaBex.NetworkManagerComboBox()
        Me.SuspendLayout()
        '
        'audioClockSourceLabel
        '
        Me.audioClockSourceLabel.AutoSize = True
        Me.audioClockSourceLabel.Location = New System.Drawing.Point(3, 3)
        Me.audioClockSourceLabel.Name = "audioClockSourceLabel"
        Me.audioClockSourceLabel.Size = New System.Drawing.Size(114, 15)
        Me.audioClockSourceLabel.TabIndex = 1
        Me.audioClockSourceLabel.Text = "Audio Clock Source"
        Me.audioClockSourceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'audioClockSourceComboBox
        '
        Me.audioClockSourceComboBox.DropDownHeight = 60
        Me.audioClockSourceComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.audioClockSourceComboBox.FormattingEnabled = True
        Me.audioClockSourceComboBox.IntegralHeight = False
        Me.audioClockSourceComboBox.Location = New System.Drawing.Point(120, 0)
        Me.audioClockSourceComboBox.Margin = New System.Windows.Forms.Padding(0)
        Me.audioClockSourceComboBox.MaxDropDownItems = 5
        Me.audioClockSourceComboBox.Name = "audioClockSourceComboBox"
        Me.audioClockSourceComboBox.Size = New System.Drawing.Size(95, 23)
        Me.audioClockSourceComboBox.TabIndex = 0
        '
        'AllFrameClockSourceControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.audioClockSourceLabel)
        Me.Controls.Add(Me.audioClockSourceComboBox)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "AllFrameClockSourceControl"
        Me.Size = New System.Drawing.Size(214, 26)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents audioClockSourceComboBox As IxsaBex.NetworkManagerComboBox
    Friend WithEvents audioClockSourceLabel As System.Windows.Forms.Label

End Class
