''' <summary>
''' Virtual-mode grid panel for one device's input channels. Rows start empty, and every cell value
''' is pulled from deviceForm.NimDevice.AudioInChans in CellValueNeeded and written back in
''' CellValuePushed. Nothing is wired until OnParentChanged finds a parent form that carries a
''' device. The handlers it adds are removed only when the user closes that form. Grid row index and
''' channel index are the same number throughout, because one row is added per entry in
''' AudioInChans.
''' </summary>
Public Class DeviceAudioLineInputsControl
    Implements Pro64CustomControls.IDeviceResources

    ' Control members
    Private _resources As Pro64CustomControls.DeviceResources
    ''' <summary>
    ''' Holds the cell address captured when an edit in the channel-name column first turns dirty.
    ''' CellEndEdit moves the current cell back to this address after list change events are
    ''' switched on again and the bindings are reset.
    ''' </summary>
    Private userEditCurrentCellAddr As Point
    ''' <summary>
    ''' Holds the current cell address saved by the PreListChanged handler and compared in the
    ''' PostListChanged handler. An X of -1 means the grid had no current cell before the change,
    ''' and that leads to clearing the selection rather than restoring a cell.
    ''' </summary>
    Private dataSourceUpdateCurrentCellAddr As Point
    Private previousBaseSlotRangeStart As Integer = 0
    ''' <summary>
    ''' Set once in OnParentChanged from MicInputChannelCt &gt; 0. It chooses the wide column layout
    ''' and decides whether the clear-settings menu items are shown at all.
    ''' </summary>
    Private micInputCapable As Boolean = False

    ''' <summary>
    ''' Refers to the combo box editing control of a slot cell while its editor is open, and is
    ''' Nothing otherwise. While it is set, the key handler skips its own Tab, arrow, Enter, Delete
    ''' and Ctrl+C handling and only swallows End, Home, PageUp and PageDown.
    ''' </summary>
    Private combBoxUnderEdit As ComboBox
    ''' <summary>
    ''' These are indexes into deviceForm.DevicePanelList. The overview panel's height sets the
    ''' minimum height of the parent here. The visibility of the CHSET2 and PRESETS panels decides
    ''' which control gets focus when Tab leaves the last cell.
    ''' </summary>
    Const DEVPANID_OVERVIEW As Integer = 0
    Const DEVPANID_CHSET1 As Integer = 1
    Const DEVPANID_CHSET2 As Integer = 2
    Const DEVPANID_PRESETS As Integer = 3

    ''' <summary>
    ''' Cached in OnParentChanged. Every handler and public method dereferences it and its
    ''' NimDevice, so none of them may run before the control has been parented to a form that has a
    ''' device.
    ''' </summary>
    Private deviceForm As DevicePodChildForm

    ''' <summary>Property provides access to DeviceResources interface.</summary>
    Public Property DeviceResources() As Pro64CustomControls.DeviceResources Implements Pro64CustomControls.IDeviceResources.DeviceResources
        Get
            ' Returns Nothing until OnParentChanged has built the resources object for a parented
            ' device.
            Return _resources
        End Get
        Set(ByVal value As Pro64CustomControls.DeviceResources)
            _resources = value
        End Set
    End Property
    ''' <summary>Creates a new device inputs control.</summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Replaces the font-based scaling the designer sets. Without scaling, the pixel widths
        ' assigned in OnParentChanged (307, 556 or 596) are applied as given and not rescaled.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None

    End Sub

    ''' <summary>
    ''' Performs all setup for the control. It sizes the grid for the device type, adds one virtual
    ''' row per input channel, and hooks grid, device, menu and form events. It then refreshes the
    ''' appearance and the per-row edit states. It runs on every parent change but acts only when
    ''' there is a parent whose form carries a device.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.Parent Is Nothing = False Then
            ' This is an implicit narrowing conversion from Form, so the parent form must be a
            ' DevicePodChildForm or the assignment throws.
            deviceForm = Me.ParentForm

            ' Only configure control if parented device form has an NMI device present.
            If deviceForm.NimDevice Is Nothing = False Then

                ' Set AnetSlotIdColumn Resources property.
                _resources = New Pro64CustomControls.DeviceResources
                ' The resources object pairs the NMI with this device. The slot column below
                ' receives the same instance, so its combo cells can look up slot allocation for
                ' this device.
                With _resources
                    .NMI = deviceForm.NimNMI
                    .NMIDevice = deviceForm.NimDevice
                End With
                Me.anetSlotIdColumn.Resources = _resources


                ' Cache Device class MIC input capability.
                micInputCapable = deviceForm.NimDevice.MicInputChannelCt > 0

                ' Initialize DataGridView based on existing device data.
                Me.lineInputsDataGridView.Rows.Add(deviceForm.NimDevice.AudioInChans.Count)


                ' Initialize Channel Settings.
                Me.channelSRCFlagColumn.Visible = False
                ' The SRC column starts hidden and read-only for every device type. Only the AD16
                ' branch below shows it and makes it editable again.
                Me.channelSRCFlagColumn.ReadOnly = True

                ' Set AD16 specific column visibility and read-only states, if appropriate.
                If micInputCapable = True OrElse _
                        deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then

                    ' The wide layout is used for any mic-capable device or for an AD16, and it
                    ' shows all six preamp columns as editable. Whether an individual cell can be
                    ' edited is decided later per row in refreshChanDisplayStatus.
                    Me.channelMuteFlagColumn.Visible = True
                    Me.channelMuteFlagColumn.ReadOnly = False
                    Me.channelGainColumn.Visible = True
                    Me.channelGainColumn.ReadOnly = False
                    Me.channelPhaseFlagColumn.Visible = True
                    Me.channelPhaseFlagColumn.ReadOnly = False
                    Me.channelLowCutFlagColumn.Visible = True
                    Me.channelLowCutFlagColumn.ReadOnly = False
                    Me.channelPadFlagColumn.Visible = True
                    Me.channelPadFlagColumn.ReadOnly = False
                    Me.channel48VFlagColumn.Visible = True
                    Me.channel48VFlagColumn.ReadOnly = False

                    ' The base width covers the narrow columns plus the preamp columns. The narrow
                    ' columns are ID 40, Active 50, Name 175 and Slot 40, which total 305. The
                    ' preamp columns are Mute, Phase, LowCut, Pad and 48V at 40 each plus Gain at
                    ' 50, which total 250. So 305 + 250 = 555 fits in 556. An AD16 adds the
                    ' 40-pixel SRC column, giving 596 and matching the designer size.
                    Dim panelWidth = 556
                    If deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then
                        panelWidth += 40
                        Me.channelSRCFlagColumn.Visible = True
                        Me.channelSRCFlagColumn.ReadOnly = False
                    End If
                    Me.Width = panelWidth
                    Me.lineInputsPanel.Width = panelWidth
                    Me.lineInputsDataGridView.Width = panelWidth
                    Me.lineInputsTableLabel.Visible = False
                    Me.lineInputsWideTableLabel.Visible = True

                Else
                    ' Devices without mic inputs, other than the AD16, hide every preamp column
                    ' and make them read-only. Only ID, Active, Name and Slot remain visible.
                    Me.channelMuteFlagColumn.Visible = False
                    Me.channelMuteFlagColumn.ReadOnly = True
                    Me.channelGainColumn.Visible = False
                    Me.channelGainColumn.ReadOnly = True
                    Me.channelPhaseFlagColumn.Visible = False
                    Me.channelPhaseFlagColumn.ReadOnly = True
                    Me.channelLowCutFlagColumn.Visible = False
                    Me.channelLowCutFlagColumn.ReadOnly = True
                    Me.channelPadFlagColumn.Visible = False
                    Me.channelPadFlagColumn.ReadOnly = True
                    Me.channel48VFlagColumn.Visible = False
                    Me.channel48VFlagColumn.ReadOnly = True

                    ' The narrow width of 307 holds the four visible columns (40 + 50 + 175 + 40 =
                    ' 305) and the 305-pixel narrow header label.
                    Me.Width = 307
                    Me.lineInputsPanel.Width = 307
                    Me.lineInputsDataGridView.Width = 307
                    Me.lineInputsTableLabel.Visible = True
                    Me.lineInputsWideTableLabel.Visible = False
                End If


                ' Set widths of the DataGridView, parent panel and Label controls.
                Dim viewWidth As Integer = lineInputsDataGridView.Width
                ' All three widths were set to the same value above. This step copies the chosen
                ' width to the panel and to both header labels, only one of which is visible at a
                ' time.
                Me.lineInputsPanel.Width = viewWidth
                Me.lineInputsTableLabel.Width = viewWidth
                Me.lineInputsWideTableLabel.Width = viewWidth


                ' Set control width and location.
                If Me.Parent.Width < Me.Width Then

                    ' Device panel control area is smaller than the control.  Reset
                    ' parent panel width to accommodate the control and start the
                    ' control from the panel's left edge.
                    Me.Parent.Width = Me.Width + 6
                    ' When the parent is narrower than the control, the parent is widened to the
                    ' control width plus 6 and the control is placed 3 pixels in. For example, a
                    ' parent of 500 and a control of 556 give a parent of 562 and Left of 3.
                    ' Otherwise the control is centred using floating division and CInt, which
                    ' rounds halves to even. For example, a parent of 801 and a control of 556
                    ' give 400.5 - 278 = 122.5, which rounds to 122.
                    Me.Left = 3
                Else

                    ' Device panel control area is bigger than the control.  Center 
                    ' the control within the panel area.
                    Me.Left = CInt(Me.Parent.Width / 2 - Me.Width / 2)
                End If


                ' Prevent control from being resized, and ensure it fills the device control
                ' panel.  
                If Me.Parent.Height < deviceForm.DevicePanelList(DEVPANID_OVERVIEW).Height Then
                    ' The parent is only ever grown, never shrunk, to at least the overview
                    ' panel's height. The control and grid then take the parent's full height. The
                    ' designer turns the grid's scroll bars off, so rows that fall below that
                    ' height cannot be scrolled into view.
                    Me.Parent.Height = deviceForm.DevicePanelList(DEVPANID_OVERVIEW).Height
                End If
                Me.Height = Me.Parent.Height
                Me.lineInputsDataGridView.Height = Me.Height


                ' Hook-up AudioPanelInputs DataGridView event handlers.
                AddHandler lineInputsDataGridView.CellValueNeeded, AddressOf Me.lineInputsDataGridView_CellValueNeeded
                ' Every AddHandler in this method has a matching RemoveHandler in
                ' parentForm_FormClosing. When a handler is added or renamed here, the matching
                ' removal must be updated too. Otherwise the device objects keep a reference to
                ' this control after the form closes.
                AddHandler lineInputsDataGridView.CellValuePushed, AddressOf Me.lineInputsDataGridView_CellValuePushed
                AddHandler lineInputsDataGridView.CellPainting, AddressOf Me.lineInputsDataGridView_CellPainting
                AddHandler lineInputsDataGridView.CellMouseEnter, AddressOf Me.lineInputsDataGridView_CellMouseEnter
                AddHandler lineInputsDataGridView.CellMouseLeave, AddressOf Me.lineInputsDataGridView_CellMouseLeave
                AddHandler lineInputsDataGridView.CellMouseClick, AddressOf Me.lineInputsDataGridView_CellMouseClick
                AddHandler lineInputsDataGridView.CellEndEdit, AddressOf Me.lineInputsDataGridView_CellEndEdit
                AddHandler lineInputsDataGridView.ProcDataGridViewKey, AddressOf Me.lineInputsDataGridView_ProcDataGridViewKey
                AddHandler lineInputsDataGridView.ProcDialogKey, AddressOf Me.lineInputsDataGridView_ProcDialogKey
                AddHandler lineInputsDataGridView.CurrentCellDirtyStateChanged, AddressOf Me.lineInputsDataGridView_CurrentCellDirtyStateChanged
                AddHandler lineInputsDataGridView.PreviewSetCurrentCellAddress, AddressOf Me.lineInputsDataGridView_PreviewSetCurrentCellAddress
                AddHandler lineInputsDataGridView.SelectionChanged, AddressOf Me.lineInputsDataGridView_SelectionChanged


                ' Hook-up NMI Device Object event handlers.
                AddHandler deviceForm.NimDevice.AudioInChans.PreListChanged, AddressOf device_AudioInChans_PreListChanged
                ' The three list events work as a bracket around each data change. PreListChanged
                ' saves the current cell, ListChanged invalidates the affected rows, and
                ' PostListChanged puts the current cell back if the grid moved it.
                AddHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf device_AudioInChans_ListChanged
                AddHandler deviceForm.NimDevice.AudioInChans.PostListChanged, AddressOf device_AudioInChans_PostListChanged
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

                ' Hook-up Inputs context menu item event handlers.
                AddHandler activateToolStripMenuItem.Click, AddressOf Me.activateToolStripMenuItem_Click
                AddHandler deactivateToolStripMenuItem.Click, AddressOf Me.deactivateToolStripMenuItem_Click
                AddHandler stereoLinkOnToolStripMenuItem.Click, AddressOf Me.stereoLinkOnToolStripMenuItem_Click
                AddHandler stereoLinkOffToolStripMenuItem.Click, AddressOf Me.stereoLinkOffToolStripMenuItem_Click
                AddHandler clearNameToolStripMenuItem.Click, AddressOf Me.clearNameToolStripMenuItem_Click
                AddHandler clearSettingsToolStripMenuItem.Click, AddressOf Me.clearSettingsToolStripMenuItem_Click

                ' Hook-up other event handlers.
                AddHandler Me.Leave, AddressOf Me.lineInputsControlsPanel_Leave
                ' Unhooking depends on this FormClosing handler, so it is itself removed there
                ' together with the other handlers.
                AddHandler deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing
                ' Each activation of the parent form re-applies the focus rule in
                ' focusSelectedControl. That rule either focuses the grid when rows are selected
                ' or clears any stale current cell.
                AddHandler Me.ParentForm.Activated, AddressOf Me.parentForm_Activated


                ' Update DataGridView cell appearance.
                UpdateAppearance()

                ' Update the display status of channel cells.
                Me.refreshChansDisplayStatus()

                ' Set field headers, depending on the device instance.
                Me.channelActiveFlagColumn.ToolTipText = IxsaBexConstants.deviceDataGridInputActiveStatusToolTip
                ' Only these two column tooltips are replaced at run time. The others keep their
                ' designer text, and cell tooltips are turned off in UpdateAppearance.
                Me.channelNameColumn.ToolTipText = IxsaBexConstants.deviceDataGridInputChannelNameToolTip

                ' The order of the final setup steps matters. UpdateAppearance runs first, then
                ' refreshChansDisplayStatus sets per-row edit and LED states, which needs the rows
                ' added above. Clearing selections comes last, so the grid starts with no current
                ' cell and no selected row.
                ClearAllSelections()
            End If
        End If

        ' The base call comes after setup, so ParentChanged subscribers see a fully configured
        ' control.
        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' Everything is unhooked whenever the close goes ahead, whatever its reason. A close that is
    ''' already cancelled stays cancelled, which keeps this control, the form and all the handlers
    ''' alive together.
    ''' </summary>
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Not e.Cancel Then

            ' Unhook AudioPanelInputs DataGridView event handlers.
            RemoveHandler lineInputsDataGridView.CellValueNeeded, AddressOf Me.lineInputsDataGridView_CellValueNeeded
            RemoveHandler lineInputsDataGridView.CellValuePushed, AddressOf Me.lineInputsDataGridView_CellValuePushed
            RemoveHandler lineInputsDataGridView.CellPainting, AddressOf Me.lineInputsDataGridView_CellPainting
            RemoveHandler lineInputsDataGridView.CellMouseEnter, AddressOf Me.lineInputsDataGridView_CellMouseEnter
            RemoveHandler lineInputsDataGridView.CellMouseLeave, AddressOf Me.lineInputsDataGridView_CellMouseLeave
            RemoveHandler lineInputsDataGridView.CellMouseClick, AddressOf Me.lineInputsDataGridView_CellMouseClick
            RemoveHandler lineInputsDataGridView.CellEndEdit, AddressOf Me.lineInputsDataGridView_CellEndEdit
            RemoveHandler lineInputsDataGridView.ProcDataGridViewKey, AddressOf Me.lineInputsDataGridView_ProcDataGridViewKey
            RemoveHandler lineInputsDataGridView.ProcDialogKey, AddressOf Me.lineInputsDataGridView_ProcDialogKey
            RemoveHandler lineInputsDataGridView.CurrentCellDirtyStateChanged, AddressOf Me.lineInputsDataGridView_CurrentCellDirtyStateChanged
            RemoveHandler lineInputsDataGridView.PreviewSetCurrentCellAddress, AddressOf Me.lineInputsDataGridView_PreviewSetCurrentCellAddress
            RemoveHandler lineInputsDataGridView.SelectionChanged, AddressOf Me.lineInputsDataGridView_SelectionChanged

            ' Unhook NMI Device Object event handlers.
            RemoveHandler deviceForm.NimDevice.AudioInChans.PreListChanged, AddressOf device_AudioInChans_PreListChanged
            RemoveHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf device_AudioInChans_ListChanged
            RemoveHandler deviceForm.NimDevice.AudioInChans.PostListChanged, AddressOf device_AudioInChans_PostListChanged
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

            ' Unhook Inputs context menu item event handlers.
            RemoveHandler activateToolStripMenuItem.Click, AddressOf Me.activateToolStripMenuItem_Click
            RemoveHandler deactivateToolStripMenuItem.Click, AddressOf Me.deactivateToolStripMenuItem_Click
            RemoveHandler stereoLinkOnToolStripMenuItem.Click, AddressOf Me.stereoLinkOnToolStripMenuItem_Click
            RemoveHandler stereoLinkOffToolStripMenuItem.Click, AddressOf Me.stereoLinkOffToolStripMenuItem_Click
            RemoveHandler clearNameToolStripMenuItem.Click, AddressOf Me.clearNameToolStripMenuItem_Click
            RemoveHandler clearSettingsToolStripMenuItem.Click, AddressOf Me.clearSettingsToolStripMenuItem_Click

            ' Unhook other event handlers.
            RemoveHandler Me.Leave, AddressOf Me.lineInputsControlsPanel_Leave
            RemoveHandler deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing
            ' ParentForm is still set at this point because the form has not finished closing.
            ' RemoveHandler therefore reaches the same form object whose Activated event was
            ' hooked.
            RemoveHandler Me.ParentForm.Activated, AddressOf Me.parentForm_Activated

        Else
            ' The close is already cancelled and stays so.  Control objects are instantiated once in 
            ' a life-cycle and disposed once, the device form panels in the life-cycle. 
            ' Each time a new device form is instantiated, the control objects and their
            ' event handlers are re-instantiated once again. 
            e.Cancel = True

        End If
    End Sub
    ''' <summary>Used to enable menu items in Devices Form context menu.</summary>
    '''
    ''' <param name="activateChannelMenuItem">Identifies currently selected
    ''' channel in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="activateAllChannelsMenuItem">Identifies All Channels in
    ''' the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="deactivateChannelMenuItem">Identifies currently selected
    ''' channel in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="deactivateAllChannelsMenuItem">Identifies All Channels in
    ''' the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="clearInputChannelNameMenuItem">Identifies currently selected
    ''' channel in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="clearAllInputChannelNamesMenuItem">Identifies All Channels in
    ''' the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="stereoLinkOnMenuItem">Identifies currently selected
    ''' channel stereo link in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="stereoLinkOffMenuItem">Identifies selected all channel 
    ''' and all stereo links in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="clearChannelSettingsMenuItem">Identifies currently selected
    ''' channel in the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="clearAllChannelSettingsMenuItem">Identifies All Channels in
    ''' the DetectedDevicesForm ContextMenuStrip.</param>
    '''
    ''' <param name="clearAllInputMatrixSlotAssignmentsMenuItem">Identifies All Channels in
    ''' the DetectedDevicesForm ContextMenuStrip.</param>
    Public Sub EnableMenuItems(ByVal activateChannelMenuItem As ToolStripMenuItem, _
                               ByVal activateAllChannelsMenuItem As ToolStripMenuItem, _
                               ByVal deactivateChannelMenuItem As ToolStripMenuItem, _
                               ByVal deactivateAllChannelsMenuItem As ToolStripMenuItem, _
                               ByVal clearInputChannelNameMenuItem As ToolStripMenuItem, _
                               ByVal clearAllInputChannelNamesMenuItem As ToolStripMenuItem, _
                               ByVal stereoLinkOnMenuItem As ToolStripMenuItem, _
                               ByVal stereoLinkOffMenuItem As ToolStripMenuItem, _
                               ByVal clearChannelSettingsMenuItem As ToolStripMenuItem, _
                               ByVal clearAllChannelSettingsMenuItem As ToolStripMenuItem, _
                               ByVal clearAllInputMatrixSlotAssignmentsMenuItem As ToolStripMenuItem)

        ' Builds menu state in two passes. The per-channel counters cover every channel, while the
        ' per-row checks look only at selected rows. Any one qualifying selected row is enough to
        ' enable an item.
        Dim chanIndex As Integer
        Dim presentChanCt As Integer = 0
        Dim activeChanCt As Integer = 0
        Dim highestPresentAndNamedIndex As Integer = 0
        Dim highestPresentAndConfiguredMicPreIndex As Integer = 0


        ' Set all input device menu items visible.
        ' Remove all menu item handlers.
        activateChannelMenuItem.Enabled = False
        ' This is the reset phase. Each single-channel item is made visible but disabled, and the
        ' later checks only ever set Enabled to True. The final state is therefore the OR of all
        ' the qualifying conditions.
        activateChannelMenuItem.Visible = True

        deactivateChannelMenuItem.Enabled = False
        deactivateChannelMenuItem.Visible = True

        clearInputChannelNameMenuItem.Enabled = False
        clearInputChannelNameMenuItem.Visible = True

        ' The stereo link and clear-settings items are touched only when the form can control
        ' links or the device has mic inputs. Otherwise they keep their existing visibility, which
        ' the designer sets to hidden.
        If deviceForm.StereoLinksControllable Then
            stereoLinkOffMenuItem.Enabled = False
            stereoLinkOffMenuItem.Visible = True
            stereoLinkOnMenuItem.Enabled = False
            stereoLinkOnMenuItem.Visible = True
        End If

        ' All input channels are MIC inputs.
        If micInputCapable = True Then
            clearChannelSettingsMenuItem.Enabled = False
            clearChannelSettingsMenuItem.Visible = True
        End If

        ' Column header menu item tests
        If Not activateAllChannelsMenuItem Is Nothing Then
            ' The all-channel items are optional. The grid's right-click menu passes Nothing for
            ' all of them, so each one is null-checked before use, both here and in the enabling
            ' section below.
            activateAllChannelsMenuItem.Enabled = False
            activateAllChannelsMenuItem.Visible = True
        End If

        If Not deactivateAllChannelsMenuItem Is Nothing Then
            deactivateAllChannelsMenuItem.Enabled = False
            deactivateAllChannelsMenuItem.Visible = True
        End If

        If Not clearAllInputChannelNamesMenuItem Is Nothing Then
            clearAllInputChannelNamesMenuItem.Enabled = False
            clearAllInputChannelNamesMenuItem.Visible = True
        End If

        ' Clear-all-settings is shown only for mic-capable devices, which matches the
        ' single-channel clear-settings rule above.
        If Not clearAllChannelSettingsMenuItem Is Nothing AndAlso _
           micInputCapable = True Then
            clearAllChannelSettingsMenuItem.Enabled = False
            clearAllChannelSettingsMenuItem.Visible = True
        End If

        If Not clearAllInputMatrixSlotAssignmentsMenuItem Is Nothing Then
            clearAllInputMatrixSlotAssignmentsMenuItem.Enabled = False
            clearAllInputMatrixSlotAssignmentsMenuItem.Visible = True
        End If


        ' Set device specific menu item visibilities and activation states.
        If deviceForm.NimDevice.AudioInChannelCt > 0 AndAlso
                DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then


            ' Obtain device-level information for inputs.
            For chanIndex = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
                ' This runs only when the device has input channels and is configurable. Otherwise
                ' every item passed in stays visible and disabled.
                With deviceForm.NimDevice.AudioInChans.Item(chanIndex)

                    ' Get input channel presence information.
                    If .PresentFlag = True Then
                        ' These counters feed the column-header rules below. For example, with 8
                        ' present and 8 active channels, activate-all stays disabled while
                        ' deactivate-all is enabled.
                        presentChanCt += 1
                    End If

                    ' Get input channel active information.
                    If .ActiveFlag = True Then
                        activeChanCt += 1
                    End If

                    ' Find highest present and named input.
                    If .Label <> String.Empty Then
                        ' The counter rises once for every channel with a non-empty label, whether
                        ' or not the channel is present. Any value above zero enables
                        ' clear-all-names.
                        highestPresentAndNamedIndex += 1
                    End If

                    ' Find highest present and configured Mic Pre channel.
                    If Me.isMicPreChannelConfigured(chanIndex) = True Then
                        ' The counter rises for each channel that isMicPreChannelConfigured
                        ' reports as configured, and that function already requires the channel to
                        ' be present.
                        highestPresentAndConfiguredMicPreIndex += 1
                    End If
                End With
            Next chanIndex


            ' Determine visibility of input context menu items.
            If lineInputsDataGridView.SelectedRows.Count > 0 Then

                ' Set selected input channel menu item visibility and activation 
                ' states.
                For Each row As DataGridViewRow In lineInputsDataGridView.SelectedRows

                    ' Selected rows whose channel is not present add nothing to any item's state.
                    If deviceForm.NimDevice.IsAudioInChanPresent(row.Index) Then

                        ' Selected channel is active.
                        If deviceForm.NimDevice.AudioInChans.Item(row.Index).ActiveFlag = True Then
                            ' Allow deactivating.
                            deactivateChannelMenuItem.Enabled = True

                        ElseIf deviceForm.NimDevice.AudioInChans.Item(row.Index).ActiveFlag = False Then
                            ' Allow activating.
                            activateChannelMenuItem.Enabled = True
                        End If


                        ' Selected channel label is not empty, allow clearing
                        ' the existing value.
                        If deviceForm.NimDevice.AudioInChans(row.Index).Label.Length > 0 Then
                            clearInputChannelNameMenuItem.Enabled = True
                        End If


                        ' Stereo linking test.
                        If deviceForm.StereoLinksControllable = True AndAlso
                            (deviceForm.NimDevice.AudioInChans.Item(row.Index).StereoLinkFlag = True OrElse
                             deviceForm.NimDevice.AudioInChans.Item(row.Index).IsStereoLinkCapable = True) Then

                            ' Make stereo link menu items visible and allow deactivation.
                            stereoLinkOffMenuItem.Enabled = True
                            ' Both link items are enabled together whenever a selected present
                            ' channel is already linked or can be linked.
                            ' SetSelectedChanStereoLinkState later skips channels whose flag
                            ' already matches.
                            stereoLinkOnMenuItem.Enabled = True
                        End If


                        ' Set clear channel settings menu item.
                        If Me.isMicPreChannelConfigured(row.Index) = True Then
                            ' Allow clearing settings.
                            clearChannelSettingsMenuItem.Enabled = True
                        End If
                    End If
                Next
            End If

            ' Set column header all input channel menu item visibility and
            ' activation states.
            If presentChanCt > 0 Then

                ' Allow all channels to be activated if there's at least one input present.
                If Not activateAllChannelsMenuItem Is Nothing Then
                    ' Activate-all is enabled only if at least one present channel is still
                    ' inactive.
                    If activeChanCt < presentChanCt Then
                        activateAllChannelsMenuItem.Enabled = True
                    End If
                End If


                ' Allow all channels to be deactivated.
                If Not deactivateAllChannelsMenuItem Is Nothing Then
                    ' Deactivate-all needs at least one active channel. Because this check sits
                    ' inside the presentChanCt > 0 block, there must also be at least one present
                    ' channel.
                    If activeChanCt > 0 Then
                        deactivateAllChannelsMenuItem.Enabled = True
                    End If
                End If


                ' Allow all channels to have there names cleared.
                If Not clearAllInputChannelNamesMenuItem Is Nothing Then
                    If highestPresentAndNamedIndex > 0 Then
                        clearAllInputChannelNamesMenuItem.Enabled = True
                    End If
                End If


                ' Allow the current operator to clear the settings on a configured 
                ' preamp channel.
                If Not clearAllChannelSettingsMenuItem Is Nothing Then
                    If highestPresentAndConfiguredMicPreIndex > 0 Then
                        clearAllChannelSettingsMenuItem.Enabled = True
                    End If
                End If


                ' Allow the current operator to clear the settings on all input 
                ' matrics slot assignments .
                If Not clearAllInputMatrixSlotAssignmentsMenuItem Is Nothing Then
                    ' Clearing all matrix slot assignments is offered only while the device's
                    ' input base slot range is SLOT_RANGE_1_64. PreviewSetCurrentCellAddress uses
                    ' the same condition to decide whether slot cells can become current.
                    If deviceForm.NimDevice.AudioInBaseSlotRange = _
                                        Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE Then
                        clearAllInputMatrixSlotAssignmentsMenuItem.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called during setup and whenever the device's Y2SwitchBypassFlag changes. It enables the
    ''' grid only when DeviceCapabilitiesUtil reports the device as configurable.
    ''' </summary>
    Public Sub UpdateAppearance()

        ' Run series of tests to allow or deny access to control modifications.
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) = True Then
            ' Disabling the whole grid blocks every edit, every key and every click-based toggle
            ' in one step. The per-row read-only states are left as they are.
            Me.lineInputsDataGridView.Enabled = True
        Else
            Me.lineInputsDataGridView.Enabled = False
        End If


        ' Refresh repaints every cell. In virtual mode, painting requests the values again through
        ' CellValueNeeded, so the grid shows the device's current data.
        Me.lineInputsDataGridView.Refresh()
        Me.lineInputsDataGridView.ShowCellToolTips = False
    End Sub
    ''' <summary>Sets StereoLinkFlag to true or false for all selected channels 
    ''' within DataGridView.</summary>
    '''
    ''' <param name="value">Boolean value passed to StereoLinkFlag.</param>
    Public Sub SetSelectedChanStereoLinkState(ByVal value As Boolean)
        ' A selected row is changed only when four things hold. The channel is present, its flag
        ' differs from value, it is link-capable, and the form allows link control. Other selected
        ' rows are skipped without notice.
        For Each row As DataGridViewRow In lineInputsDataGridView.SelectedRows

            If deviceForm.NimDevice.IsAudioInChanPresent(row.Index) AndAlso
                deviceForm.NimDevice.AudioInChans.Item(row.Index).StereoLinkFlag <> value Then

                If deviceForm.NimDevice.AudioInChans.Item(row.Index).IsStereoLinkCapable AndAlso
                    deviceForm.StereoLinksControllable Then

                    deviceForm.NimDevice.AudioInChans.Item(row.Index).StereoLinkFlag = value
                End If
            End If
        Next
    End Sub
    Private Sub SetSelectedInputSlotId(ByVal value As Byte)
        ' Acts on the grid's current row, not on a passed row index. Repeating the channel's
        ' existing slot leaves the channel untouched, and a channel that is not present is
        ' ignored.
        Dim selectedRowIndex As Integer = Me.lineInputsDataGridView.CurrentRow.Index
        If deviceForm.NimDevice.IsAudioInChanPresent(selectedRowIndex) AndAlso _
            deviceForm.NimDevice.AudioInChans(selectedRowIndex).AnetSlot <> value Then

            ' 255 is the value ClearAllInputMatrixSlotSettings writes, together with ActiveFlag
            ' False. Assigning it here to an active channel clears ActiveFlag first, so the same
            ' pair of states results.
            If value = 255 AndAlso _
                deviceForm.NimDevice.AudioInChans(selectedRowIndex).ActiveFlag = True Then
                deviceForm.NimDevice.AudioInChans(selectedRowIndex).ActiveFlag = False
            End If

            deviceForm.NimDevice.AudioInChans(selectedRowIndex).AnetSlot = value
        End If
    End Sub
    ''' <summary>Sets ActiveFlag to true or false for all selected channels 
    ''' within DataGridView.</summary>
    '''
    ''' <param name="value">Boolean value passed to ActiveFlag.</param>
    Public Sub SetSelectedChanActiveState(ByVal value As Boolean)
        ' Writes only to present channels whose flag differs from value. Rows already in the
        ' requested state cause no write.
        For Each row As DataGridViewRow In lineInputsDataGridView.SelectedRows

            If deviceForm.NimDevice.IsAudioInChanPresent(row.Index) AndAlso
                deviceForm.NimDevice.AudioInChans.Item(row.Index).ActiveFlag <> value Then

                deviceForm.NimDevice.AudioInChans.Item(row.Index).ActiveFlag = value
            End If
        Next
    End Sub
    ''' <summary>Clears all selected channel label string.</summary>
    Public Sub ClearSelectedChanLabel()
        For Each row As DataGridViewRow In lineInputsDataGridView.SelectedRows

            ' The label is written only for present channels whose label is not already empty.
            If deviceForm.NimDevice.IsAudioInChanPresent(row.Index) AndAlso _
                deviceForm.NimDevice.AudioInChans(row.Index).Label.Length > 0 Then
                deviceForm.NimDevice.AudioInChans(row.Index).Label = ""
            End If
        Next
    End Sub
    ''' <summary>Clear all matrix slot settings on the current device.</summary>
    Public Sub ClearAllInputMatrixSlotSettings()

        ' Prompt user to make sure they're serious.
        If Not deviceForm.NimDevice Is Nothing Then
            ' The message is assembled line by line and includes the device label. Only a Yes
            ' answer changes anything.
            Dim dlgRes As DialogResult = DialogResult.None
            Dim msgStr As String = ""
            msgStr &= "Are you sure you want to clear all   "
            msgStr &= Environment.NewLine

            msgStr &= "matrix settings on:    "
            msgStr &= Environment.NewLine
            msgStr &= Environment.NewLine

            msgStr &= (deviceForm.NimDevice.DeviceLabel & "?")
            msgStr &= Environment.NewLine

            dlgRes = NetworkManagerMessageBox.ShowMB(Me.ParentForm, msgStr, _
                                                     "Clear Matrix Settings", _
                                                     NMMessageBoxButtons.YesNo, _
                                                     NMMessageBoxIcon.Warning, _
                                                     MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                ' AllowUserChangeProcessing stays False for the whole loop and is restored only
                ' after the single SendCommitChanges call. If the restore line were moved above
                ' the commit, it would no longer follow the per-channel writes.
                deviceForm.NimDevice.AllowUserChangeProcessing = False
                For i = 0 To deviceForm.NimDevice.AudioInChannelCt - 1
                    ' Only present channels are changed. Each one is deactivated and given slot
                    ' 255, the same value the slot cell accepts without an availability check.
                    If deviceForm.NimDevice.IsAudioInChanPresent(i) = True Then
                        deviceForm.NimDevice.AudioInChans(i).ActiveFlag = False
                        deviceForm.NimDevice.AudioInChans(i).AnetSlot = CByte(255)
                    End If
                Next
                deviceForm.NimDevice.SendCommitChanges()
                deviceForm.NimDevice.AllowUserChangeProcessing = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the index of the first entry in SelectedRows, or -1 when no row is selected.
    ''' </summary>
    Private Function GetSelectedChanIndex() As Integer
        Dim idx As Integer = -1
        If lineInputsDataGridView.SelectedRows.Count > 0 Then
            idx = lineInputsDataGridView.SelectedRows.Item(0).Index
        End If

        Return idx
    End Function
    ''' <summary>Handles CellValueNeeded events in order to fetch device information.
    ''' </summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        ' The grid asks for cells by position. Rows outside the channel list, or the header row at
        ' -1, get no value at all.
        If e.RowIndex < 0 OrElse e.RowIndex >= deviceForm.NimDevice.AudioInChans.Count Then Exit Sub

        Try
            ' Put each of the cell contents into the cell.
            ' We can treat this as an indexed array of cells.
            With deviceForm.NimDevice.AudioInChans.Item(e.RowIndex)
                ' The column indexes are read from the column objects, so reordering columns in
                ' the designer does not break this mapping. Columns without a case, such as the
                ' hidden stereo link column, receive no value.
                Select Case e.ColumnIndex

                    Case channelActiveFlagColumn.Index
                        ' Associate tag object with LED control box column.  
                        ' Tag is used by the LED control to propagate input stereo
                        ' link changes to the View.
                        lineInputsDataGridView.Item(e.ColumnIndex, e.RowIndex).Tag = _
                            New Pro64CustomControls.DGV_LEDBoxCellTag(.Id, .StereoLinkFlag)

                        ' A new tag is built on every value request, so the LED cell always sees
                        ' the channel's current Id and StereoLinkFlag, even right after a link
                        ' change.
                        e.Value = .ActiveFlag
                    Case channelIDColumn.Index
                        e.Value = .IdText
                    Case channelNameColumn.Index
                        e.Value = .Label
                    Case channel48VFlagColumn.Index
                        e.Value = .Mic48VFlag
                    Case channelGainColumn.Index
                        e.Value = .MicGain
                    Case channelLowCutFlagColumn.Index
                        e.Value = .MicLowCutFlag
                    Case channelMuteFlagColumn.Index
                        e.Value = .MuteFlag
                    Case channelPadFlagColumn.Index
                        e.Value = .MicPadFlag
                    Case channelPhaseFlagColumn.Index
                        e.Value = .MicPhaseFlag
                    Case channelSRCFlagColumn.Index
                        e.Value = .SampleRateConverterFlag
                    Case anetSlotIdColumn.Index
                        ' For a present channel, the combo cell's ChannelIndex is set before the
                        ' slot text is produced. A channel that is not present shows the literal
                        ' "n/a".
                        If .PresentFlag Then

                            ' Update combo cell Chan ID.
                            CType(lineInputsDataGridView.Item(e.ColumnIndex, _
                                e.RowIndex), Pro64CustomControls.DGV_AudioInSlotSelectionComboBoxCell).ChannelIndex = _
                                    .Id

                            ' Update combo cell 
                            e.Value = Pro64CustomControls.Formatter.FormatAudioSlotIdAsDigitText(.AnetSlot)
                        Else
                            e.Value = "n/a"
                        End If
                End Select
            End With
        Catch ex As Exception
            ' Exceptions are logged and not rethrown. A failing channel therefore leaves the cell
            ' without a value instead of interrupting the grid's painting.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
               NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
               NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub
    ''' <summary>Handles CellValuePushed events in order to affect device changes.
    ''' </summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        ' Pushes for rows out of range or for channels that are not present are discarded. The
        ' next repaint shows the device's value again.
        If e.RowIndex >= 0 AndAlso e.RowIndex < deviceForm.NimDevice.AudioInChans.Count AndAlso
            deviceForm.NimDevice.IsAudioInChanPresent(e.RowIndex) = True Then

            Try

                ' Update the selected channel label.
                With deviceForm.NimDevice.AudioInChans.Item(e.RowIndex)

                    ' Each case writes to the device channel, and the channel's change
                    ' notifications then invalidate the row through
                    ' device_AudioInChans_ListChanged.
                    Select Case e.ColumnIndex
                        Case channelNameColumn.Index
                            If Not e.Value Is Nothing Then
                                .Label = e.Value.ToString
                            Else
                                .Label = ""
                            End If
                        Case anetSlotIdColumn.Index
                            If Not e.Value Is Nothing Then
                                ' The slot is parsed from the cell's text and then handled in one
                                ' of three ways. It is accepted directly when the NMI reports it
                                ' free or when it is 255. If this device already uses it, the
                                ' outcome depends on which channel uses it. If another device uses
                                ' it, the slot is assigned here anyway.
                                Dim slotId As Integer = Pro64CustomControls.Parser.ParseAudioSlotIdText( _
                                                                            e.Value.ToString)

                                'If SlotID Is available then just set it in deviceX.
                                If deviceForm.NimNMI.AudioSlotList.IsAudioSlotAvailableForAllocation(slotId) _
                                    OrElse slotId = 255 Then

                                    ' The pushed value is written through SetSelectedInputSlotId,
                                    ' which reads the row from the grid's current row.
                                    SetSelectedInputSlotId(CByte(slotId))
                                Else

                                    ' These lookups run only for a slot that is taken, and they
                                    ' identify the device and channel that currently own it.
                                    Dim sourceDevice As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = _
                                        deviceForm.NimNMI.AudioSlotList.Item(slotId).SourceDevice
                                    Dim sourceChanId As Integer = _
                                        deviceForm.NimNMI.AudioSlotList.Item(slotId).SourceChannelId
                                    Dim sourceChanText As String = _
                                        deviceForm.NimNMI.AudioSlotList.Item(slotId).SourceChannel.IdText

                                    ' Slot is already in use, is it by this device?
                                    If deviceForm.NimDevice.Equals(sourceDevice) Then

                                        ' If SlotId slot is already in use by deviceX but in
                                        ' the SAME channel already as Chan 2 then just set
                                        ' slotId in deviceX Chan 2 and leave active flag as it
                                        ' was.
                                        If e.RowIndex = sourceChanId Then
                                            ' Reusing the slot on the channel that already owns it
                                            ' is accepted. For example, row 3 picking slot 10,
                                            ' which this device's channel 3 already uses, just
                                            ' rewrites the slot and leaves ActiveFlag alone. If
                                            ' channel 5 owned slot 10 instead, the user would only
                                            ' be prompted and row 3 would keep its old slot.
                                            SetSelectedInputSlotId(CByte(slotId))
                                        Else

                                            ' SlotId it IS already in use by deviceX AND in
                                            ' a channel OTHER than Chan2, PROMPT USER and
                                            ' warn them off of using the same slot 
                                            ' in 2nd channel.
                                            AudioInputSlotInUseOnRequestingDeviceMessageBox.PromptUserAsync(Me.deviceForm, _
                                                CByte(slotId), _
                                                sourceChanText)

                                        End If
                                    Else
                                        ' Slot is already in use, but not by this device.
                                        ' Set it per the user's original wishes.
                                        SetSelectedInputSlotId(CByte(slotId))
                                    End If
                                End If

                            End If

                        Case channelGainColumn.Index
                            If Not e.Value Is Nothing Then
                                ' The gain editor allows 0 to 55 with at most two digits, so the
                                ' value fits in a Byte. A Nothing value writes 0.
                                .MicGain = CType(e.Value, Byte)
                            Else
                                .MicGain = 0
                            End If
                        ' The toggle columns ignore e.Value and flip the channel's current flag,
                        ' so each push inverts it once.
                        Case channelActiveFlagColumn.Index
                            ' Toggle value.
                            .ActiveFlag = Not .ActiveFlag
                        Case channelMuteFlagColumn.Index
                            ' Toggle value.
                            .MuteFlag = Not .MuteFlag
                        Case channelPhaseFlagColumn.Index
                            ' Toggle value.
                            .MicPhaseFlag = Not .MicPhaseFlag
                        Case channelLowCutFlagColumn.Index
                            ' Toggle value.
                            .MicLowCutFlag = Not .MicLowCutFlag
                        Case channelPadFlagColumn.Index
                            ' Pad and +48V go through a Yes/No confirmation. Answering No returns
                            ' the existing flag, so the assignment writes back the same value.
                            .MicPadFlag = toggleChannelPad(e.RowIndex)
                        Case channel48VFlagColumn.Index
                            .Mic48VFlag = toggleChannel48V(e.RowIndex)
                        ' SRC is a plain toggle with no confirmation. refreshChanDisplayStatus
                        ' makes it editable only on AD16 channels that have no mic preamp.
                        Case channelSRCFlagColumn.Index
                            ' Toggle value.
                            .SampleRateConverterFlag = Not .SampleRateConverterFlag
                    End Select
                End With
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                    NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                    NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
    End Sub
    ''' <summary>Handles CellPainted events in order to set cell style.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    Private Sub lineInputsDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        Dim cellBackColor As Color = e.CellStyle.BackColor
        ' The channel's presence is passed to the style helper, so present and absent channels can
        ' be styled differently.
        Dim isChanPresent As Boolean = False

        ' Make sure cell address is within proper boundaries.
        If e.RowIndex >= 0 AndAlso e.RowIndex < deviceForm.NimDevice.AudioInChans.Count Then
            isChanPresent = deviceForm.NimDevice.IsAudioInChanPresent(e.RowIndex)


            ' Set cell style.
            Select Case e.ColumnIndex
                ' Only the ID, gain, name and slot cells are restyled here. e.Handled is never
                ' set, so the grid still paints every cell itself, using the style just applied.
                Case channelIDColumn.Index, channelGainColumn.Index, _
                    channelNameColumn.Index, anetSlotIdColumn.Index

                    ' Call DeviceDetailsUtil method to set cell background and fore
                    ' color properties.
                    DeviceDetailsUtil.DeviceDetailsUtil_UpdateAudioGridChannelCellStyle(lineInputsDataGridView.Item( _
                        e.ColumnIndex, e.RowIndex), deviceForm.NimDevice, isChanPresent)

            End Select

        End If
    End Sub
    ''' <summary>Handles CellMouseEnter events in order to set cursor state.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    Private Sub lineInputsDataGridView_CellMouseEnter(ByVal sender As Object, _
ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' The hand cursor appears only over editable cells of present channels on a configurable
        ' device. Read-only cells, such as mic columns on a channel without a preamp, keep the
        ' default cursor.
        Select Case e.ColumnIndex
            Case channelActiveFlagColumn.Index, channelPhaseFlagColumn.Index, _
                 channel48VFlagColumn.Index, channelMuteFlagColumn.Index, _
                 channelLowCutFlagColumn.Index, channelPadFlagColumn.Index, _
                 anetSlotIdColumn.Index, channelGainColumn.Index, _
                 channelSRCFlagColumn.Index

                Try
                    ' Any exception in these lookups is logged, and the cursor keeps whatever it
                    ' was before.
                    If deviceForm.NimDevice.IsAudioInChanPresent(e.RowIndex) AndAlso _
                        DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable( _
                            deviceForm.NimDevice) AndAlso _
                        deviceForm.NimDevice.IsAudioInChanPresent(e.RowIndex) AndAlso _
                        Not lineInputsDataGridView.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then

                        lineInputsDataGridView.Cursor = System.Windows.Forms.Cursors.Hand
                    Else
                        lineInputsDataGridView.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                        NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                        NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
                Finally

                End Try

            ' Name and ID cells always use the default cursor, because name editing goes through
            ' the text editor rather than a click toggle.
            Case channelNameColumn.Index, _
                 channelIDColumn.Index
                Try
                    lineInputsDataGridView.Cursor = System.Windows.Forms.Cursors.Default
                Catch ex As Exception
                    NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                        NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                        NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
                Finally

                End Try

        End Select
    End Sub
    ''' <summary>Handles CellMouseLeave events in order to handle focus loss
    ''' issues.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    Private Sub lineInputsDataGridView_CellMouseLeave(ByVal sender As Object, _
                                                      ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Select Case e.ColumnIndex
            ' Leaving any of the listed click-toggle columns resets the cursor to the default.
            Case channelActiveFlagColumn.Index, channelPhaseFlagColumn.Index, _
                 channel48VFlagColumn.Index, channelMuteFlagColumn.Index, _
                 channelLowCutFlagColumn.Index, channelPadFlagColumn.Index, _
                 anetSlotIdColumn.Index, channelGainColumn.Index

                Try
                    lineInputsDataGridView.Cursor = System.Windows.Forms.Cursors.Default

                Catch ex As Exception
                    NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                        NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                        NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)

                Finally
                End Try
        End Select
    End Sub
    ''' <summary>Handles CellMouseClick events in order to handle the right-mouse
    ''' click on text cells.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    Private Sub lineInputsDataGridView_CellMouseClick(ByVal sender As Object, _
ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim dr As DialogResult = DialogResult.None

        ' Only right clicks on real channel rows open the menu, and only for present channels on a
        ' configurable device.
        If e.RowIndex >= 0 AndAlso e.RowIndex < deviceForm.NimDevice.AudioInChans.Count Then

            ' Set up the ContextMenuStrip
            Select Case e.Button
                Case System.Windows.Forms.MouseButtons.Right
                    If deviceForm.NimDevice.IsAudioInChanPresent(e.RowIndex) AndAlso _
                        DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable( _
                            deviceForm.NimDevice) Then

                        ' Clear any trace of editing activity.
                        If Not lineInputsDataGridView.EditingControl Is Nothing Then
                            ' An open editor is detached and the selection cleared, so no
                            ' half-finished edit stays attached while the menu acts on the
                            ' channels.
                            lineInputsDataGridView.CurrentCell.DetachEditingControl()
                            ClearAllSelections()
                        End If

                        ' Clear cells if current cell isn't selected upon right-click.
                        If Not lineInputsDataGridView.Rows(e.RowIndex).Selected Then
                            ' A right click on an unselected row replaces the selection with that
                            ' row and moves the current cell to its Active column. A right click
                            ' inside an existing selection keeps every selected row, so the menu
                            ' acts on all of them.
                            ClearAllSelections()
                            lineInputsDataGridView.Rows(e.RowIndex).Selected = True
                            lineInputsDataGridView.CurrentCell = lineInputsDataGridView.Item(channelActiveFlagColumn.Index, e.RowIndex)
                        End If

                        ' Set Inputs context menu visible properties.
                        Me.inputToolStripSeparator1.Visible = True

                        ' Set stereo link toolstrip separator if device supports links.
                        If deviceForm.StereoLinksControllable Then
                            ' The second separator is shown only for devices whose stereo links
                            ' can be controlled. The link items themselves are made visible by
                            ' EnableMenuItems under the same condition.
                            inputToolStripSeparator2.Visible = True
                        End If

                        ' Set Inputs context menu item availability.
                        EnableMenuItems(Me.activateToolStripMenuItem, _
                                        Nothing, _
                                        Me.deactivateToolStripMenuItem, _
                                        Nothing, _
                                        Me.clearNameToolStripMenuItem, _
                                        Nothing, _
                                        Me.stereoLinkOnToolStripMenuItem, _
                                        Me.stereoLinkOffToolStripMenuItem, _
                                        Me.clearSettingsToolStripMenuItem, _
                                        Nothing, _
                                        Nothing)
                        ' Show menu.
                        inputChannelContextMenuStrip.Show(System.Windows.Forms.Cursor.Position.X, _
                                                          System.Windows.Forms.Cursor.Position.Y)
                    End If
            End Select
        End If
    End Sub
    ''' <summary>Handles PreListChanged events in order to store the current
    ''' current cell address.  The Post event handler will restore the System
    ''' current cell to the previous current cell.  This is required to 
    ''' temporarily avoid a System.Forms behavior pattern in which the cursor
    ''' is set to the zero cell when numeric columns return nulls during the 
    ''' change in data.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub device_AudioInChans_PreListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Saves the grid's current cell before the device list changes, so the PostListChanged
        ' handler can undo any move the grid makes during the change.
        dataSourceUpdateCurrentCellAddr = lineInputsDataGridView.CurrentCellAddress
    End Sub
    ''' <summary>Handles PostListChanged events in order to restore the user
    ''' selected cell.  The is necessary due to behavior in the System.Forms
    ''' DataGridView object.  When the numeric column returns a null during
    ''' bulk changes to source data in the ChannelColumn list, the current
    ''' cell address is set to zero.  Since the user is only affecting the Label
    ''' values during an edit, when these source data changes cause the column 
    ''' cells to be refreshed, the current cell address should not change.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub device_AudioInChans_PostListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Acts only if the current cell actually moved. If there was no current cell before the
        ' change, the selection is cleared again instead of a cell being restored.
        If dataSourceUpdateCurrentCellAddr <> lineInputsDataGridView.CurrentCellAddress Then

            If dataSourceUpdateCurrentCellAddr.X = -1 Then
                ClearAllSelections()
            Else
                ' The saved address is reapplied. The row count never changes after setup, so the
                ' saved row still exists.
                lineInputsDataGridView.CurrentCell = _
                    lineInputsDataGridView.Item(dataSourceUpdateCurrentCellAddr.X, dataSourceUpdateCurrentCellAddr.Y)
            End If
        End If
    End Sub
    ''' <summary>Handles PropertyChanged events on the device and refreshes this
    ''' instance's UI based on changes to data propeties.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub device_PropertyChanged(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' Update UI to allow bypass status toggle button to be disabled,
        ' if the device and current baseSlotRange are configurable.
        Select Case e.PropertyName

            ' Property names are compared as plain strings and must match the device's property
            ' names exactly. A change of bypass state re-evaluates whether the grid is enabled,
            ' and a new base slot recomputes every row's edit state.
            Case "Y2SwitchBypassFlag"
                UpdateAppearance()
            Case "AudioInBaseSlot"
                refreshChansDisplayStatus()

        End Select
    End Sub
    ''' <summary>Handles ListChanged events in order to fine-tune cell 
    ''' invalidation upon receipt of notifications about properties external
    ''' to the inputs list.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub device_AudioInChans_ListChanged(ByVal sender As Object, _
                                                ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' A Reset change invalidates every row, so each one is repainted and its values fetched
        ' again.
        If e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then

            Dim idx As Integer
            For idx = 0 To deviceForm.NimDevice.AudioInChannelCt - 1
                lineInputsDataGridView.InvalidateRow(idx)
            Next


        ElseIf e.NewIndex >= 0 And _
                e.NewIndex < lineInputsDataGridView.RowCount Then

            ' A change to PresentFlag also recomputes that row's read-only and LED states before
            ' the row is repainted.
            If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
                If Not e.PropertyDescriptor Is Nothing AndAlso _
                       e.PropertyDescriptor.Name = "PresentFlag" Then
                    refreshChanDisplayStatus(e.NewIndex)
                End If
            End If

            ' Only the changed row is invalidated, so a single channel edit does not repaint the
            ' whole grid.
            lineInputsDataGridView.InvalidateRow(e.NewIndex)
        End If
    End Sub
    ''' <summary>Handles Click events in order to activate the selected
    ''' channel.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub activateToolStripMenuItem_Click(ByVal sender As Object, _
                                                ByVal e As System.EventArgs)
        SetSelectedChanActiveState(True)
    End Sub
    ''' <summary>Handles Click events in order to deactivate the selected
    ''' channel.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub deactivateToolStripMenuItem_Click(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs)
        SetSelectedChanActiveState(False)
    End Sub
    ''' <summary>Handles Click events in order to set the selected
    ''' channel(s) stereo link flag to true.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub stereoLinkOnToolStripMenuItem_Click(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs)
        SetSelectedChanStereoLinkState(True)
    End Sub
    ''' <summary>Handles Click events in order to set the selected
    ''' channel(s) stereo link flag to false</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub stereoLinkOffToolStripMenuItem_Click(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs)
        SetSelectedChanStereoLinkState(False)
    End Sub
    ''' <summary>Handles Click events in order to clear the label on the selected
    ''' channel.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub clearNameToolStripMenuItem_Click(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs)
        ClearSelectedChanLabel()
    End Sub
    ''' <summary>Handles Click events in order to clear settings on the selected
    ''' channel.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub clearSettingsToolStripMenuItem_Click(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs)
        ' Clears only the rows selected at the time of the click, after a confirmation in
        ' MicPreClearSelectedChannelSettings.
        MicPreClearSelectedChannelSettings()
    End Sub
    ''' <summary>Calls device form print routine to print the inputs data on the
    ''' selected device.</summary>
    Public Sub PrintInputsData()

        ' Create drawing Pen object.
        Dim pen As System.Drawing.Pen

        ' Set the printer graphics to use the print Pen object.
        pen = New System.Drawing.Pen(Color.Black, 1)
        ' The pen is handed to PrintUtil before any drawing call, and all the PrintUtil routines
        ' below draw with it.
        PrintUtil.prSetPen(pen)

        ' Start point relative to user-defined margins.
        Dim startPoint As PointF
        ' Y starts 130 below the relative Y margin. With a margin of 50, Y = 100 + 50 + 30 = 180,
        ' while X is fixed at 80.
        startPoint.Y = (100 + PrintUtil.prGetYMarginRel() + 30)
        startPoint.X = 80

        ' The print layout depends on the device type: AD_IO32 prints mic preamp details, AD16
        ' prints all input channel details, and every other type prints the plain
        ' inputs-to-network table.
        Select Case deviceForm.NimDevice.TypeId
            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0
                PrintUtil.prMicPreChannelDetails(startPoint)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0
                PrintUtil.prAllFrameInputChannelDetails(startPoint)

            Case Else
                PrintUtil.prInputsToNetwork(startPoint)

        End Select

        pen.Dispose()

    End Sub
    ''' <summary>Resets the DeviceDataGridView control into an unselected state
    ''' and sets the current cell to null.</summary>
    Public Sub ClearAllSelections()
        ' Used after bulk moves and when focus leaves the control. Setting CurrentCell to Nothing
        ' also commits or ends any open cell edit.
        lineInputsDataGridView.ClearSelection()
        Me.lineInputsDataGridView.CurrentCell = Nothing
    End Sub
    ''' <summary>Handles leave events on the parent panel in order to clear
    ''' DataGridView selections.</summary>
    Private Sub lineInputsControlsPanel_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs only while focus stays on the same form. Any open edit is committed and the
        ' selection cleared. When focus moves to another window, the selection is kept.
        If Me.ParentForm.ContainsFocus Then
            lineInputsDataGridView.EndEdit()
            ClearAllSelections()
        End If
    End Sub
    ''' <summary>Handles ProcDataGridViewKey events defined by the System.Forms
    ''' DataGridView class.  When keydown registers on the form and the form is
    ''' not in the Dialog state, the NetworkManagerDataGridView control's 
    ''' ProcessDialogKey event triggers a ProcDataGridView Event which is handled
    ''' by this routine.  This ProcDataGridView is also triggered and handled
    ''' when normal keydowns occur on the NetworkManagerDataGridView control. In 
    ''' the latter case, no DateGridView properties are set prior to the event
    ''' handler being triggered.  When coming from the ProcessDialogKey method,
    ''' the CurrentCellAddress is updated.  These behaviors must be considered
    ''' in order to correctly handle DataGridView key events.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)
        ' Serves both ProcDataGridViewKey and ProcDialogKey. Because e is passed ByRef, setting
        ' Handled here is seen by the custom grid that raised the event. Nothing happens while the
        ' grid has no current cell.
        Dim dataGridView As NetworkManagerDataGridView = lineInputsDataGridView

        ' Return on nulls.
        If Not dataGridView.CurrentCell Is Nothing Then
            ' With no combo editor open, this method owns Tab, Enter, the arrows, Delete and
            ' Ctrl+C, and marks each of them handled.
            If combBoxUnderEdit Is Nothing Then
                If e.KeyCode = Keys.Tab Then
                    If Not dataGridView.EditingControl() Is Nothing Then
                        dataGridView.EndEdit()
                    End If

                    ' Any open editor is committed first, so the value is pushed to the device
                    ' before the current cell moves.
                    If Not e.Shift Then
                        handleTabKey(dataGridView)
                    Else
                        handleShiftTabKey(dataGridView)
                    End If
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Enter Then
                    ' Enter toggles the edit state. It commits an open editor, or opens one if the
                    ' current cell can be edited.
                    If Not dataGridView.EditingControl() Is Nothing Then
                        dataGridView.EndEdit()
                    ElseIf dataGridView.IsCurrentCellEditable Then
                        dataGridView.BeginEdit(True)
                    End If
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Left Then
                    ' AndAlso binds tighter than OrElse, so the test reads as (not Name and not
                    ' Slot) OrElse no editor. The arrow therefore moves between cells unless a
                    ' name or slot editor is open, in which case the editor keeps the key to move
                    ' its caret.
                    If dataGridView.CurrentCellAddress.X <> channelNameColumn.Index AndAlso _
                                    dataGridView.CurrentCellAddress.X <> anetSlotIdColumn.Index OrElse _
                                    dataGridView.EditingControl() Is Nothing Then
                        Dim currentCellAddr As Point = dataGridView.CurrentCellAddress

                        ' Scans leftwards in the same row for the nearest cell that
                        ' IsCellSelectable accepts. If none is found, the current cell stays put
                        ' but the key is still marked handled.
                        For i = currentCellAddr.X - 1 To 0 Step -1
                            If dataGridView.IsCellSelectable(i, currentCellAddr.Y) Then
                                dataGridView.CurrentCell = dataGridView.Item(i, currentCellAddr.Y)
                                Exit For
                            End If
                        Next
                    End If

                    e.Handled = True
                ElseIf e.KeyCode = Keys.Right Then
                    If dataGridView.CurrentCellAddress.X <> channelNameColumn.Index AndAlso _
                                    dataGridView.CurrentCellAddress.X <> anetSlotIdColumn.Index OrElse _
                                    dataGridView.EditingControl() Is Nothing Then
                        Dim currentCellAddr As Point = dataGridView.CurrentCellAddress

                        ' This is the rightward counterpart of the Left scan, bounded by the last
                        ' column.
                        For i = currentCellAddr.X + 1 To dataGridView.ColumnCount - 1
                            If dataGridView.IsCellSelectable(i, currentCellAddr.Y) Then
                                dataGridView.CurrentCell = dataGridView.Item(i, currentCellAddr.Y)
                                Exit For
                            End If
                        Next
                    End If

                    e.Handled = True
                ElseIf e.KeyCode = Keys.Up Then
                    ' The test here excludes only an open name editor, so Up and Down still move
                    ' the current cell while a slot combo editor is open.
                    If dataGridView.CurrentCellAddress.X <> channelNameColumn.Index OrElse _
                                        dataGridView.EditingControl() Is Nothing Then
                        ' Read-only rows are skipped, and those are the rows of channels that are
                        ' not present. For example, from row 4 with rows 3 and 2 read-only, Up
                        ' lands on row 1 in the same column. If every row above is read-only,
                        ' nothing moves.
                        For i = dataGridView.CurrentRow.Index - 1 To 0 Step -1
                            If Not dataGridView.Rows(i).ReadOnly Then
                                dataGridView.CurrentCell = dataGridView.Item(dataGridView.CurrentCellAddress.X, i)
                                dataGridView.Rows(i).Selected = True
                                Exit For
                            End If
                        Next
                    End If

                    e.Handled = True
                ElseIf e.KeyCode = Keys.Down Then
                    If dataGridView.CurrentCellAddress.X <> channelNameColumn.Index OrElse _
                        dataGridView.EditingControl() Is Nothing Then
                        ' This is the downward counterpart of the Up scan, bounded by the last
                        ' row.
                        For i = dataGridView.CurrentRow.Index + 1 To dataGridView.RowCount - 1
                            If Not dataGridView.Rows(i).ReadOnly Then
                                dataGridView.CurrentCell = dataGridView.Item(dataGridView.CurrentCellAddress.X, i)
                                dataGridView.Rows(i).Selected = True
                                Exit For
                            End If
                        Next
                    End If

                    e.Handled = True
                ElseIf e.KeyCode = Keys.Delete AndAlso dataGridView.IsCurrentCellEditable AndAlso _
                    dataGridView.SelectedRows.Count < 2 AndAlso dataGridView.EditingControl() Is Nothing Then
                    ' Delete starts an edit with the text emptied, but only for a single row with
                    ' no editor already open. The empty value reaches the device only when the
                    ' edit is committed.
                    dataGridView.BeginEdit(True)
                    dataGridView.EditingControl.Text = ""

                    e.Handled = True
                ElseIf e.KeyCode = Keys.C AndAlso e.Control Then

                    ' Copies the cell's displayed text, not the underlying value, for example the
                    ' formatted slot text. An empty cell leaves the clipboard unchanged.
                    If dataGridView.CurrentCell.FormattedValue.ToString <> "" Then
                        System.Windows.Forms.Clipboard.SetText( _
                            dataGridView.CurrentCell.FormattedValue.ToString)
                    End If

                    e.Handled = True

                End If
            Else
                ' This branch runs while a slot combo editor is open, and it swallows End, Home,
                ' PageUp and PageDown.
                If e.KeyCode = Keys.End OrElse _
                    e.KeyCode = Keys.Home OrElse _
                    e.KeyCode = Keys.PageDown OrElse _
                    e.KeyCode = Keys.PageUp Then

                    e.Handled = True


                End If
            End If
        End If
    End Sub
    ''' <summary>Handles ProcessDialogKey events defined by the System.Forms
    ''' DataGridView class.  For more on the circumstances whereby this event is 
    ''' triggered, refer to the ProcDataGridViewKey event handler for 
    ''' NetworkManagerDataGridView objects.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)
        ' Both key paths share one rule set. The ByRef argument carries the Handled result back to
        ' the grid.
        lineInputsDataGridView_ProcDataGridViewKey(sender, e)
    End Sub
    ''' <summary>Handles tab keydowns in order to manage the current cell. The
    ''' following rules apply:
    ''' - advances cell forward through a given row
    ''' - advances cell to first present and editable cell in next row if current
    '''   cell is already present and at the end of a row
    ''' - defaults to normal tab behavior on the form if the end of the last row
    '''   is encountered.</summary>
    '''
    ''' <param name="dgv">Identifies the DataGridView.</param>
    Private Sub handleTabKey(ByVal dgv As NetworkManagerDataGridView)

        ' Moves forward in row-major order. The search starts at the next column in the current
        ' row and at column 0 in every later row.
        If Not dgv.CurrentCell Is Nothing Then

            Dim newSelectedRowIdx As Integer = dgv.CurrentCellAddress.Y
            Dim newSelectedColumnIdx As Integer = dgv.CurrentCellAddress.X + 1

            Dim newCellFound As Boolean = False

            ' Check if there is an available cell in here.
            For i = dgv.CurrentCellAddress.Y To dgv.RowCount - 1

                ' Example: with 12 columns and the current cell at column 11 of row 2, the search
                ' starts at column 12. Row 2 therefore yields nothing, and the scan continues on
                ' row 3 from column 0.
                For j = newSelectedColumnIdx To dgv.ColumnCount - 1

                    If dgv.IsCellSelectable(j, i) Then
                        newCellFound = True
                        newSelectedColumnIdx = j
                        Exit For
                    End If
                Next

                If newCellFound = True Then
                    newSelectedRowIdx = i
                    Exit For
                Else
                    ' Reset column index beginning on row index 1,
                    newSelectedColumnIdx = 0
                End If

            Next i

            ' Deselect any selected cells.
            ClearAllSelections()


            ' The selection is already cleared at this point. When no further cell exists, focus
            ' passes to the outputs control if the CHSET2 panel is visible, else to presets if
            ' that panel is visible, else to the overview, in each case at its first cell.
            If newCellFound = False Then
                ' Didn't find a new cell; we've transitioned this controls
                ' boundary.

                If deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible Then
                    ' Change focus to OUTPUTS DataGridView


                    deviceForm.DeviceOutputsCtrl.SetInputFocus(True)

                ElseIf deviceForm.DevicePanelList(DEVPANID_PRESETS).Visible Then
                    ' Shift focus to Presets DataGridView


                    deviceForm.DevicePresetsCtrl.SetInputFocus(True)

                Else
                    ' Shift focus to overview control
                    Me.deviceForm.DeviceOverviewCtrl.SetInputFocus(True)

                End If
            Else
                ' Move the selected cell to the next column and select the 
                ' target row.
                dgv.CurrentCell = dgv.Item(newSelectedColumnIdx, newSelectedRowIdx)
                ' The row holding the new current cell is selected, which keeps full-row selection
                ' and the current cell on the same row.
                dgv.Rows(newSelectedRowIdx).Selected = True
            End If
        End If

    End Sub
    ''' <summary>Handles tab keydowns in order to manage the current cell. The
    ''' following rules apply:
    ''' - retreats cell backward through a given row
    ''' - retreats cell to last present and editable cell in no row if current
    '''   cell is already present and at the beginning of a row
    ''' - defaults to normal tab behavior on the form if the beginning of the 
    '''   inputItems row is encountered.</summary>
    '''
    ''' <param name="dgv">Identifies the DataGridView.</param>
    Private Sub handleShiftTabKey(ByVal dgv As NetworkManagerDataGridView)
        ' This mirrors handleTabKey going backwards. The search starts one column to the left, and
        ' each earlier row is scanned from its last column.
        If dgv.CurrentCell Is Nothing Then Exit Sub

        Dim newSelectedRowIdx As Integer = dgv.CurrentCellAddress.Y
        Dim newSelectedColumnIdx As Integer = dgv.CurrentCellAddress.X - 1

        Dim newCellFound As Boolean = False

        ' Check if there is an available cell in here.
        For i = dgv.CurrentCellAddress.Y To 0 Step -1
            ' Example: from column 0 of row 5, the start index is -1, so row 5 yields nothing and
            ' row 4 is scanned from the last column down.
            For j = newSelectedColumnIdx To 0 Step -1
                If dgv.IsCellSelectable(j, i) Then
                    newCellFound = True
                    newSelectedColumnIdx = j
                    Exit For
                End If
            Next

            If newCellFound = True Then
                newSelectedRowIdx = i
                Exit For

            Else
                newSelectedColumnIdx = dgv.ColumnCount - 1
            End If
        Next i

        ' Deselect any selected cells.
        ClearAllSelections()

        ' With no earlier cell, focus always passes to the overview control. The False argument
        ' asks that control for its last position.
        If newCellFound = False Then
            ' Didn't find a new cell; we've transitioned this controls
            ' boundary.  Call common mouse handling used by Overview
            ' and set the focus to last control.  This routine is
            ' common between here and the OverviewControl.

            Me.deviceForm.DeviceOverviewCtrl.SetInputFocus(False)
        Else

            ' Move the selected cell to the next column and select the 
            ' target row.
            dgv.CurrentCell = dgv.Item(newSelectedColumnIdx, newSelectedRowIdx)
            dgv.Rows(newSelectedRowIdx).Selected = True
        End If

    End Sub
    ''' <summary>Handles CurrentCellDirtyStateChanged events in order to begin
    ''' processing data changes in the Label column.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Triggers on the first keystroke of a name edit. Later dirty changes within the same edit
        ' find the events already off and only record the address again.
        If lineInputsDataGridView.IsCurrentCellDirty Then
            ' Disable content binding updates during label edit to avoid having
            ' the cell coming undone.  Bug in dgv.  Restore at cell end edit.

            If lineInputsDataGridView.CurrentCellAddress.X = channelNameColumn.Index Then
                ' List change events stay off until CellEndEdit. During that time device updates
                ' do not repaint rows, so the open editor is not replaced mid-typing. The address
                ' is saved so the cell can be made current again afterwards.
                deviceForm.NimDevice.AudioInChans.RaiseListChangedEvents = False
                userEditCurrentCellAddr = lineInputsDataGridView.CurrentCellAddress
            End If

        End If
    End Sub
    ''' <summary>Handles CellEndEdit events relating to re-enabling data source
    ''' updates to the DataGridView.  These are set to false at 
    ''' CurrentCellDirtyStateCHanged time in order to allow changes to occur with
    ''' respect to data value in a given cell.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    '''
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' Acts only if the dirty handler switched events off, so an ordinary end of edit in other
        ' columns does nothing here.
        If deviceForm.NimDevice.AudioInChans.RaiseListChangedEvents = False Then

            deviceForm.NimDevice.AudioInChans.RaiseListChangedEvents = True
            ' The order of these steps matters. Events are switched on again before ResetBindings,
            ' so the reset notification is raised and handled, and any change missed during the
            ' edit is painted. Only then is the edited cell made current again.
            deviceForm.NimDevice.AudioInChans.ResetBindings()
            lineInputsDataGridView.CurrentCell = lineInputsDataGridView.Item(userEditCurrentCellAddr.X, _
                                    userEditCurrentCellAddr.Y)

        End If
    End Sub
    ''' <summary>Handles PreviewSetCurrentCellAddress events generated during edit 
    ''' mode in order to prevent changes associated with readonly cells during 
    ''' edits from being recognized.  These events must be handled to prevent 
    ''' cell validating and cell end edit events from occurring, as well as 
    ''' to ensure proper cell edit control detachment and disposal.</summary>
    ''' 
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Identifies the event parameters.</param>
    Private Sub lineInputsDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' The target cell is redirected to the Active column of the same row by replacing the
        ' ByRef argument. This happens for the ID column always, for the slot column unless the
        ' base slot range is SLOT_RANGE_1_64, and for any read-only cell. For example, clicking
        ' the ID cell of row 5 makes the Active cell of row 5 current.
        If e.ColumnIndex > -1 Then

            If e.ColumnIndex = channelIDColumn.Index Then
                e = New DataGridViewCellEventArgs(channelActiveFlagColumn.Index, _
                                                  e.RowIndex)
            ElseIf e.ColumnIndex = anetSlotIdColumn.Index Then
                If deviceForm.NimDevice.AudioInBaseSlotRange <> Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE Then
                    e = New DataGridViewCellEventArgs(channelActiveFlagColumn.Index, _
                                                  e.RowIndex)
                End If
            ElseIf lineInputsDataGridView.Item(e.ColumnIndex, e.RowIndex).ReadOnly = True Then
                e = New DataGridViewCellEventArgs(channelActiveFlagColumn.Index, _
                                                  e.RowIndex)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Asks the user to confirm, then returns the flipped pad flag on Yes or the unchanged flag on
    ''' No. The caller writes whichever value is returned.
    ''' </summary>
    Private Function toggleChannelPad(ByVal chanId As Integer) As Boolean
        With deviceForm.NimDevice.AudioInChans.Item(chanId)

            Dim retFlag As Boolean = .MicPadFlag
            Dim dlgRes As DialogResult = DialogResult.None
            Dim idTxt As String = .IdText

            dlgRes = NetworkManagerMessageBox.ShowMB(Me.ParentForm, _
                                                     "Toggle the Pad on Channel " & idTxt & "?", _
                                                     "Channel Setting Change", _
                                                     NMMessageBoxButtons.YesNo, _
                                                     NMMessageBoxIcon.Question, _
                                                     MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                retFlag = Not retFlag
            End If

            Return retFlag
        End With

    End Function
    ''' <summary>
    ''' Follows the same confirm-then-return pattern as toggleChannelPad, for +48V phantom power.
    ''' </summary>
    Private Function toggleChannel48V(ByVal chanId As Integer) As Boolean
        With deviceForm.NimDevice.AudioInChans.Item(chanId)

            Dim retFlag As Boolean = .Mic48VFlag
            Dim dlgRes As DialogResult = DialogResult.None
            Dim idTxt As String = .IdText

            dlgRes = NetworkManagerMessageBox.ShowMB(Me.ParentForm, _
                                                     "Toggle the +48V phantom power on Channel " & idTxt & "?", _
                                                     "Channel Setting Change", _
                                                     NMMessageBoxButtons.YesNo, _
                                                     NMMessageBoxIcon.Question, _
                                                     MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                retFlag = Not retFlag
            End If

            Return retFlag
        End With

    End Function
    ''' <summary>Handles SelectionChanged events on the datagrid in order to 
    ''' set the input focus on the selected control object.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub lineInputsDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Every selection change re-applies the rule in focusSelectedControl, once the grid has
        ' finished moving: Mono raises this event between clearing the old row and selecting the
        ' new one, when no row is selected yet.
        If Me.IsHandleCreated Then
            Me.BeginInvoke(New MethodInvoker(AddressOf focusSelectedControl))
        Else
            focusSelectedControl()
        End If
    End Sub
    ''' <summary>Handles parent Activated events in order to set the input focus
    ''' on the currently selected control object.</summary>
    '''
    ''' <param name="sender">Identifies the sender.</param>
    ''' 
    ''' <param name="e">Contains the event parameters.</param>
    Private Sub parentForm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        focusSelectedControl()

    End Sub
    ''' <summary>
    ''' When rows are selected, the grid takes keyboard focus. When none are, any leftover current
    ''' cell is cleared, so the grid cannot keep an invisible current cell.
    ''' </summary>
    Private Sub focusSelectedControl()
        ' Allow cell to be selected if rows are, but do not allow
        ' the previous selected cell to carry focus here.

        ' Something is selected.
        If lineInputsDataGridView.SelectedRows.Count <> 0 Then

            ' Set focus to the DataGridView.
            If Not lineInputsDataGridView.ContainsFocus Then
                lineInputsDataGridView.Select()
            End If

        Else

            ' Nothing is selected; clear the current cell and selection.
            lineInputsDataGridView.CurrentCell = Nothing
            lineInputsDataGridView.ClearSelection()

        End If
    End Sub
    ''' <summary>
    ''' Reports whether a channel is present and has at least one preamp setting away from its
    ''' cleared state. For example, gain 12 with every flag False returns True, while gain 0 with
    ''' every flag False returns False. The SRC flag is not considered.
    ''' </summary>
    Private Function isMicPreChannelConfigured(ByVal channelIndex As Integer) As Boolean
        isMicPreChannelConfigured = False

        If deviceForm.NimDevice.IsAudioInChanPresent(channelIndex) Then

            With deviceForm.NimDevice.AudioInChans.Item(channelIndex)
                If (.Mic48VFlag = True OrElse _
                            .MicLowCutFlag = True OrElse _
                            .MicPadFlag = True OrElse _
                            .MicPhaseFlag = True OrElse _
                            .MuteFlag = True OrElse _
                            .MicGain > 0) Then

                    ' The result is taken from the channel's own PresentFlag, so the method
                    ' reports True only when that flag is also set.
                    isMicPreChannelConfigured = .PresentFlag

                End If

            End With
        End If
    End Function
    ''' <summary>Clear all Mic Pre channel settings on the current device.</summary>
    Public Sub MicPreClearAllChannelSettings()
        ' The confirmation text names the device. On Yes, AllowUserChangeProcessing is kept False
        ' through all the writes and restored after the one SendCommitChanges call.
        If Not deviceForm.NimDevice Is Nothing Then
            Dim dlgRes As DialogResult = DialogResult.None
            Dim msgStr As String = ""
            msgStr &= "Are you sure you want to clear all   "
            msgStr &= Environment.NewLine

            msgStr &= "input channel settings on:    "
            msgStr &= Environment.NewLine
            msgStr &= Environment.NewLine

            msgStr &= (deviceForm.NimDevice.DeviceLabel & "?")
            msgStr &= Environment.NewLine

            dlgRes = NetworkManagerMessageBox.ShowMB(Me.ParentForm, msgStr, _
                                                     "Clear Mic Pre Settings", _
                                                     NMMessageBoxButtons.YesNo, _
                                                     NMMessageBoxIcon.Warning, _
                                                     MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                deviceForm.NimDevice.AllowUserChangeProcessing = False

                Dim i As Integer = 0
                ' Every channel in the list is reset to its cleared state, whether present or not:
                ' all flags False and gain 0. These are exactly the values
                ' isMicPreChannelConfigured treats as not configured.
                For i = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
                    With deviceForm.NimDevice.AudioInChans.Item(i)
                        .Mic48VFlag = False
                        .MicLowCutFlag = False
                        .MicPadFlag = False
                        .MicPhaseFlag = False
                        .MuteFlag = False
                        .MicGain = CType(0, Byte)

                    End With
                Next

                deviceForm.NimDevice.SendCommitChanges()
                deviceForm.NimDevice.AllowUserChangeProcessing = True
            End If
        End If
    End Sub
    ''' <summary>Clear the selected Mic Pre channel's settings on the current device.
    ''' </summary>
    Public Sub MicPreClearSelectedChannelSettings()

        ' Prompt user before clearing settings.
        If Not deviceForm.NimDevice Is Nothing Then
            ' Uses the same confirm, flag, write and commit sequence as
            ' MicPreClearAllChannelSettings, limited to the selected rows.
            Dim dlgRes As DialogResult = DialogResult.None
            Dim msgStr As String = ""
            msgStr &= "Are you sure you want to clear the selected"
            msgStr &= Environment.NewLine

            msgStr &= "input channel settings?    "
            msgStr &= Environment.NewLine

            dlgRes = NetworkManagerMessageBox.ShowMB(Me.ParentForm, msgStr, _
                                                     "Clear Mic Pre Settings", _
                                                     NMMessageBoxButtons.YesNo, _
                                                     NMMessageBoxIcon.Warning, _
                                                     MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                deviceForm.NimDevice.AllowUserChangeProcessing = False

                Dim i As Integer = 0
                For i = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
                    ' Row index and channel index are the same, because one row was added per
                    ' channel. A selected row therefore maps straight to its channel, and channels
                    ' that are not present are not skipped.
                    If lineInputsDataGridView.Rows(i).Selected = True Then
                        With deviceForm.NimDevice.AudioInChans.Item(i)
                            .Mic48VFlag = False
                            .MicLowCutFlag = False
                            .MicPadFlag = False
                            .MicPhaseFlag = False
                            .MuteFlag = False
                            .MicGain = CType(0, Byte)
                        End With
                    End If
                Next

                deviceForm.NimDevice.SendCommitChanges()
                deviceForm.NimDevice.AllowUserChangeProcessing = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called by sibling panels when Tab or Shift+Tab crosses into this grid. The grid is focused
    ''' and cleared first, then a starting cell is chosen.
    ''' </summary>
    Public Sub SetInputFocus(ByVal firstCtrl As Boolean)
        lineInputsDataGridView.Select()
        ClearAllSelections()

        If firstCtrl Then
            For i = 0 To lineInputsDataGridView.ColumnCount - 1
                ' Enters at the first visible column of row 0. If that cell is not selectable or
                ' channel 0 is not present, handleTabKey moves forward to the first usable cell.
                ' If there is none, focus moves on to the next panel.
                If lineInputsDataGridView.Item(i, 0).Visible = True Then
                    lineInputsDataGridView.CurrentCell = lineInputsDataGridView.Item(i, 0)

                    If lineInputsDataGridView.IsCurrentCellSelectable AndAlso _
                        deviceForm.NimDevice.IsAudioInChanPresent(0) Then
                        lineInputsDataGridView.Rows(0).Selected = True
                    Else
                        handleTabKey(lineInputsDataGridView)
                    End If

                    Exit For
                End If
            Next
        Else

            For i = lineInputsDataGridView.ColumnCount - 1 To 0 Step -1
                ' Enters at the last visible column of the last row. If that cell is unusable,
                ' handleShiftTabKey walks backwards, and it passes focus to the overview if
                ' nothing earlier qualifies.
                If lineInputsDataGridView.Item(i, lineInputsDataGridView.RowCount - 1).Visible = True Then
                    lineInputsDataGridView.CurrentCell = lineInputsDataGridView.Item(i, _
                                                        lineInputsDataGridView.RowCount - 1)

                    If lineInputsDataGridView.IsCurrentCellSelectable AndAlso _
                        deviceForm.NimDevice.IsAudioInChanPresent( _
                        lineInputsDataGridView.RowCount - 1) Then
                        lineInputsDataGridView.Rows(lineInputsDataGridView.RowCount - 1).Selected = True
                    Else
                        handleShiftTabKey(lineInputsDataGridView)
                    End If

                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub UpdateAnetSlotIdList(ctrl As ComboBox)

    End Sub
    Private Sub lineInputsDataGridView_DataError(sender As Object, _
                                                 e As DataGridViewDataErrorEventArgs) _
                                                 Handles lineInputsDataGridView.DataError

        ' Handling this event stops the grid from showing its default data-error dialog. Setting
        ' Cancel keeps the failing operation from completing.
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Only combo editors are tracked, and those are the slot cells. The three handlers added here
    ''' are removed in combBoxUnderEdit_LostFocus. The two sides must stay paired so that an editor
    ''' control the grid shows again does not collect duplicate handlers.
    ''' </summary>
    Private Sub lineInputsDataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles lineInputsDataGridView.EditingControlShowing

        ' It it's a ComboBox, keep track of the edited control...
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' Get the underlying combo box of the cell.
            combBoxUnderEdit = CType(e.Control, ComboBox)

            ' Dynamically update AnetSlotId column list before displaying.
            UpdateAnetSlotIdList(combBoxUnderEdit)

            ' Set the combo box drop down behaviors.
            AddHandler combBoxUnderEdit.GotFocus, AddressOf combBoxUnderEdit_GotFocus
            AddHandler combBoxUnderEdit.DropDownClosed, AddressOf combBoxUnderEdit_DropDownClosed
            AddHandler combBoxUnderEdit.LostFocus, AddressOf combBoxUnderEdit_LostFocus
        End If

    End Sub
    Private Sub combBoxUnderEdit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Set auto-complete to make combo appear as a drop down list.
        combBoxUnderEdit.AutoCompleteMode = AutoCompleteMode.Suggest

        ' Dynamically build AnetSlotId list and select the slot before user 
        ' expands the list.
        If deviceForm.NimDevice.IsAudioInChanPresent(lineInputsDataGridView.CurrentRow.Index) AndAlso _
            deviceForm.NimDevice.AudioInChans.Item(lineInputsDataGridView.CurrentRow.Index).AnetSlot < 64 Then
            ' The item index is the slot number plus one, for example slot 0 selects item 1 and
            ' slot 63 selects item 64. Slots of 64 or more, and channels that are not present,
            ' leave the selection unchanged.
            combBoxUnderEdit.SelectedIndex = _
                deviceForm.NimDevice.AudioInChans.Item(lineInputsDataGridView.CurrentRow.Index).AnetSlot + 1
        End If
    End Sub
    ''' <summary>
    ''' The chosen item is written to the cell as soon as the list closes. Whether it reaches the
    ''' device is decided when the editor loses focus.
    ''' </summary>
    Private Sub combBoxUnderEdit_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Update AnetSlotId column cell with selected AnetSlotId value.
        lineInputsDataGridView.CurrentCell.Value = combBoxUnderEdit.SelectedItem

    End Sub
    Private Sub combBoxUnderEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Detach all handlers.
        RemoveHandler combBoxUnderEdit.GotFocus, AddressOf combBoxUnderEdit_GotFocus
        RemoveHandler combBoxUnderEdit.DropDownClosed, AddressOf combBoxUnderEdit_DropDownClosed
        RemoveHandler combBoxUnderEdit.LostFocus, AddressOf combBoxUnderEdit_LostFocus

        ' With nothing selected in the list, or no cell value, the edit is cancelled.
        If combBoxUnderEdit.SelectedIndex > -1 Then
            If lineInputsDataGridView.CurrentCell.Value IsNot Nothing Then
                Dim previousIndex As Integer = 0
                ' The cell value is parsed as an integer and compared with the selected index. A
                ' value that does not parse leaves previousIndex at 0, so choosing item 0 then
                ' cancels the edit.
                Integer.TryParse(lineInputsDataGridView.CurrentCell.Value.ToString, previousIndex)
                ' An unchanged choice cancels the edit. A different choice commits it, which
                ' pushes the value through CellValuePushed to the slot rules.
                If combBoxUnderEdit.SelectedIndex = previousIndex Then
                    lineInputsDataGridView.CancelEdit()

                Else
                    lineInputsDataGridView.EndEdit()

                End If
            Else
                lineInputsDataGridView.CancelEdit()
            End If
        Else
            lineInputsDataGridView.CancelEdit()
        End If

        ' Clear edited control reference.
        combBoxUnderEdit = Nothing

    End Sub
    ''' <summary>Update the inputs/outputs grid channel row state characteristics 
    ''' and its child controls based on the value of the BaseSlotRange field and
    ''' whether the current state allows for channel setting changes to occur.
    ''' </summary>
    '''
    ''' <param name="chanId">Identifies the channel id to be updated.</param>
    Private Sub refreshChanDisplayStatus(ByVal chanId As Integer)

        ' Set row specific configuration values and persist into display controls.
        With deviceForm.NimDevice.AudioInChans.Item(chanId)
            ' Recomputes one row's edit state from the device data. Present channels get an
            ' editable row with a read-only ID. Preamp cells are editable only on channels with a
            ' mic preamp, SRC only on AD16 channels without one. The slot cell follows the
            ' device's base slot.
            If .PresentFlag = True Then

                ' Channel is present. Allow DataGridView to be set to an editable 
                ' state.
                channelActiveFlagColumn.SetEnabled(chanId, True)
                lineInputsDataGridView.Rows(chanId).ReadOnly = False
                ' The ID cell is made read-only again right after the row is unlocked, because
                ' making the row editable would otherwise leave it open.
                lineInputsDataGridView.Item(channelIDColumn.Index, chanId).ReadOnly = True

                ' Set Mic Pre specific column visibility and read-only states.
                If .MicPreFlag = False Then
                    ' Channel is NOT a Mic Pre channel

                    lineInputsDataGridView.Item(channel48VFlagColumn.Index, chanId).ReadOnly = True
                    ' On a channel without a mic preamp, every preamp cell is read-only and its
                    ' LED is drawn disabled, even when the wide layout shows those columns.
                    lineInputsDataGridView.Item(channelGainColumn.Index, chanId).ReadOnly = True
                    lineInputsDataGridView.Item(channelLowCutFlagColumn.Index, chanId).ReadOnly = True
                    lineInputsDataGridView.Item(channelPadFlagColumn.Index, chanId).ReadOnly = True
                    lineInputsDataGridView.Item(channelPhaseFlagColumn.Index, chanId).ReadOnly = True
                    lineInputsDataGridView.Item(channelMuteFlagColumn.Index, chanId).ReadOnly = True
                    channelMuteFlagColumn.SetEnabled(chanId, False)
                    channelPhaseFlagColumn.SetEnabled(chanId, False)
                    channelLowCutFlagColumn.SetEnabled(chanId, False)
                    channelPadFlagColumn.SetEnabled(chanId, False)
                    channel48VFlagColumn.SetEnabled(chanId, False)

                    ' On an AD16, such channels get an editable, enabled SRC cell instead.
                    If deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then

                        lineInputsDataGridView.Item(channelSRCFlagColumn.Index, chanId).ReadOnly = False
                        channelSRCFlagColumn.SetEnabled(chanId, True)
                    End If

                Else
                    ' Channel is a Mic Pre channel.
                    channelMuteFlagColumn.SetEnabled(chanId, True)
                    ' On channels with a mic preamp, the preamp LEDs are enabled and the SRC cell
                    ' is read-only and disabled.
                    channelPhaseFlagColumn.SetEnabled(chanId, True)
                    channelLowCutFlagColumn.SetEnabled(chanId, True)
                    channelPadFlagColumn.SetEnabled(chanId, True)
                    channel48VFlagColumn.SetEnabled(chanId, True)

                    ' Set SRC flag information, if appropriate.
                    lineInputsDataGridView.Item(channelSRCFlagColumn.Index, chanId).ReadOnly = True
                    channelSRCFlagColumn.SetEnabled(chanId, False)
                End If


                ' Allow inputs to the network to have their slot id set if the device
                ' does not have a fixed design.
                If deviceForm.NimDevice.AudioInBaseSlot = 254 Then
                    ' The slot cell is editable only when AudioInBaseSlot equals 254. Any other
                    ' base slot makes it read-only.
                    lineInputsDataGridView.Item( _
                        anetSlotIdColumn.Index, chanId).ReadOnly = False
                Else
                    lineInputsDataGridView.Item( _
                        anetSlotIdColumn.Index, chanId).ReadOnly = True
                End If
            Else
                ' Channel is not present, disable appropriate columns as well as
                ' DataGridView.
                lineInputsDataGridView.Rows(chanId).ReadOnly = True
                ' A channel that is not present gets a read-only row with every LED drawn
                ' disabled, including Active. This read-only state is what the Up and Down arrow
                ' keys use to skip the row.
                channelMuteFlagColumn.SetEnabled(chanId, False)
                channelActiveFlagColumn.SetEnabled(chanId, False)
                channelPhaseFlagColumn.SetEnabled(chanId, False)
                channelLowCutFlagColumn.SetEnabled(chanId, False)
                channelPadFlagColumn.SetEnabled(chanId, False)
                channel48VFlagColumn.SetEnabled(chanId, False)
                channelSRCFlagColumn.SetEnabled(chanId, False)

            End If
        End With
    End Sub
    ''' <summary>Update the inputs/outputs grid for all display characteristics based
    ''' on the BaseSlotRange and whether the resulting settings can be applied.</summary>
    Private Sub refreshChansDisplayStatus()
        ' Runs at setup and whenever the device's AudioInBaseSlot changes, recomputing every row's
        ' edit state.
        Dim i As Integer

        For i = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
            refreshChanDisplayStatus(i)
        Next

        ' A single Refresh after the loop repaints the grid once, rather than once per row.
        lineInputsDataGridView.Refresh()
    End Sub
End Class
