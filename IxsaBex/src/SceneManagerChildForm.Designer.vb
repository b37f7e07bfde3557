<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SceneManagerChildForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SceneManagerChildForm))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.sceneManagerRecallButton = New System.Windows.Forms.Button
        Me.sceneManagerClearButton = New System.Windows.Forms.Button
        Me.sceneManagerMenuToolStrip = New System.Windows.Forms.ToolStrip
        Me.sceneManagerFileMenuToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.sceneManagerPrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerExportTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerCloseWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerEditMenuToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.sceneManagerUndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerRedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.sceneManagerCutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerSceneToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.sceneManagerSaveSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerRecallSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerDuplicateSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerRenameSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerClearSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerClearAllScenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.sceneManagerImportSceneFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerValidateSceneSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerValidateAllSceneSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.sceneManagerLockSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerLockAllScenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerUnlockSceneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerUnlockAllScenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerPrintForm = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.sceneManagerPrintDialog = New System.Windows.Forms.PrintDialog
        Me.sceneManagerContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.sceneManagerSaveContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerRecallContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerClearContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerClearAllContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.sceneManagerValidateContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerValidateAllContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.sceneManagerLockContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerLockAllContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerUnlockContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerUnlockAllContextMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sceneManagerSaveButton = New System.Windows.Forms.Button
        Me.sceneManagerAutoLoadAbortButton = New System.Windows.Forms.Button
        Me.sceneManagerDataGridView = New IxsaBex.NetworkManagerDataGridView
        Me.sceneManagerNumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sceneManagerLockColumn = New System.Windows.Forms.DataGridViewImageColumn
        Me.sceneManagerSceneNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sceneManagerSceneValidColumn = New System.Windows.Forms.DataGridViewImageColumn
        Me.sceneManagerSceneNotesColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sceneManagerMenuToolStrip.SuspendLayout()
        Me.sceneManagerContextMenuStrip.SuspendLayout()
        CType(Me.sceneManagerDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sceneManagerRecallButton
        '
        Me.sceneManagerRecallButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sceneManagerRecallButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sceneManagerRecallButton.Location = New System.Drawing.Point(229, 559)
        Me.sceneManagerRecallButton.Margin = New System.Windows.Forms.Padding(2)
        Me.sceneManagerRecallButton.Name = "sceneManagerRecallButton"
        Me.sceneManagerRecallButton.Size = New System.Drawing.Size(75, 23)
        Me.sceneManagerRecallButton.TabIndex = 2
        Me.sceneManagerRecallButton.Text = "&Recall"
        Me.sceneManagerRecallButton.UseVisualStyleBackColor = True
        '
        'sceneManagerClearButton
        '
        Me.sceneManagerClearButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sceneManagerClearButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sceneManagerClearButton.Location = New System.Drawing.Point(345, 559)
        Me.sceneManagerClearButton.Margin = New System.Windows.Forms.Padding(2)
        Me.sceneManagerClearButton.Name = "sceneManagerClearButton"
        Me.sceneManagerClearButton.Size = New System.Drawing.Size(75, 23)
        Me.sceneManagerClearButton.TabIndex = 3
        Me.sceneManagerClearButton.Text = "&Clear"
        Me.sceneManagerClearButton.UseVisualStyleBackColor = True
        '
        'sceneManagerMenuToolStrip
        '
        Me.sceneManagerMenuToolStrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sceneManagerMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.sceneManagerMenuToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sceneManagerFileMenuToolStripDropDownButton, Me.sceneManagerEditMenuToolStripDropDownButton, Me.sceneManagerSceneToolStripDropDownButton})
        Me.sceneManagerMenuToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.sceneManagerMenuToolStrip.Name = "sceneManagerMenuToolStrip"
        Me.sceneManagerMenuToolStrip.Size = New System.Drawing.Size(532, 25)
        Me.sceneManagerMenuToolStrip.TabIndex = 44
        '
        'sceneManagerFileMenuToolStripDropDownButton
        '
        Me.sceneManagerFileMenuToolStripDropDownButton.AutoToolTip = False
        Me.sceneManagerFileMenuToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sceneManagerFileMenuToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sceneManagerPrintToolStripMenuItem, Me.sceneManagerExportTextToolStripMenuItem, Me.sceneManagerCloseWindowToolStripMenuItem})
        Me.sceneManagerFileMenuToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sceneManagerFileMenuToolStripDropDownButton.Name = "sceneManagerFileMenuToolStripDropDownButton"
        Me.sceneManagerFileMenuToolStripDropDownButton.Size = New System.Drawing.Size(36, 22)
        Me.sceneManagerFileMenuToolStripDropDownButton.Text = "File"
        '
        'sceneManagerPrintToolStripMenuItem
        '
        Me.sceneManagerPrintToolStripMenuItem.Enabled = False
        Me.sceneManagerPrintToolStripMenuItem.Name = "sceneManagerPrintToolStripMenuItem"
        Me.sceneManagerPrintToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.sceneManagerPrintToolStripMenuItem.Text = "Print..."
        Me.sceneManagerPrintToolStripMenuItem.Visible = False
        '
        'sceneManagerExportTextToolStripMenuItem
        '
        Me.sceneManagerExportTextToolStripMenuItem.Enabled = False
        Me.sceneManagerExportTextToolStripMenuItem.Name = "sceneManagerExportTextToolStripMenuItem"
        Me.sceneManagerExportTextToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.sceneManagerExportTextToolStripMenuItem.Text = "Export Text..."
        Me.sceneManagerExportTextToolStripMenuItem.Visible = False
        '
        'sceneManagerCloseWindowToolStripMenuItem
        '
        Me.sceneManagerCloseWindowToolStripMenuItem.Name = "sceneManagerCloseWindowToolStripMenuItem"
        Me.sceneManagerCloseWindowToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.sceneManagerCloseWindowToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.sceneManagerCloseWindowToolStripMenuItem.Text = "Close Window"
        '
        'sceneManagerEditMenuToolStripDropDownButton
        '
        Me.sceneManagerEditMenuToolStripDropDownButton.AutoToolTip = False
        Me.sceneManagerEditMenuToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sceneManagerEditMenuToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sceneManagerUndoToolStripMenuItem, Me.sceneManagerRedoToolStripMenuItem, Me.ToolStripSeparator1, Me.sceneManagerCutToolStripMenuItem, Me.sceneManagerCopyToolStripMenuItem, Me.sceneManagerPasteToolStripMenuItem, Me.sceneManagerClearToolStripMenuItem})
        Me.sceneManagerEditMenuToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sceneManagerEditMenuToolStripDropDownButton.Name = "sceneManagerEditMenuToolStripDropDownButton"
        Me.sceneManagerEditMenuToolStripDropDownButton.Size = New System.Drawing.Size(37, 22)
        Me.sceneManagerEditMenuToolStripDropDownButton.Text = "Edit"
        '
        'sceneManagerUndoToolStripMenuItem
        '
        Me.sceneManagerUndoToolStripMenuItem.Name = "sceneManagerUndoToolStripMenuItem"
        Me.sceneManagerUndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.sceneManagerUndoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerUndoToolStripMenuItem.Text = "Undo"
        '
        'sceneManagerRedoToolStripMenuItem
        '
        Me.sceneManagerRedoToolStripMenuItem.Enabled = False
        Me.sceneManagerRedoToolStripMenuItem.Name = "sceneManagerRedoToolStripMenuItem"
        Me.sceneManagerRedoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.sceneManagerRedoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerRedoToolStripMenuItem.Text = "Redo"
        Me.sceneManagerRedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(168, 6)
        '
        'sceneManagerCutToolStripMenuItem
        '
        Me.sceneManagerCutToolStripMenuItem.Name = "sceneManagerCutToolStripMenuItem"
        Me.sceneManagerCutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.sceneManagerCutToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerCutToolStripMenuItem.Text = "Cut"
        '
        'sceneManagerCopyToolStripMenuItem
        '
        Me.sceneManagerCopyToolStripMenuItem.Name = "sceneManagerCopyToolStripMenuItem"
        Me.sceneManagerCopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.sceneManagerCopyToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerCopyToolStripMenuItem.Text = "Copy"
        '
        'sceneManagerPasteToolStripMenuItem
        '
        Me.sceneManagerPasteToolStripMenuItem.Name = "sceneManagerPasteToolStripMenuItem"
        Me.sceneManagerPasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.sceneManagerPasteToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerPasteToolStripMenuItem.Text = "Paste"
        '
        'sceneManagerClearToolStripMenuItem
        '
        Me.sceneManagerClearToolStripMenuItem.Enabled = False
        Me.sceneManagerClearToolStripMenuItem.Name = "sceneManagerClearToolStripMenuItem"
        Me.sceneManagerClearToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.sceneManagerClearToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.sceneManagerClearToolStripMenuItem.Text = "Clear"
        '
        'sceneManagerSceneToolStripDropDownButton
        '
        Me.sceneManagerSceneToolStripDropDownButton.AutoToolTip = False
        Me.sceneManagerSceneToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sceneManagerSceneToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sceneManagerSaveSceneToolStripMenuItem, Me.sceneManagerRecallSceneToolStripMenuItem, Me.sceneManagerDuplicateSceneToolStripMenuItem, Me.sceneManagerRenameSceneToolStripMenuItem, Me.sceneManagerClearSceneToolStripMenuItem, Me.sceneManagerClearAllScenesToolStripMenuItem, Me.ToolStripSeparator2, Me.sceneManagerImportSceneFileToolStripMenuItem, Me.sceneManagerValidateSceneSettingsToolStripMenuItem, Me.sceneManagerValidateAllSceneSettingsToolStripMenuItem, Me.ToolStripSeparator3, Me.sceneManagerLockSceneToolStripMenuItem, Me.sceneManagerLockAllScenesToolStripMenuItem, Me.sceneManagerUnlockSceneToolStripMenuItem, Me.sceneManagerUnlockAllScenesToolStripMenuItem, Me.sceneManagerLaunchAutoLoaderToolStripMenuItem})
        Me.sceneManagerSceneToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sceneManagerSceneToolStripDropDownButton.Name = "sceneManagerSceneToolStripDropDownButton"
        Me.sceneManagerSceneToolStripDropDownButton.Size = New System.Drawing.Size(51, 22)
        Me.sceneManagerSceneToolStripDropDownButton.Text = "Scene"
        '
        'sceneManagerSaveSceneToolStripMenuItem
        '
        Me.sceneManagerSaveSceneToolStripMenuItem.Name = "sceneManagerSaveSceneToolStripMenuItem"
        Me.sceneManagerSaveSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerSaveSceneToolStripMenuItem.Text = "Save Scene"
        '
        'sceneManagerRecallSceneToolStripMenuItem
        '
        Me.sceneManagerRecallSceneToolStripMenuItem.Name = "sceneManagerRecallSceneToolStripMenuItem"
        Me.sceneManagerRecallSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerRecallSceneToolStripMenuItem.Text = "Recall Scene"
        '
        'sceneManagerDuplicateSceneToolStripMenuItem
        '
        Me.sceneManagerDuplicateSceneToolStripMenuItem.Enabled = False
        Me.sceneManagerDuplicateSceneToolStripMenuItem.Name = "sceneManagerDuplicateSceneToolStripMenuItem"
        Me.sceneManagerDuplicateSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerDuplicateSceneToolStripMenuItem.Text = "Duplicate Scene..."
        Me.sceneManagerDuplicateSceneToolStripMenuItem.Visible = False
        '
        'sceneManagerRenameSceneToolStripMenuItem
        '
        Me.sceneManagerRenameSceneToolStripMenuItem.Enabled = False
        Me.sceneManagerRenameSceneToolStripMenuItem.Name = "sceneManagerRenameSceneToolStripMenuItem"
        Me.sceneManagerRenameSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerRenameSceneToolStripMenuItem.Text = "Rename Scene..."
        Me.sceneManagerRenameSceneToolStripMenuItem.Visible = False
        '
        'sceneManagerClearSceneToolStripMenuItem
        '
        Me.sceneManagerClearSceneToolStripMenuItem.Name = "sceneManagerClearSceneToolStripMenuItem"
        Me.sceneManagerClearSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerClearSceneToolStripMenuItem.Text = "Clear Scene"
        '
        'sceneManagerClearAllScenesToolStripMenuItem
        '
        Me.sceneManagerClearAllScenesToolStripMenuItem.Name = "sceneManagerClearAllScenesToolStripMenuItem"
        Me.sceneManagerClearAllScenesToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerClearAllScenesToolStripMenuItem.Text = "Clear All Scenes"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(209, 6)
        '
        'sceneManagerImportSceneFileToolStripMenuItem
        '
        Me.sceneManagerImportSceneFileToolStripMenuItem.Enabled = False
        Me.sceneManagerImportSceneFileToolStripMenuItem.Name = "sceneManagerImportSceneFileToolStripMenuItem"
        Me.sceneManagerImportSceneFileToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerImportSceneFileToolStripMenuItem.Text = "Import Scene File..."
        Me.sceneManagerImportSceneFileToolStripMenuItem.Visible = False
        '
        'sceneManagerValidateSceneSettingsToolStripMenuItem
        '
        Me.sceneManagerValidateSceneSettingsToolStripMenuItem.Name = "sceneManagerValidateSceneSettingsToolStripMenuItem"
        Me.sceneManagerValidateSceneSettingsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerValidateSceneSettingsToolStripMenuItem.Text = "Validate Scene Settings"
        '
        'sceneManagerValidateAllSceneSettingsToolStripMenuItem
        '
        Me.sceneManagerValidateAllSceneSettingsToolStripMenuItem.Name = "sceneManagerValidateAllSceneSettingsToolStripMenuItem"
        Me.sceneManagerValidateAllSceneSettingsToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerValidateAllSceneSettingsToolStripMenuItem.Text = "Validate All Scene Settings"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(209, 6)
        '
        'sceneManagerLockSceneToolStripMenuItem
        '
        Me.sceneManagerLockSceneToolStripMenuItem.Name = "sceneManagerLockSceneToolStripMenuItem"
        Me.sceneManagerLockSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerLockSceneToolStripMenuItem.Text = "Lock Scene"
        '
        'sceneManagerLockAllScenesToolStripMenuItem
        '
        Me.sceneManagerLockAllScenesToolStripMenuItem.Name = "sceneManagerLockAllScenesToolStripMenuItem"
        Me.sceneManagerLockAllScenesToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerLockAllScenesToolStripMenuItem.Text = "Lock All Scenes"
        '
        'sceneManagerUnlockSceneToolStripMenuItem
        '
        Me.sceneManagerUnlockSceneToolStripMenuItem.Name = "sceneManagerUnlockSceneToolStripMenuItem"
        Me.sceneManagerUnlockSceneToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerUnlockSceneToolStripMenuItem.Text = "Unlock Scene"
        '
        'sceneManagerUnlockAllScenesToolStripMenuItem
        '
        Me.sceneManagerUnlockAllScenesToolStripMenuItem.Name = "sceneManagerUnlockAllScenesToolStripMenuItem"
        Me.sceneManagerUnlockAllScenesToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerUnlockAllScenesToolStripMenuItem.Text = "Unlock All Scenes"
        '
        'sceneManagerLaunchAutoLoaderToolStripMenuItem
        '
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Enabled = False
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Name = "sceneManagerLaunchAutoLoaderToolStripMenuItem"
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Text = "Launch Auto Loader..."
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Visible = False
        '
        'sceneManagerPrintForm
        '
        Me.sceneManagerPrintForm.DocumentName = "document"
        Me.sceneManagerPrintForm.Form = Me
        Me.sceneManagerPrintForm.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.sceneManagerPrintForm.PrinterSettings = CType(resources.GetObject("sceneManagerPrintForm.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.sceneManagerPrintForm.PrintFileName = Nothing
        '
        'sceneManagerPrintDialog
        '
        Me.sceneManagerPrintDialog.UseEXDialog = True
        '
        'sceneManagerContextMenuStrip
        '
        Me.sceneManagerContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sceneManagerSaveContextMenuItem, Me.sceneManagerRecallContextMenuItem, Me.sceneManagerClearContextMenuItem, Me.sceneManagerClearAllContextMenuItem, Me.ToolStripSeparator4, Me.sceneManagerValidateContextMenuItem, Me.sceneManagerValidateAllContextMenuItem, Me.ToolStripSeparator5, Me.sceneManagerLockContextMenuItem, Me.sceneManagerLockAllContextMenuItem, Me.sceneManagerUnlockContextMenuItem, Me.sceneManagerUnlockAllContextMenuItem})
        Me.sceneManagerContextMenuStrip.Name = "ContextMenuStrip1"
        Me.sceneManagerContextMenuStrip.Size = New System.Drawing.Size(212, 236)
        '
        'sceneManagerSaveContextMenuItem
        '
        Me.sceneManagerSaveContextMenuItem.Name = "sceneManagerSaveContextMenuItem"
        Me.sceneManagerSaveContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerSaveContextMenuItem.Text = "Save Scene"
        '
        'sceneManagerRecallContextMenuItem
        '
        Me.sceneManagerRecallContextMenuItem.Name = "sceneManagerRecallContextMenuItem"
        Me.sceneManagerRecallContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerRecallContextMenuItem.Text = "Recall Scene"
        '
        'sceneManagerClearContextMenuItem
        '
        Me.sceneManagerClearContextMenuItem.Name = "sceneManagerClearContextMenuItem"
        Me.sceneManagerClearContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerClearContextMenuItem.Text = "Clear Scene"
        '
        'sceneManagerClearAllContextMenuItem
        '
        Me.sceneManagerClearAllContextMenuItem.Name = "sceneManagerClearAllContextMenuItem"
        Me.sceneManagerClearAllContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerClearAllContextMenuItem.Text = "Clear All Scenes"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(208, 6)
        '
        'sceneManagerValidateContextMenuItem
        '
        Me.sceneManagerValidateContextMenuItem.Name = "sceneManagerValidateContextMenuItem"
        Me.sceneManagerValidateContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerValidateContextMenuItem.Text = "Validate Scene Settings"
        '
        'sceneManagerValidateAllContextMenuItem
        '
        Me.sceneManagerValidateAllContextMenuItem.Name = "sceneManagerValidateAllContextMenuItem"
        Me.sceneManagerValidateAllContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerValidateAllContextMenuItem.Text = "Validate All Scene Settings"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(208, 6)
        '
        'sceneManagerLockContextMenuItem
        '
        Me.sceneManagerLockContextMenuItem.Name = "sceneManagerLockContextMenuItem"
        Me.sceneManagerLockContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerLockContextMenuItem.Text = "Lock Scene"
        '
        'sceneManagerLockAllContextMenuItem
        '
        Me.sceneManagerLockAllContextMenuItem.Name = "sceneManagerLockAllContextMenuItem"
        Me.sceneManagerLockAllContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerLockAllContextMenuItem.Text = "Lock All Scenes"
        '
        'sceneManagerUnlockContextMenuItem
        '
        Me.sceneManagerUnlockContextMenuItem.Name = "sceneManagerUnlockContextMenuItem"
        Me.sceneManagerUnlockContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerUnlockContextMenuItem.Text = "Unlock Scene"
        '
        'sceneManagerUnlockAllContextMenuItem
        '
        Me.sceneManagerUnlockAllContextMenuItem.Name = "sceneManagerUnlockAllContextMenuItem"
        Me.sceneManagerUnlockAllContextMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.sceneManagerUnlockAllContextMenuItem.Text = "Unlock All Scenes"
        '
        'sceneManagerSaveButton
        '
        Me.sceneManagerSaveButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sceneManagerSaveButton.Location = New System.Drawing.Point(113, 559)
        Me.sceneManagerSaveButton.Name = "sceneManagerSaveButton"
        Me.sceneManagerSaveButton.Size = New System.Drawing.Size(75, 23)
        Me.sceneManagerSaveButton.TabIndex = 45
        Me.sceneManagerSaveButton.Text = "&Save"
        Me.sceneManagerSaveButton.UseVisualStyleBackColor = True
        '
        'sceneManagerAutoLoadAbortButton
        '
        Me.sceneManagerAutoLoadAbortButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.sceneManagerAutoLoadAbortButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sceneManagerAutoLoadAbortButton.ForeColor = System.Drawing.Color.White
        Me.sceneManagerAutoLoadAbortButton.Location = New System.Drawing.Point(438, 558)
        Me.sceneManagerAutoLoadAbortButton.Name = "sceneManagerAutoLoadAbortButton"
        Me.sceneManagerAutoLoadAbortButton.Size = New System.Drawing.Size(75, 23)
        Me.sceneManagerAutoLoadAbortButton.TabIndex = 46
        Me.sceneManagerAutoLoadAbortButton.Text = "Abort"
        Me.sceneManagerAutoLoadAbortButton.UseVisualStyleBackColor = False
        Me.sceneManagerAutoLoadAbortButton.Visible = False
        '
        'sceneManagerDataGridView
        '
        Me.sceneManagerDataGridView.AllowUserToAddRows = False
        Me.sceneManagerDataGridView.AllowUserToDeleteRows = False
        Me.sceneManagerDataGridView.AllowUserToResizeColumns = False
        Me.sceneManagerDataGridView.AllowUserToResizeRows = False
        Me.sceneManagerDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.sceneManagerDataGridView.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.sceneManagerDataGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        Me.sceneManagerDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.sceneManagerDataGridView.ColumnHeadersHeight = 37
        Me.sceneManagerDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.sceneManagerDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sceneManagerNumberColumn, Me.sceneManagerLockColumn, Me.sceneManagerSceneNameColumn, Me.sceneManagerSceneValidColumn, Me.sceneManagerSceneNotesColumn})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerDataGridView.DefaultCellStyle = DataGridViewCellStyle14
        Me.sceneManagerDataGridView.EnableHeadersVisualStyles = False
        Me.sceneManagerDataGridView.GridColor = System.Drawing.Color.White
        Me.sceneManagerDataGridView.Location = New System.Drawing.Point(0, 27)
        Me.sceneManagerDataGridView.Margin = New System.Windows.Forms.Padding(2)
        Me.sceneManagerDataGridView.MultiSelect = False
        Me.sceneManagerDataGridView.Name = "sceneManagerDataGridView"
        Me.sceneManagerDataGridView.RowHeadersVisible = False
        Me.sceneManagerDataGridView.RowTemplate.Height = 24
        Me.sceneManagerDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.sceneManagerDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.sceneManagerDataGridView.Size = New System.Drawing.Size(532, 509)
        Me.sceneManagerDataGridView.TabIndex = 0
        '
        'sceneManagerNumberColumn
        '
        Me.sceneManagerNumberColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.sceneManagerNumberColumn.DataPropertyName = "SceneNumber"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sceneManagerNumberColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.sceneManagerNumberColumn.Frozen = True
        Me.sceneManagerNumberColumn.HeaderText = "No."
        Me.sceneManagerNumberColumn.MaxInputLength = 2
        Me.sceneManagerNumberColumn.Name = "sceneManagerNumberColumn"
        Me.sceneManagerNumberColumn.ReadOnly = True
        Me.sceneManagerNumberColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerNumberColumn.Width = 55
        '
        'sceneManagerLockColumn
        '
        Me.sceneManagerLockColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.sceneManagerLockColumn.Frozen = True
        Me.sceneManagerLockColumn.HeaderText = "Lock"
        Me.sceneManagerLockColumn.Image = My.Resources.Resources.Blank_lock
        Me.sceneManagerLockColumn.Name = "sceneManagerLockColumn"
        Me.sceneManagerLockColumn.ReadOnly = True
        Me.sceneManagerLockColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerLockColumn.Width = 45
        '
        'sceneManagerSceneNameColumn
        '
        Me.sceneManagerSceneNameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.sceneManagerSceneNameColumn.DataPropertyName = "SceneName"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sceneManagerSceneNameColumn.DefaultCellStyle = DataGridViewCellStyle13
        Me.sceneManagerSceneNameColumn.Frozen = True
        Me.sceneManagerSceneNameColumn.HeaderText = "Scene Name"
        Me.sceneManagerSceneNameColumn.MaxInputLength = 16
        Me.sceneManagerSceneNameColumn.Name = "sceneManagerSceneNameColumn"
        Me.sceneManagerSceneNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerSceneNameColumn.Width = 150
        '
        'sceneManagerSceneValidColumn
        '
        Me.sceneManagerSceneValidColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.sceneManagerSceneValidColumn.Frozen = True
        Me.sceneManagerSceneValidColumn.HeaderText = "Scene Valid"
        Me.sceneManagerSceneValidColumn.Image = My.Resources.Resources.Blank_lock
        Me.sceneManagerSceneValidColumn.Name = "sceneManagerSceneValidColumn"
        Me.sceneManagerSceneValidColumn.ReadOnly = True
        Me.sceneManagerSceneValidColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sceneManagerSceneValidColumn.Width = 75
        '
        'sceneManagerSceneNotesColumn
        '
        Me.sceneManagerSceneNotesColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.sceneManagerSceneNotesColumn.DefaultCellStyle = DataGridViewCellStyle10
        Me.sceneManagerSceneNotesColumn.Frozen = True
        Me.sceneManagerSceneNotesColumn.HeaderText = "Scene Notes"
        Me.sceneManagerSceneNotesColumn.MaxInputLength = 256
        Me.sceneManagerSceneNotesColumn.Name = "sceneManagerSceneNotesColumn"
        Me.sceneManagerSceneNotesColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sceneManagerSceneNotesColumn.Width = 195
        '
        'SceneManagerChildForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(532, 606)
        Me.Controls.Add(Me.sceneManagerAutoLoadAbortButton)
        Me.Controls.Add(Me.sceneManagerDataGridView)
        Me.Controls.Add(Me.sceneManagerMenuToolStrip)
        Me.Controls.Add(Me.sceneManagerSaveButton)
        Me.Controls.Add(Me.sceneManagerRecallButton)
        Me.Controls.Add(Me.sceneManagerClearButton)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Location = New System.Drawing.Point(15, 25)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "SceneManagerChildForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Scene Manager"
        Me.sceneManagerMenuToolStrip.ResumeLayout(False)
        Me.sceneManagerMenuToolStrip.PerformLayout()
        Me.sceneManagerContextMenuStrip.ResumeLayout(False)
        CType(Me.sceneManagerDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sceneManagerRecallButton As System.Windows.Forms.Button
    Friend WithEvents sceneManagerClearButton As System.Windows.Forms.Button
    Friend WithEvents sceneManagerMenuToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents sceneManagerEditMenuToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sceneManagerFileMenuToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sceneManagerSceneToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents sceneManagerPrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerExportTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerCloseWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerUndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerRedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sceneManagerCutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerSaveSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerRecallSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerDuplicateSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerRenameSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerClearSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sceneManagerImportSceneFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerValidateSceneSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerValidateAllSceneSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sceneManagerLockSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerLockAllScenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerUnlockSceneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerUnlockAllScenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerDataGridView As IxsaBex.NetworkManagerDataGridView
    Friend WithEvents sceneManagerPrintForm As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents sceneManagerPrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents sceneManagerContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents sceneManagerLockContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerUnlockContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerClearAllScenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerSaveButton As System.Windows.Forms.Button
    Friend WithEvents sceneManagerSaveContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerRecallContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerClearContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerValidateContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerClearAllContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sceneManagerValidateAllContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sceneManagerLockAllContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerUnlockAllContextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerNumberColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sceneManagerLockColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents sceneManagerSceneNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sceneManagerSceneValidColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents sceneManagerSceneNotesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sceneManagerLaunchAutoLoaderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sceneManagerAutoLoadAbortButton As System.Windows.Forms.Button
End Class
