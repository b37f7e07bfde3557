<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AudioOutSlotSelectionComboBox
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
   Me._SrcChanLabel = New System.Windows.Forms.Label
   Me._SrcDevLabel = New System.Windows.Forms.Label
   Me._FlyOutButton = New FlyOutButton
   Me._SlotTextEntryBox = New AudioOutSlotTextBox
   Me.SuspendLayout()
   '
   '_SrcChanLabel
   '
   Me._SrcChanLabel.AutoEllipsis = True
   Me._SrcChanLabel.Location = New System.Drawing.Point(28, 1)
   Me._SrcChanLabel.Margin = New System.Windows.Forms.Padding(1)
   Me._SrcChanLabel.Name = "_SrcChanLabel"
   Me._SrcChanLabel.Size = New System.Drawing.Size(132, 13)
   Me._SrcChanLabel.TabIndex = 3
   Me._SrcChanLabel.Text = "Source Chan"
   Me._SrcChanLabel.UseMnemonic = False
   '
   '_SrcDevLabel
   '
   Me._SrcDevLabel.AutoEllipsis = True
   Me._SrcDevLabel.Location = New System.Drawing.Point(160, 1)
   Me._SrcDevLabel.Margin = New System.Windows.Forms.Padding(1)
   Me._SrcDevLabel.Name = "_SrcDevLabel"
   Me._SrcDevLabel.Size = New System.Drawing.Size(79, 13)
   Me._SrcDevLabel.TabIndex = 4
   Me._SrcDevLabel.Text = "Source Dev"
   Me._SrcDevLabel.UseMnemonic = False
   '
   '_FlyOutButton
   '
   Me._FlyOutButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
   Me._FlyOutButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
   Me._FlyOutButton.BackgroundImage = My.Resources.Resources.flyout_arrow
   Me._FlyOutButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
   Me._FlyOutButton.FlatAppearance.BorderSize = 0
   Me._FlyOutButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
   Me._FlyOutButton.Location = New System.Drawing.Point(241, 1)
   Me._FlyOutButton.Margin = New System.Windows.Forms.Padding(1)
   Me._FlyOutButton.Name = "_FlyOutButton"
   Me._FlyOutButton.Padding = New System.Windows.Forms.Padding(1)
   Me._FlyOutButton.Size = New System.Drawing.Size(13, 13)
   Me._FlyOutButton.TabIndex = 2
   Me._FlyOutButton.TabStop = False
   Me._FlyOutButton.UseMnemonic = False
   Me._FlyOutButton.UseVisualStyleBackColor = True
   '
   '_SlotTextEntryBox
   '
   Me._SlotTextEntryBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
   Me._SlotTextEntryBox.BorderStyle = System.Windows.Forms.BorderStyle.None
   Me._SlotTextEntryBox.ForeColor = System.Drawing.SystemColors.ControlText
   Me._SlotTextEntryBox.Location = New System.Drawing.Point(0, 1)
   Me._SlotTextEntryBox.Margin = New System.Windows.Forms.Padding(1)
   Me._SlotTextEntryBox.MaxLength = 3
   Me._SlotTextEntryBox.Name = "_SlotTextEntryBox"
   Me._SlotTextEntryBox.Size = New System.Drawing.Size(20, 13)
   Me._SlotTextEntryBox.SlotId = 255
   Me._SlotTextEntryBox.TabIndex = 0
   Me._SlotTextEntryBox.Text = "- -"
   Me._SlotTextEntryBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
   '
   'AudioOutSlotSelectionComboBox
   '
   Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
   Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
   Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
   Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
   Me.Controls.Add(Me._SrcDevLabel)
   Me.Controls.Add(Me._SrcChanLabel)
   Me.Controls.Add(Me._FlyOutButton)
   Me.Controls.Add(Me._SlotTextEntryBox)
   Me.Name = "AudioOutSlotSelectionComboBox"
   Me.Size = New System.Drawing.Size(255, 15)
   Me.ResumeLayout(False)
   Me.PerformLayout()

 End Sub
 Friend WithEvents _FlyOutButton As Pro64CustomControls.FlyOutButton
 Friend WithEvents _SlotTextEntryBox As Pro64CustomControls.AudioOutSlotTextBox
 Friend WithEvents _SrcChanLabel As System.Windows.Forms.Label
 Friend WithEvents _SrcDevLabel As System.Windows.Forms.Label

End Class
