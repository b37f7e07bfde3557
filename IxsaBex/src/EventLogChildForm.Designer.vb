<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventLogChildForm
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
        Me.EventLogMenuToolStrip = New System.Windows.Forms.ToolStrip
        Me.EventLogFileToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.EventLogSaveLogAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EventLogAutoSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EventLogPrintLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.EventLogCloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EventLogEditToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.eventLogUndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.eventLogRedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.eventLogCutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.eventLogCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.eventLogPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.eventLogFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.eventLogClearTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LogListBox = New System.Windows.Forms.ListBox
        Me.EventLogMenuToolStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'EventLogMenuToolStrip
        '
        Me.EventLogMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EventLogMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EventLogMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EventLogFileToolStripDropDownButton, Me.EventLogEditToolStripDropDownButton})
        Me.EventLogMenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.EventLogMenuToolStrip.Name = "EventLogMenuToolStrip"
        Me.EventLogMenuToolStrip.Size = New System.Drawing.Size(557, 25)
        Me.EventLogMenuToolStrip.TabIndex = 61
        '
        'EventLogFileToolStripDropDownButton
        '
        Me.EventLogFileToolStripDropDownButton.AutoToolTip = False
        Me.EventLogFileToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EventLogFileToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EventLogSaveLogAsToolStripMenuItem, Me.EventLogAutoSaveToolStripMenuItem, Me.EventLogPrintLogToolStripMenuItem, Me.ToolStripSeparator1, Me.EventLogCloseWindowToolStripMenuItem})
        Me.EventLogFileToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EventLogFileToolStripDropDownButton.Name = "EventLogFileToolStripDropDownButton"
        Me.EventLogFileToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.EventLogFileToolStripDropDownButton.Text = "File"
        '
        'EventLogSaveLogAsToolStripMenuItem
        '
        Me.EventLogSaveLogAsToolStripMenuItem.Enabled = False
        Me.EventLogSaveLogAsToolStripMenuItem.Name = "EventLogSaveLogAsToolStripMenuItem"
        Me.EventLogSaveLogAsToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EventLogSaveLogAsToolStripMenuItem.Text = "Save Log As..."
        Me.EventLogSaveLogAsToolStripMenuItem.Visible = False
        '
        'EventLogAutoSaveToolStripMenuItem
        '
        Me.EventLogAutoSaveToolStripMenuItem.Enabled = False
        Me.EventLogAutoSaveToolStripMenuItem.Name = "EventLogAutoSaveToolStripMenuItem"
        Me.EventLogAutoSaveToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EventLogAutoSaveToolStripMenuItem.Text = "Auto Save..."
        Me.EventLogAutoSaveToolStripMenuItem.Visible = False
        '
        'EventLogPrintLogToolStripMenuItem
        '
        Me.EventLogPrintLogToolStripMenuItem.Enabled = False
        Me.EventLogPrintLogToolStripMenuItem.Name = "EventLogPrintLogToolStripMenuItem"
        Me.EventLogPrintLogToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.EventLogPrintLogToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EventLogPrintLogToolStripMenuItem.Text = "Print Log..."
        Me.EventLogPrintLogToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'EventLogCloseWindowToolStripMenuItem
        '
        Me.EventLogCloseWindowToolStripMenuItem.Name = "EventLogCloseWindowToolStripMenuItem"
        Me.EventLogCloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.EventLogCloseWindowToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.EventLogCloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'EventLogEditToolStripDropDownButton
        '
        Me.EventLogEditToolStripDropDownButton.AutoToolTip = False
        Me.EventLogEditToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EventLogEditToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.eventLogUndoToolStripMenuItem, Me.eventLogRedoToolStripMenuItem, Me.ToolStripSeparator5, Me.eventLogCutToolStripMenuItem, Me.eventLogCopyToolStripMenuItem, Me.eventLogPasteToolStripMenuItem, Me.eventLogFillToolStripMenuItem, Me.eventLogClearTextToolStripMenuItem})
        Me.EventLogEditToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EventLogEditToolStripDropDownButton.Name = "EventLogEditToolStripDropDownButton"
        Me.EventLogEditToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.EventLogEditToolStripDropDownButton.Text = "Edit"
        '
        'eventLogUndoToolStripMenuItem
        '
        Me.eventLogUndoToolStripMenuItem.Name = "eventLogUndoToolStripMenuItem"
        Me.eventLogUndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.eventLogUndoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogUndoToolStripMenuItem.Text = "Undo"
        '
        'eventLogRedoToolStripMenuItem
        '
        Me.eventLogRedoToolStripMenuItem.Enabled = False
        Me.eventLogRedoToolStripMenuItem.Name = "eventLogRedoToolStripMenuItem"
        Me.eventLogRedoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.eventLogRedoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogRedoToolStripMenuItem.Text = "Redo"
        Me.eventLogRedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(160, 6)
        '
        'eventLogCutToolStripMenuItem
        '
        Me.eventLogCutToolStripMenuItem.Name = "eventLogCutToolStripMenuItem"
        Me.eventLogCutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.eventLogCutToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogCutToolStripMenuItem.Text = "Cut"
        '
        'eventLogCopyToolStripMenuItem
        '
        Me.eventLogCopyToolStripMenuItem.Name = "eventLogCopyToolStripMenuItem"
        Me.eventLogCopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.eventLogCopyToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogCopyToolStripMenuItem.Text = "Copy"
        '
        'eventLogPasteToolStripMenuItem
        '
        Me.eventLogPasteToolStripMenuItem.Name = "eventLogPasteToolStripMenuItem"
        Me.eventLogPasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.eventLogPasteToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogPasteToolStripMenuItem.Text = "Paste"
        '
        'eventLogFillToolStripMenuItem
        '
        Me.eventLogFillToolStripMenuItem.Enabled = False
        Me.eventLogFillToolStripMenuItem.Name = "eventLogFillToolStripMenuItem"
        Me.eventLogFillToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogFillToolStripMenuItem.Text = "Fill..."
        Me.eventLogFillToolStripMenuItem.Visible = False
        '
        'eventLogClearTextToolStripMenuItem
        '
        Me.eventLogClearTextToolStripMenuItem.Name = "eventLogClearTextToolStripMenuItem"
        Me.eventLogClearTextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.eventLogClearTextToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.eventLogClearTextToolStripMenuItem.Text = "Clear Text"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LogListBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(557, 161)
        Me.Panel1.TabIndex = 62
        '
        'LogListBox
        '
        Me.LogListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogListBox.FormattingEnabled = True
        Me.LogListBox.ItemHeight = 14
        Me.LogListBox.Items.AddRange(New Object() {"Logging is disabled."})
        Me.LogListBox.Location = New System.Drawing.Point(0, 0)
        Me.LogListBox.Name = "LogListBox"
        Me.LogListBox.Size = New System.Drawing.Size(557, 158)
        Me.LogListBox.TabIndex = 1
        '
        'EventLogChildForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(557, 186)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.EventLogMenuToolStrip)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(60, 100)
        Me.MaximizeBox = False
        Me.Name = "EventLogChildForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Event Log"
        Me.EventLogMenuToolStrip.ResumeLayout(False)
        Me.EventLogMenuToolStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EventLogMenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents EventLogFileToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents EventLogPrintLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EventLogCloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventLogEditToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents eventLogUndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eventLogRedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents eventLogCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eventLogCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eventLogPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents eventLogClearTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventLogSaveLogAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventLogAutoSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents eventLogFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogListBox As System.Windows.Forms.ListBox
End Class
