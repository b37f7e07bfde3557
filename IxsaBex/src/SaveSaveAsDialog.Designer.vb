<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveSaveAsDialog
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
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SaveAs_Button = New System.Windows.Forms.Button()
        Me.SaveSaveAsDialogTextBox = New System.Windows.Forms.TextBox()
        Me.ExclamationPictureBox = New System.Windows.Forms.PictureBox()
        Me.Discard_Button = New System.Windows.Forms.Button()
        CType(Me.ExclamationPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Save_Button
        '
        Me.Save_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Save_Button.Location = New System.Drawing.Point(106, 200)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(67, 23)
        Me.Save_Button.TabIndex = 0
        Me.Save_Button.Text = "Save"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(278, 200)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'SaveAs_Button
        '
        Me.SaveAs_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SaveAs_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SaveAs_Button.Location = New System.Drawing.Point(192, 200)
        Me.SaveAs_Button.Name = "SaveAs_Button"
        Me.SaveAs_Button.Size = New System.Drawing.Size(67, 23)
        Me.SaveAs_Button.TabIndex = 1
        Me.SaveAs_Button.Text = "Save As..."
        '
        'SaveSaveAsDialogTextBox
        '
        Me.SaveSaveAsDialogTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.SaveSaveAsDialogTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SaveSaveAsDialogTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveSaveAsDialogTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SaveSaveAsDialogTextBox.Location = New System.Drawing.Point(102, 22)
        Me.SaveSaveAsDialogTextBox.Multiline = True
        Me.SaveSaveAsDialogTextBox.Name = "SaveSaveAsDialogTextBox"
        Me.SaveSaveAsDialogTextBox.ReadOnly = True
        Me.SaveSaveAsDialogTextBox.Size = New System.Drawing.Size(324, 162)
        Me.SaveSaveAsDialogTextBox.TabIndex = 3
        Me.SaveSaveAsDialogTextBox.TabStop = False
        '
        'ExclamationPictureBox
        '
        Me.ExclamationPictureBox.Location = New System.Drawing.Point(22, 22)
        Me.ExclamationPictureBox.Name = "ExclamationPictureBox"
        Me.ExclamationPictureBox.Size = New System.Drawing.Size(47, 45)
        Me.ExclamationPictureBox.TabIndex = 4
        Me.ExclamationPictureBox.TabStop = False
        '
        'Discard_Button
        '
        Me.Discard_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Discard_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Discard_Button.Location = New System.Drawing.Point(364, 200)
        Me.Discard_Button.Name = "Discard_Button"
        Me.Discard_Button.Size = New System.Drawing.Size(67, 23)
        Me.Discard_Button.TabIndex = 3
        Me.Discard_Button.Text = "Discard"
        '
        'SaveSaveAsDialog
        '
        Me.AcceptButton = Me.Save_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(475, 256)
        Me.Controls.Add(Me.Discard_Button)
        Me.Controls.Add(Me.ExclamationPictureBox)
        Me.Controls.Add(Me.SaveSaveAsDialogTextBox)
        Me.Controls.Add(Me.SaveAs_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaveSaveAsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Project"
        CType(Me.ExclamationPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SaveAs_Button As System.Windows.Forms.Button
    Friend WithEvents SaveSaveAsDialogTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExclamationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Discard_Button As System.Windows.Forms.Button

End Class
