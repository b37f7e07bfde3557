Partial Public Class DevicePodChildForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'DevicePodChildForm
        '
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Name = "DevicePodChildForm"
        Me.ResumeLayout(False)

    End Sub

End Class
