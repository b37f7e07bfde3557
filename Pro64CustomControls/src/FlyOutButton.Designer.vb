Partial Class FlyOutButton

    Private Sub InitializeComponent()
        ' make sure the mnemonic does not become active
        Me.SuspendLayout()
        Me.UseMnemonic = False
        Me.ResumeLayout(False)
    End Sub

End Class
