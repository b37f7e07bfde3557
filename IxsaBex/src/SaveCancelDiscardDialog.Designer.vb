<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaveCancelDiscardDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaveCancelDiscardDialog))
        Me.ExclamationPictureBox = New System.Windows.Forms.PictureBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Discard_Button = New System.Windows.Forms.Button()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.SaveSaveAsDialogTextBox = New System.Windows.Forms.TextBox()
        CType(Me.ExclamationPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExclamationPictureBox
        '
        Me.ExclamationPictureBox.Location = New System.Drawing.Point(22, 22)
        Me.ExclamationPictureBox.Name = "ExclamationPictureBox"
        Me.ExclamationPictureBox.Size = New System.Drawing.Size(47, 45)
        Me.ExclamationPictureBox.TabIndex = 5
        Me.ExclamationPictureBox.TabStop = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(189, 179)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Discard_Button
        '
        Me.Discard_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Discard_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Discard_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Discard_Button.Location = New System.Drawing.Point(290, 179)
        Me.Discard_Button.Name = "Discard_Button"
        Me.Discard_Button.Size = New System.Drawing.Size(67, 23)
        Me.Discard_Button.TabIndex = 2
        Me.Discard_Button.Text = "Discard"
        '
        'Save_Button
        '
        Me.Save_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Save_Button.Location = New System.Drawing.Point(88, 179)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(67, 23)
        Me.Save_Button.TabIndex = 0
        Me.Save_Button.Text = "Save"
        '
        'SaveSaveAsDialogTextBox
        '
        Me.SaveSaveAsDialogTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.SaveSaveAsDialogTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SaveSaveAsDialogTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveSaveAsDialogTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SaveSaveAsDialogTextBox.Location = New System.Drawing.Point(90, 22)
        Me.SaveSaveAsDialogTextBox.Multiline = True
        Me.SaveSaveAsDialogTextBox.Name = "SaveSaveAsDialogTextBox"
        Me.SaveSaveAsDialogTextBox.ReadOnly = True
        Me.SaveSaveAsDialogTextBox.Size = New System.Drawing.Size(319, 151)
        Me.SaveSaveAsDialogTextBox.TabIndex = 3
        Me.SaveSaveAsDialogTextBox.TabStop = False
        Me.SaveSaveAsDialogTextBox.Text = resources.GetString("SaveSaveAsDialogTextBox.Text")
        '
        'SaveCancelDiscardDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(421, 237)
        Me.ControlBox = False
        Me.Controls.Add(Me.SaveSaveAsDialogTextBox)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Discard_Button)
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.ExclamationPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaveCancelDiscardDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Project"
        CType(Me.ExclamationPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExclamationPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Discard_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents SaveSaveAsDialogTextBox As System.Windows.Forms.TextBox
End Class
