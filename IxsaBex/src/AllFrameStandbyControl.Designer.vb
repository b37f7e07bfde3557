<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllFrameStandbyControl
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
        Me.OffRadioButton = New System.Windows.Forms.RadioButton()
        Me.OnRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.warningPictureBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.warningPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OffRadioButton
        '
        Me.OffRadioButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OffRadioButton.AutoCheck = False
        Me.OffRadioButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OffRadioButton.Location = New System.Drawing.Point(70, 32)
        Me.OffRadioButton.Name = "OffRadioButton"
        Me.OffRadioButton.Size = New System.Drawing.Size(40, 20)
        Me.OffRadioButton.TabIndex = 2
        Me.OffRadioButton.TabStop = True
        Me.OffRadioButton.Text = "Off"
        Me.OffRadioButton.UseVisualStyleBackColor = True
        '
        'OnRadioButton
        '
        Me.OnRadioButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OnRadioButton.AutoCheck = False
        Me.OnRadioButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OnRadioButton.Location = New System.Drawing.Point(7, 32)
        Me.OnRadioButton.Name = "OnRadioButton"
        Me.OnRadioButton.Size = New System.Drawing.Size(40, 20)
        Me.OnRadioButton.TabIndex = 1
        Me.OnRadioButton.TabStop = True
        Me.OnRadioButton.Text = "On"
        Me.OnRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.warningPictureBox)
        Me.GroupBox1.Controls.Add(Me.OffRadioButton)
        Me.GroupBox1.Controls.Add(Me.OnRadioButton)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 55)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Standby Mode"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Hardware_Standby_Active
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(5, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(130, 20)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'warningPictureBox
        '
        Me.warningPictureBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.warningPictureBox.BackgroundImage = My.Resources.Resources.Telnolin_caution_icon
        Me.warningPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.warningPictureBox.Location = New System.Drawing.Point(142, 22)
        Me.warningPictureBox.Name = "warningPictureBox"
        Me.warningPictureBox.Size = New System.Drawing.Size(30, 30)
        Me.warningPictureBox.TabIndex = 0
        Me.warningPictureBox.TabStop = False
        '
        'AllFrameStandbyControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "AllFrameStandbyControl"
        Me.Size = New System.Drawing.Size(184, 62)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.warningPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents warningPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OffRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OnRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
