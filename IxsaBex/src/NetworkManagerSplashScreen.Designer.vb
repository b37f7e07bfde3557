<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkManagerSplashScreen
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.copyrightLabel = New System.Windows.Forms.Label
        Me.versionStringLabel = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.copyrightLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.versionStringLabel, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(24, 220)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(290, 38)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'copyrightLabel
        '
        Me.copyrightLabel.AutoSize = True
        Me.copyrightLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.copyrightLabel.Location = New System.Drawing.Point(0, 19)
        Me.copyrightLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.copyrightLabel.Name = "copyrightLabel"
        Me.copyrightLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.copyrightLabel.Size = New System.Drawing.Size(83, 15)
        Me.copyrightLabel.TabIndex = 2
        Me.copyrightLabel.Text = "Copyright String"
        '
        'versionStringLabel
        '
        Me.versionStringLabel.AutoSize = True
        Me.versionStringLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.versionStringLabel.Location = New System.Drawing.Point(0, 0)
        Me.versionStringLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.versionStringLabel.Name = "versionStringLabel"
        Me.versionStringLabel.Padding = New System.Windows.Forms.Padding(1)
        Me.versionStringLabel.Size = New System.Drawing.Size(74, 15)
        Me.versionStringLabel.TabIndex = 1
        Me.versionStringLabel.Text = "Version String"
        '
        'NetworkManagerSplashScreen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.Splash_art
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(570, 270)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "NetworkManagerSplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NetworkManagerSplashScreen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents versionStringLabel As System.Windows.Forms.Label
    Friend WithEvents copyrightLabel As System.Windows.Forms.Label

End Class
