<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UploadDownloadDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UploadDownloadDialog))
        Me.Upload_Button = New System.Windows.Forms.Button()
        Me.Send_Button = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.iconPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me.iconPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Upload_Button
        '
        Me.Upload_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Upload_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Upload_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Upload_Button.Location = New System.Drawing.Point(117, 200)
        Me.Upload_Button.Name = "Upload_Button"
        Me.Upload_Button.Size = New System.Drawing.Size(67, 23)
        Me.Upload_Button.TabIndex = 0
        Me.Upload_Button.Text = "Upload"
        '
        'Send_Button
        '
        Me.Send_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Send_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Send_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Send_Button.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Send_Button.Location = New System.Drawing.Point(269, 200)
        Me.Send_Button.Name = "Send_Button"
        Me.Send_Button.Size = New System.Drawing.Size(67, 23)
        Me.Send_Button.TabIndex = 1
        Me.Send_Button.Text = "Send"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(90, 22)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(341, 172)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'iconPictureBox
        '
        Me.iconPictureBox.Location = New System.Drawing.Point(22, 22)
        Me.iconPictureBox.Name = "iconPictureBox"
        Me.iconPictureBox.Size = New System.Drawing.Size(47, 45)
        Me.iconPictureBox.TabIndex = 6
        Me.iconPictureBox.TabStop = False
        '
        'UploadDownloadDialog
        '
        Me.AcceptButton = Me.Upload_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.CancelButton = Me.Send_Button
        Me.ClientSize = New System.Drawing.Size(456, 274)
        Me.ControlBox = False
        Me.Controls.Add(Me.Send_Button)
        Me.Controls.Add(Me.Upload_Button)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.iconPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UploadDownloadDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Settings to Network"
        CType(Me.iconPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Upload_Button As System.Windows.Forms.Button
    Friend WithEvents Send_Button As System.Windows.Forms.Button
    Friend WithEvents iconPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
