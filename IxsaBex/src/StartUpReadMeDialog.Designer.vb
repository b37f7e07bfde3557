<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartUpReadMeDialog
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
        Me.StartUpReadMeOK_Button = New System.Windows.Forms.Button()
        Me.ShowNoStartUpScreenAgainCheckBox = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartUpReadMeOK_Button
        '
        Me.StartUpReadMeOK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.StartUpReadMeOK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.StartUpReadMeOK_Button.Location = New System.Drawing.Point(199, 368)
        Me.StartUpReadMeOK_Button.Name = "StartUpReadMeOK_Button"
        Me.StartUpReadMeOK_Button.Size = New System.Drawing.Size(75, 23)
        Me.StartUpReadMeOK_Button.TabIndex = 0
        Me.StartUpReadMeOK_Button.Text = "OK"
        '
        'ShowNoStartUpScreenAgainCheckBox
        '
        Me.ShowNoStartUpScreenAgainCheckBox.AutoSize = True
        Me.ShowNoStartUpScreenAgainCheckBox.Location = New System.Drawing.Point(327, 341)
        Me.ShowNoStartUpScreenAgainCheckBox.Name = "ShowNoStartUpScreenAgainCheckBox"
        Me.ShowNoStartUpScreenAgainCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.ShowNoStartUpScreenAgainCheckBox.TabIndex = 3
        Me.ShowNoStartUpScreenAgainCheckBox.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Image = Global.IxsaBex.My.Resources.Resources.welcome_screen_text_only
        Me.PictureBox1.Location = New System.Drawing.Point(0, 105)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(465, 300)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'StartUpReadMeDialog
        '
        Me.AcceptButton = Me.StartUpReadMeOK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.BackgroundImage = Global.IxsaBex.My.Resources.Resources.GUI_welcome_screen
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(465, 405)
        Me.Controls.Add(Me.ShowNoStartUpScreenAgainCheckBox)
        Me.Controls.Add(Me.StartUpReadMeOK_Button)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartUpReadMeDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartUpReadMeOK_Button As System.Windows.Forms.Button
    Friend WithEvents ShowNoStartUpScreenAgainCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
