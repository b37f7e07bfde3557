Partial Public Class DevicePresetsControl

    '****************************************************************************************
    ' Private Constants
    '****************************************************************************************
    ' These constants can be used to identify the device preset panels in the
    ' DevicePanelList panel list as well as to refer to the device preset datagridviews
    ' by their index in the DpDgvList 
    Private Const DEVPANID_OVERVIEW As Integer = 0
    ''' <summary>
    ''' Index into deviceForm.DevicePanelList for the inputs panel; handleShiftTabKey uses the
    ''' literal 1 for the same panel.
    ''' </summary>
    Private Const DEVPANID_CHSET1 As Integer = 1
    ''' <summary>
    ''' Index of the outputs panel in DevicePanelList; handleShiftTabKey uses the literal 2 for it.
    ''' </summary>
    Private Const DEVPANID_CHSET2 As Integer = 2
    ''' <summary>
    ''' Index of this presets panel in DevicePanelList; used to hook its VisibleChanged event and,
    ''' in HideControl, to test and clear its visibility.
    ''' </summary>
    Private Const DEVPANID_PRESETS As Integer = 3

    '****************************************************************************************
    ' Private Members
    '****************************************************************************************
    Private presetFileContent As Pro64_A_Net_File_IO.Preset_XML_Class = New Pro64_A_Net_File_IO.Preset_XML_Class

    ''' <summary>
    ''' Grids are kept left to right (grid 1 at index 0 through grid 4 at index 3), and Tab,
    ''' Shift+Tab and the arrow keys move between neighbours by this position, so the order of the
    ''' Add calls below matters.
    ''' </summary>
    Private dpDgvList As New List(Of DataGridView) ' List of the device preset datagridviews

    ' The parent form that contains the ctrl 
    Private deviceForm As DevicePodChildForm

    '****************************************************************************************
    ' Constructor
    '****************************************************************************************

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' unless otherwise specified it uses the same font from its container
        ' that "inherits" from the designer's screen
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None

        ' add preset datagridviews to list
        dpDgvList.Add(dp1DataGridView)
        dpDgvList.Add(dp2DataGridView)
        dpDgvList.Add(dp3DataGridView)
        dpDgvList.Add(dp4DataGridView)

        ' set the parent for the control to the form
        dpPanel.Parent = Me

        ' GetCurrentlySelectedPresetDataGridView treats the first grid with a CurrentCell as the
        ' selected one, so every grid starts with no current cell.
        ClearAllSelections()

        ' The buttons stay disabled until OnParentChanged finds a device and calls
        ' EnableOrDisableSaveClearRecallButtons.
        dpSaveButton.Enabled = False
        dpClearButton.Enabled = False
        dpRecallButton.Enabled = False

    End Sub

    '****************************************************************************************
    ' Public Methods
    '****************************************************************************************

    'This method loads the default preset table data
    Public Sub LoadDefaultPresetData()

        ' deviceForm is only assigned in OnParentChanged, so this must not run before the control
        ' is placed on a DevicePodChildForm; until then deviceForm is Nothing and reading
        ' NimDevice throws.
        If deviceForm.NimDevice IsNot Nothing Then
            ' initialize tables with the current data
            DevicePresetsUtil.Initialize_DevicePreset_Tables(Me.deviceForm.NimDevice, _
                                                             dp1DataGridView, _
                                                             dp2DataGridView, _
                                                             dp3DataGridView, _
                                                             dp4DataGridView, _
                                                             deviceForm.DeviceUserData.PresetList)
        End If
    End Sub

    'This method overrides the ParentChanged event which is used to identify and respond to the child form containing the device panel control being docked/undocked in the Pro64 
    ' Application.
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        ' if the control is not yet docked to a parent
        '   e.g., when first created this method is called even though the parent is "undefined"
        If Me.Parent IsNot Nothing Then

            ' CType throws InvalidCastException if the hosting form is not a DevicePodChildForm,
            ' so this control can only be placed on that form type.
            deviceForm = CType(Me.ParentForm, DevicePodChildForm)

            ' With no device nothing is loaded or wired: no table data, no handlers, and the
            ' buttons keep the disabled state from the constructor.
            If deviceForm.NimDevice IsNot Nothing Then

                ' update the height of the parent so the entire controller is on the screen
                If Me.Parent.Height < Me.Height Then
                    ' The parent is only ever grown to fit the control, never shrunk.
                    Me.Parent.Height = Me.Height
                End If

                ' load the default table settings
                LoadDefaultPresetData()

                ' No row is selected yet, so grid 1 is passed as the reference grid for the
                ' initial button state.
                DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dp1DataGridView, dpSaveButton, dpClearButton, dpRecallButton)

                ' add event handlers
                For Each dgv As NetworkManagerDataGridView In dpDgvList
                    ' Every handler here reads deviceForm, which is why they are attached only
                    ' once the device form is known; parentForm_FormClosing detaches exactly this
                    ' set, so a handler added here must also be removed there.
                    AddHandler dgv.CellMouseClick, AddressOf presetsDataGridView_CellMouseClick
                    AddHandler dgv.CellBeginEdit, AddressOf dpDataGridView_CellBeginEdit
                    AddHandler dgv.CellEndEdit, AddressOf dpDataGridView_CellEndEdit
                    AddHandler dgv.SelectionChanged, AddressOf dpDataGridView_SelectionChanged
                    ' Both key events go to the same handler, so grid keys and dialog keys such as
                    ' Tab and the arrows share one set of rules.
                    AddHandler dgv.ProcDataGridViewKey, AddressOf dpDataGridView_ProcDataGridViewKey
                    AddHandler dgv.ProcDialogKey, AddressOf dpDataGridView_ProcDialogKey
                    AddHandler dgv.CurrentCellDirtyStateChanged, AddressOf dpDataGridView_CurrentCellDirtyStateChanged
                    ' This handler swaps its ByRef argument so that any attempt to make column 0
                    ' current lands on column 1 of the same row.
                    AddHandler dgv.PreviewSetCurrentCellAddress, AddressOf dpDataGridView_PreviewSetCurrentCellAddress
                Next

                AddHandler dpSaveButton.Click, AddressOf dpSaveButton_Click
                AddHandler dpRecallButton.Click, AddressOf dpRecallButton_Click
                AddHandler dpClearButton.Click, AddressOf dpClearButton_Click
                AddHandler dpPanel.Leave, AddressOf dpControlsPanel_Leave
                ' When the presets panel is shown or hidden, panel_VisibleChanged recentres this
                ' control inside its parent.
                AddHandler deviceForm.DevicePanelList(DEVPANID_PRESETS).VisibleChanged, AddressOf panel_VisibleChanged
                ' Reactivating the form returns keyboard focus to whichever grid still holds a
                ' current cell.
                AddHandler ParentForm.Activated, AddressOf parentForm_Activated
                AddHandler ParentForm.FormClosing, AddressOf parentForm_FormClosing
                ' Changes to the device's bypass flag re-run UpdateTableAppearance so the grids
                ' follow the device's configurable state.
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

                ' Sets the enabled state of the grids, clears any selection and refreshes the
                ' buttons for the current device state.
                UpdateTableAppearance()

            End If

        End If

        ' call the original OnParentChanged() routine
        MyBase.OnParentChanged(e)

    End Sub

    'This method overrides the FormClosing event that occurs in the child form containing the device panel control.
    '   The FormClosing event is called when the Pro64 application window closes. Typically, the DevicePresetsControl()
    '   is undocked before the Pro64 application window is closed and therefore the Pro64 application window FormClosing
    '   event also results in the DevicePresetsControl  FormClosing event. However, if the Pro64 application window is
    '   closing before the DevicePresetsControl is undocked, then the device panel controls "I/O gains, presets, and overview" are closed
    '   first before the Pro64 application window (the Pro64 application window close is cancelled in each of the device panel controls
    '   undocking cases). Note that the bottom control panel remains showing even during | before the Pro64 application closes.
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' Only a user close detaches the handlers; for any other CloseReason, such as
        ' MdiFormClosing, the close is cancelled and everything stays wired.
        If e.CloseReason = CloseReason.UserClosing Then

            ' remove event handlers
            For Each dgv As NetworkManagerDataGridView In dpDgvList
                ' RemoveHandler with AddressOf the same method detaches the delegate added in
                ' OnParentChanged; the two lists must stay identical.
                RemoveHandler dgv.CellMouseClick, AddressOf presetsDataGridView_CellMouseClick
                RemoveHandler dgv.CellBeginEdit, AddressOf dpDataGridView_CellBeginEdit
                RemoveHandler dgv.CellEndEdit, AddressOf dpDataGridView_CellEndEdit
                RemoveHandler dgv.SelectionChanged, AddressOf dpDataGridView_SelectionChanged
                RemoveHandler dgv.ProcDataGridViewKey, AddressOf dpDataGridView_ProcDataGridViewKey
                RemoveHandler dgv.ProcDialogKey, AddressOf dpDataGridView_ProcDialogKey
                RemoveHandler dgv.CurrentCellDirtyStateChanged, AddressOf dpDataGridView_CurrentCellDirtyStateChanged
                RemoveHandler dgv.PreviewSetCurrentCellAddress, AddressOf dpDataGridView_PreviewSetCurrentCellAddress
            Next

            RemoveHandler dpSaveButton.Click, AddressOf dpSaveButton_Click
            RemoveHandler dpRecallButton.Click, AddressOf dpRecallButton_Click
            RemoveHandler dpClearButton.Click, AddressOf dpClearButton_Click
            RemoveHandler dpPanel.Leave, AddressOf dpControlsPanel_Leave
            RemoveHandler deviceForm.DevicePanelList(DEVPANID_PRESETS).VisibleChanged, AddressOf panel_VisibleChanged
            RemoveHandler ParentForm.Activated, AddressOf parentForm_Activated
            ' This detaches the very handler that is running, which takes effect for later closes
            ' only.
            RemoveHandler ParentForm.FormClosing, AddressOf parentForm_FormClosing
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

        Else
            ' Cancelling keeps this form open whenever the close did not come from the user.
            e.Cancel = True
        End If

    End Sub


    'This method enables or disables the app menu items (Save/Recall/Clear Presets) based
    '   on which preset is selected and whether or not the preset contains data.
    Public Sub EnableMenuItems(ByVal SaveMenuItem As System.Windows.Forms.ToolStripMenuItem, ByVal RecallMenuItem As System.Windows.Forms.ToolStripMenuItem, ByVal ClearMenuItem As System.Windows.Forms.ToolStripMenuItem, ByVal ClearAllMenuItem As System.Windows.Forms.ToolStripMenuItem)

        ' When no grid has a current cell this is a hidden, rowless placeholder grid, so
        ' dgv.Visible is False below and no preset counts as selected.
        Dim dgv As DataGridView = GetCurrentlySelectedPresetDataGridView() 'Set datagridview
        Dim RowIndex As Integer = 1
        ' Column 0 holds the preset number shown in the table; column 1 holds the name.
        Dim ColIndex As Integer = 0
        Dim PresetNumber As Integer = 0
        Dim rowIsSelected As Boolean = False
        Dim presetContainsData As Boolean = False
        Dim presetContainsFactoryData As Boolean = False
        Dim checkAllRows As Boolean = False
        ' Placeholder name marking a preset with no stored data; the same text is tested in
        ' CellBeginEdit and the Ctrl+C handler, so all three must agree.
        Dim emptyPresetString As String = " - Empty - "

        ' Everything starts disabled, so when the device is not configurable all four items stay
        ' off.
        SaveMenuItem.Enabled = False
        RecallMenuItem.Enabled = False
        ClearMenuItem.Enabled = False
        ClearAllMenuItem.Enabled = False

        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then

            ' if the panel is visible (for the current active child form window) then we want to check all of the rows
            '  if any of the presets in the file contain data, we want to enable the clear all preset menu item
            If Me.Visible Then
                ' Scans PresetList indices 0 to 15 (presets 1 to 16) and stops at the first
                ' non-empty name, so PresetList must hold at least sixteen entries; when the
                ' control is hidden no scan is made and Clear All stays off.
                PresetNumber = 0

                Do While PresetNumber <= 15
                    ' if any of the presets (1 through 16) contain data then checkAllRows returns true
                    If Not (deviceForm.DeviceUserData.PresetList(PresetNumber).PresetName.ToString = emptyPresetString) Then
                        checkAllRows = True
                        Exit Do
                    End If
                    PresetNumber = PresetNumber + 1
                Loop
            End If

            ' The preset index is the number shown in column 0 of the selected row minus one; for
            ' example a row showing 5 maps to PresetList(4).
            Try

                ' if the currently selected preset datagridview is visible and the device associated with the device pod's
                '   user data is configurable
                If dgv.Visible AndAlso DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then

                    ' walk the currently selected row in the datagridview
                    PresetNumber = CInt(dgv.Item(ColIndex, dgv.SelectedRows.Item(0).Index).Value) - 1

                    ' if this selected rows' preset contains data
                    If Not (deviceForm.DeviceUserData.PresetList(PresetNumber).PresetName.ToString = emptyPresetString) Then
                        ' A preset counts as holding data whenever its name is anything other than
                        ' the empty placeholder, including a blank name.
                        presetContainsData = True
                    End If

                    ' the currently selected preset datagridview is visible and the device associated with the device pod's
                    '   user data is configurable
                    rowIsSelected = True

                End If

            Catch ex As Exception

                ' Any failure, such as reading SelectedRows.Item(0) when no row is selected or a
                ' non-numeric preset number, is treated as no selection instead of being raised.
                rowIsSelected = False

            Finally

                ' Decision table, worked: no row selected gives only Clear All (if any preset has
                ' data); an edit in progress gives nothing; a selected preset with data gives
                ' Save, Recall and Clear; a selected empty preset gives only Save.
                If rowIsSelected = False Then ' check to see if datagridview row is selected

                    SaveMenuItem.Enabled = False
                    RecallMenuItem.Enabled = False
                    ClearMenuItem.Enabled = False
                    ClearAllMenuItem.Enabled = checkAllRows

                ElseIf dgv.IsCurrentCellDirty = True Then

                    ' While a cell holds unsaved text even Clear All is off, matching the buttons
                    ' that CurrentCellDirtyStateChanged disables.
                    SaveMenuItem.Enabled = False
                    RecallMenuItem.Enabled = False
                    ClearMenuItem.Enabled = False
                    ClearAllMenuItem.Enabled = False

                ElseIf presetContainsData Then

                    ' Recall and Clear need stored data, so they are offered only in this branch.
                    SaveMenuItem.Enabled = True
                    RecallMenuItem.Enabled = True
                    ClearMenuItem.Enabled = True
                    ClearAllMenuItem.Enabled = checkAllRows

                Else

                    ' An empty preset can be written to but has nothing to recall or clear.
                    SaveMenuItem.Enabled = True
                    RecallMenuItem.Enabled = False
                    ClearMenuItem.Enabled = False
                    ClearAllMenuItem.Enabled = checkAllRows

                End If

            End Try
        End If

    End Sub

    'This method clear all rows in the datagridviews
    Public Sub ClearAllSelections()
        ' EndEdit first commits any open name edit, which raises CellEndEdit and saves it, before
        ' the current cell and selection are dropped.
        For Each dgv As DataGridView In dpDgvList
            dgv.EndEdit()
            dgv.CurrentCell = Nothing
            dgv.ClearSelection()
        Next dgv
    End Sub

    'This method clears all of the data in the presets file
    Public Sub ClearAllPresets()
        ' Acts on all sixteen presets, so unlike the single-preset methods it needs no selected
        ' grid.
        DevicePresetsUtil.ClearAllPresetFileEntries(presetFileContent, deviceForm.NimDevice, deviceForm.DeviceUserData, dp1DataGridView, dp2DataGridView, dp3DataGridView, dp4DataGridView)
    End Sub

    'This method save the preset file data for the selected preset 
    Public Sub SaveSelectedPreset()
        ' If nothing is selected this is the hidden placeholder grid, and that is what the utility
        ' receives.
        Dim dgv As DataGridView = GetCurrentlySelectedPresetDataGridView()

        DevicePresetsUtil.SavePresetData(presetFileContent, deviceForm.NimDevice, dgv, deviceForm.DeviceUserData)
        ' The button states are recomputed for the same grid so they reflect the newly saved data.
        DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dgv, dpSaveButton, dpClearButton, dpRecallButton)
    End Sub

    'This method recalls the preset file data for the selected preset 
    Public Sub RecallSelectedPreset()
        ' Recall takes the whole device form rather than the device and user data, and the button
        ' states are not refreshed afterwards.
        DevicePresetsUtil.RecallPresetData(presetFileContent, deviceForm, GetCurrentlySelectedPresetDataGridView())
    End Sub

    Public Sub ClearSelectedPreset()
        Dim dgv As DataGridView = GetCurrentlySelectedPresetDataGridView()

        ' Clear the device preset data in the presets file and device user data
        DevicePresetsUtil.ClearPresetFileEntry(presetFileContent, deviceForm.NimDevice, dgv, deviceForm.DeviceUserData)
        DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dgv, dpSaveButton, dpClearButton, dpRecallButton)
    End Sub

    'This method is a private because calling it returns a class that can be used to change the entire
    'datagridview if you want.  This method should be used carefully.
    Private Function GetCurrentlySelectedPresetDataGridView() As DataGridView
        ' Placeholder returned when no grid has a current cell: it belongs to no form, has no
        ' rows, and is invisible and disabled, so callers test Visible to tell it from a real
        ' grid.
        Dim dgv As New DataGridView
        dgv.Visible = False
        dgv.Enabled = False

        'determine which preset is selected
        If Not dp1DataGridView.CurrentCell Is Nothing Then
            ' Grids are checked in order 1 to 4 and the first with a current cell wins;
            ' focusSelectedControl keeps the others cleared so normally only one qualifies.
            dgv = dp1DataGridView
        ElseIf Not dp2DataGridView.CurrentCell Is Nothing Then
            dgv = dp2DataGridView
        ElseIf Not dp3DataGridView.CurrentCell Is Nothing Then
            dgv = dp3DataGridView
        ElseIf Not dp4DataGridView.CurrentCell Is Nothing Then
            dgv = dp4DataGridView
        End If

        Return dgv
    End Function

    'This method prints the preset data.
    Public Sub PrintPresetData()
        ' Horizontal start of the printout; the vertical start is 100 plus the printer's relative
        ' margin plus 30, so a margin of 20 gives Y = 150.
        Const XPOS As Single = 80
        Dim newLoc As PointF
        newLoc.X = XPOS
        newLoc.Y = 100 + PrintUtil.prGetYMarginRel() + 30
        PrintUtil.prPresets(newLoc)
    End Sub

    ' Update table visuals when device data is updated
    Public Sub UpdateTableAppearance()

        ' if device is configurable (switch not in bypass mode) 
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then
            ' All four grids are switched together so none is ever editable while the others are
            ' not.
            dp1DataGridView.Enabled = True
            dp2DataGridView.Enabled = True
            dp3DataGridView.Enabled = True
            dp4DataGridView.Enabled = True
        Else
            dp1DataGridView.Enabled = False
            dp2DataGridView.Enabled = False
            dp3DataGridView.Enabled = False
            dp4DataGridView.Enabled = False
        End If

        ' Selections are dropped after the enabled state changes so no row stays selected in a
        ' grid that has just been disabled.
        ClearAllSelections()

        DevicePresetsUtil.UpdateAppearance_DevicePreset_Table(deviceForm.NimDevice, dp1DataGridView)
        DevicePresetsUtil.UpdateAppearance_DevicePreset_Table(deviceForm.NimDevice, dp2DataGridView)
        DevicePresetsUtil.UpdateAppearance_DevicePreset_Table(deviceForm.NimDevice, dp3DataGridView)
        DevicePresetsUtil.UpdateAppearance_DevicePreset_Table(deviceForm.NimDevice, dp4DataGridView)
        ' After ClearAllSelections no row is selected, so grid 1 serves only as the reference for
        ' computing the no-selection button state.
        DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dp1DataGridView, dpSaveButton, dpClearButton, dpRecallButton)
    End Sub

    '****************************************************************************************
    ' Private Methods
    '****************************************************************************************

    Private Sub presetsDataGridView_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' A right click does not select a row by default, so it is done here to make the row under
        ' the pointer the target of later Save, Recall and Clear actions.
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' select row and set current cell if user clicks with the right mouse button
        If (e.Button = Windows.Forms.MouseButtons.Right) AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            dgv.ClearSelection()
            dgv.Rows(e.RowIndex).Selected = True
            dgv.CurrentCell = dgv(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

    Private Sub dpDataGridView_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' When editing starts on an empty preset the placeholder text is removed so the user types
        ' into a blank cell; the cell must hold a value, as ToString is called on it.
        If dgv.CurrentCell.Value.ToString = " - Empty - " Then
            dgv.CurrentCell.Value = ""
        End If

    End Sub

    Private Sub dpDataGridView_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' The edited name is written to the preset data once editing ends, and then the button
        ' states, disabled while the cell was dirty, are recomputed.
        DevicePresetsUtil.PerformEndOfEditSave(presetFileContent, deviceForm.NimDevice, dgv, deviceForm.DeviceUserData)
        DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dgv, dpSaveButton, dpClearButton, dpRecallButton)

    End Sub

    Private Sub dpDataGridView_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Each grid holds four presets; selection changes raised while it has any other row count,
        ' such as during loading, are ignored.
        ' The rule runs once the grid has finished moving: Mono raises this event between
        ' clearing the old row and selecting the new one, when no row is selected yet.
        If (dgv.Rows.Count = 4) Then
            If Me.IsHandleCreated Then
                Me.BeginInvoke(New Action(Of DataGridView)(AddressOf focusSelectedControl), dgv)
            Else
                focusSelectedControl(dgv)
            End If
        End If
    End Sub

    Private Sub focusSelectedControl(ByVal dgv As DataGridView)

        Dim otherDgv As DataGridView

        ' A grid that gains a selection takes focus and clears every other grid, keeping at most
        ' one current cell across the four, which GetCurrentlySelectedPresetDataGridView depends
        ' on.
        If (dgv.SelectedRows.Count <> 0) Then
            ' The text box used while editing is a child of the grid, so ContainsFocus is true
            ' during an edit and focus is not pulled away from it.
            If Not dgv.ContainsFocus Then
                dgv.Select()
            End If

            For Each otherDgv In dpDgvList
                If otherDgv IsNot dgv Then
                    ' Clearing another grid may raise its SelectionChanged, which comes back here
                    ' with no selection and takes the else branch.
                    otherDgv.CurrentCell = Nothing
                    otherDgv.ClearSelection()
                End If
            Next

        Else
            ' A grid left with no selected row also loses its current cell, so it is no longer
            ' reported as the selected grid.
            dgv.CurrentCell = Nothing
            dgv.ClearSelection()
        End If

        DevicePresetsUtil.EnableOrDisableSaveClearRecallButtons(deviceForm.NimDevice, deviceForm.DeviceUserData.PresetList, dgv, dpSaveButton, dpClearButton, dpRecallButton)

    End Sub

    Private Sub dpSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button and the matching menu item share SaveSelectedPreset, so both act on the same
        ' selected preset.
        SaveSelectedPreset()
    End Sub

    Private Sub dpRecallButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RecallSelectedPreset()
    End Sub

    Private Sub dpClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ClearSelectedPreset()
    End Sub

    Private Sub dpControlsPanel_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' Selections are dropped only when focus moved to another control on the same form; if the
        ' whole form lost focus they are kept so parentForm_Activated can restore them.
        If Me.ParentForm.ContainsFocus Then
            ClearAllSelections()
        End If
    End Sub

    Private Sub dpDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)

        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' With no current cell every key falls through to the grid's default handling.
        If Not dgv.CurrentCell Is Nothing Then
            Dim dgvListIndex As Integer = dpDgvList.IndexOf(dgv)

            ' Tab first commits any open edit, then moves one row down or up; Handled stops the
            ' grid's own Tab behaviour.
            If e.KeyCode = Keys.Tab Then
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                End If
                If Not e.Shift Then
                    handleTabKey(dgv, dgvListIndex)
                Else
                    handleShiftTabKey(dgv, dgvListIndex)
                End If
                e.Handled = True

            ElseIf e.KeyCode = Keys.Enter Then ' handles enter key
                ' Enter toggles editing: it commits an open edit, otherwise it starts one on a
                ' writable cell.
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                ElseIf Not dgv.CurrentCell.ReadOnly Then
                    dgv.BeginEdit(True)
                End If

                'handles the left arrow
                e.Handled = True
            ElseIf e.KeyCode = Keys.Left Then
                ' Left moves to the same row, name column, of the grid to the left, for example
                ' row 2 of grid 3 to row 2 of grid 2; it does nothing in grid 1 or while editing,
                ' and is always marked handled.
                If Not dgv.CurrentCell.IsInEditMode AndAlso dgvListIndex <> 0 Then
                    Dim rowIndex As Point = dgv.CurrentCellAddress
                    dgv.CurrentCell = Nothing
                    dpDgvList.Item(dgvListIndex - 1).Select()
                    dpDgvList.Item(dgvListIndex - 1).CurrentCell = dpDgvList.Item(dgvListIndex - 1).Rows(rowIndex.Y).Cells(1)
                End If

                'handles the right arrow
                e.Handled = True
            ElseIf e.KeyCode = Keys.Right Then
                ' Mirror of the Left case; index 3 is the last of the four grids.
                If Not dgv.CurrentCell.IsInEditMode AndAlso dgvListIndex <> 3 Then
                    Dim rowIndex As Point = dgv.CurrentCellAddress
                    dgv.CurrentCell = Nothing
                    dpDgvList.Item(dgvListIndex + 1).Select()
                    dpDgvList.Item(dgvListIndex + 1).CurrentCell = dpDgvList.Item(dgvListIndex + 1).Rows(rowIndex.Y).Cells(1)
                End If

                'handles the up and down arrows
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                ' Up and Down keep their default row movement except while the cell has unsaved
                ' text, when they are swallowed.
                If dgv.IsCurrentCellDirty Then
                    e.Handled = True
                End If

                'Handles the delete key
            ElseIf e.KeyCode = Keys.Delete AndAlso Not dgv.CurrentCell.IsInEditMode Then
                ' Delete opens an edit and blanks the text; nothing is stored until the edit ends
                ' and CellEndEdit saves the blank name.
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = ""
                e.Handled = True

                '/*************************************************************************************/
                '/*  These Key handlers are for accessing buttons below the last row using alt + letter
                '/*************************************************************************************/
            ElseIf e.KeyCode = Keys.C AndAlso e.Alt AndAlso Not dpClearButton.Enabled Then 'clear button alt+c
                ' Alt+letter is swallowed only when the matching button is disabled; when enabled
                ' the key passes on so the button's mnemonic fires. These tests come before
                ' Ctrl+C, which needs Control rather than Alt.
                e.Handled = True
            ElseIf e.KeyCode = Keys.R AndAlso e.Alt AndAlso Not dpRecallButton.Enabled Then ' recall button alt+r
                e.Handled = True
            ElseIf e.KeyCode = Keys.S AndAlso e.Alt AndAlso Not dpSaveButton.Enabled Then 'save button alt+s
                e.Handled = True

                ' handles copy using ctrl + c if cell contains a value
            ElseIf e.KeyCode = Keys.C AndAlso e.Control Then
                ' Only the cell's own text is copied, and an empty preset clears the clipboard;
                ' Handled stops the grid's copy, which with this ClipboardCopyMode would add
                ' header text.
                If dgv.CurrentCell.FormattedValue.ToString <> " - Empty - " AndAlso dgv.CurrentCell.FormattedValue.ToString <> "" Then
                    Clipboard.SetText(dgv.CurrentCell.FormattedValue.ToString)
                Else
                    Clipboard.Clear()
                End If
                e.Handled = True
            End If

        End If
    End Sub

    Private Sub dpDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)
        ' Dialog keys follow exactly the same rules as ordinary grid keys.
        dpDataGridView_ProcDataGridViewKey(sender, e)
    End Sub

    ''' <summary>
    ''' Moves to the name column of the next row; past row 3 it moves to row 0 of the next grid, for
    ''' example row 3 of grid 2 goes to row 0 of grid 3, and past grid 4 focus goes to the overview
    ''' control. The ByRef index change is written back to the caller's local, which is not read
    ''' again.
    ''' </summary>
    Private Sub handleTabKey(ByRef dgv As DataGridView, ByRef dgvListIndex As Integer)
        If dgv.CurrentCell IsNot Nothing Then
            Dim newRowIndex As Integer = dgv.CurrentCellAddress.Y + 1
            If newRowIndex = dgv.Rows.Count Then
                dgvListIndex += 1
                If dgvListIndex <> dpDgvList.Count Then
                    dpDgvList(dgvListIndex).ClearSelection()
                    dpDgvList(dgvListIndex).CurrentCell = dpDgvList(dgvListIndex).Rows(0).Cells(1)
                    ' Selecting the row raises SelectionChanged, which focuses the new grid and
                    ' clears the one being left.
                    dpDgvList(dgvListIndex).Rows(0).Selected = True
                Else
                    ' True asks the overview control to focus its first control, so Tab wraps
                    ' forward out of the presets.
                    deviceForm.DeviceOverviewCtrl.SetInputFocus(True)
                End If
            Else
                dgv.ClearSelection()
                dgv.CurrentCell = dgv(1, newRowIndex)
                dgv.Rows(newRowIndex).Selected = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reverse of handleTabKey: above row 0 it moves to row 3 of the previous grid, and above grid
    ''' 1 it hands focus to the last control of the visible outputs or inputs panel, or to the ASI2
    ''' outputs control for the QUADDA_QUADAD device type.
    ''' </summary>
    Private Sub handleShiftTabKey(ByRef dgv As DataGridView, ByRef dgvListIndex As Integer)
        If dgv.CurrentCell IsNot Nothing Then
            Dim newRowIndex As Integer = dgv.CurrentCellAddress.Y - 1
            If newRowIndex = -1 Then
                dgvListIndex -= 1
                If dgvListIndex <> -1 Then
                    dpDgvList(dgvListIndex).ClearSelection()
                    dpDgvList(dgvListIndex).CurrentCell = dpDgvList(dgvListIndex).Rows(3).Cells(1)
                    dpDgvList(dgvListIndex).Rows(3).Selected = True
                ElseIf deviceForm.NimDevice.TypeId <> Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                    ' Outputs are preferred over inputs; if neither panel is visible no control
                    ' receives focus.
                    If deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible Then 'Outputs
                        deviceForm.DeviceOutputsCtrl.SetInputFocus(False)
                    ElseIf deviceForm.DevicePanelList(DEVPANID_CHSET1).Visible Then
                        deviceForm.DeviceInputsCtrl.SetInputFocus(False)
                    End If
                Else
                    deviceForm.DeviceOutputsCtrl_ASI2.SetInputFocus(False)
                End If
            Else
                dgv.ClearSelection()
                dgv.CurrentCell = dgv(1, newRowIndex)
                dgv.Rows(newRowIndex).Selected = True
            End If
        End If

    End Sub

    Private Sub dpDataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)

        'if the current value is dirty meaning that the user has changed some value
        If dgv.IsCurrentCellDirty Then
            ' As soon as a name is changed all three buttons are disabled; they are re-enabled by
            ' the refresh in CellEndEdit.
            dpClearButton.Enabled = False
            dpSaveButton.Enabled = False
            dpRecallButton.Enabled = False
        End If
    End Sub

    Private Sub panel_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Centres the control in its parent; for a parent of 700 by 200 and a control of 548 by
        ' 149, Left = CInt(350 - 274) = 76 and Top = CInt(100 - 74.5) = 26, since CInt rounds the
        ' half to the even number.
        Me.Left = CInt(Me.Parent.Width / 2 - Me.Width / 2)
        Me.Top = CInt(Me.Parent.Height / 2 - Me.Height / 2)
    End Sub

    Private Sub parentForm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        ' If no grid has a current cell the placeholder grid is passed and takes the no-selection
        ' branch of focusSelectedControl.
        focusSelectedControl(GetCurrentlySelectedPresetDataGridView())
    End Sub

    Private Sub dpDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As DataGridViewCellEventArgs)
        ' set current cell to the first column if user tries to go to the 0th column
        If e.ColumnIndex = 0 Then
            ' The replacement args go back through the ByRef parameter, so a click on a preset
            ' number cell in row 2 makes cell (1, 2) current instead.
            e = New DataGridViewCellEventArgs(1, e.RowIndex)
        End If
    End Sub

    Private Sub device_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Select Case e.PropertyName

            ' Only the bypass flag is acted on; all other property changes are ignored.
            Case Is = "Y2SwitchBypassFlag" ' whether or not ASI2 is in bypass (no configuration controls enabled)
                UpdateTableAppearance()

        End Select

    End Sub

    Public Sub SetInputFocus(ByVal firstCtrl As Boolean)
        Dim dgv As DataGridView
        Dim rowIndex As Integer

        ' True enters from the front at grid 1 row 0; False enters from the end at grid 4 row 3,
        ' as when Shift+Tab arrives from a later control.
        If (firstCtrl = True) Then
            dgv = dp1DataGridView
            rowIndex = 0
        Else
            dgv = dp4DataGridView
            rowIndex = 3
        End If

        dgv.Select()
        ' ClearAllSelections also commits any open edit before the new cell is set.
        ClearAllSelections()
        dgv.CurrentCell = dgv(1, rowIndex)
        dgv.Rows(rowIndex).Selected = True

    End Sub

    Public Sub HideControl()
        ' Does nothing when the presets panel is already hidden.
        If deviceForm.DevicePanelList(DEVPANID_PRESETS).Visible Then
            Dim dgv As DataGridView = GetCurrentlySelectedPresetDataGridView()
            ' A visible grid means a real preset is selected, so its open edit is committed and
            ' saved before the panel is hidden.
            If dgv.Visible Then
                dgv.EndEdit()
                ClearAllSelections()
            End If

            deviceForm.DevicePanelList(DEVPANID_PRESETS).Visible = False
        End If
    End Sub

End Class
