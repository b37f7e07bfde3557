<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkManagerMessageBox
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
    Me.NMMBIcon = New System.Windows.Forms.PictureBox()
    CType(Me.NMMBIcon, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'NMMBIcon
    '
    Me.NMMBIcon.Location = New System.Drawing.Point(7, 9)
    Me.NMMBIcon.Name = "NMMBIcon"
    Me.NMMBIcon.Size = New System.Drawing.Size(67, 50)
    Me.NMMBIcon.TabIndex = 2
    Me.NMMBIcon.TabStop = False
    '
    'NetworkManagerMessageBox
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(128, 79)
    Me.ControlBox = False
    Me.Controls.Add(Me.NMMBIcon)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "NetworkManagerMessageBox"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Dialog1"
    CType(Me.NMMBIcon, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Protected WithEvents NMMBIcon As System.Windows.Forms.PictureBox
End Class
