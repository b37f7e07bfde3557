''' <summary>
''' Virtual-mode grid panel for one device's output channels, the outputs twin of
''' DeviceAudioLineInputsControl. Every cell value is pulled from deviceForm.NimDevice.AudioOutChans
''' in CellValueNeeded and written back in CellValuePushed. Row r shows channel firstChanIndex + r;
''' this control shows all channels from 0, and ASIDeviceAudioOutputsControl shows one half of them.
''' Nothing is wired until OnParentChanged finds a parent form that carries a device, and the
''' handlers it adds are removed when the user closes that form.
''' </summary>
Public Class DeviceAudioOutputsControl
    Implements Pro64CustomControls.IDeviceResources

    ' Control members
    Private _resources As Pro64CustomControls.DeviceResources
    ''' <summary>
    ''' Channel shown in row 0 and the number of rows, set by SetChannelRange in OnParentChanged.
    ''' </summary>
    Protected firstChanIndex As Integer = 0
    Protected chanRowCt As Integer = 0

    ''' <summary>
    ''' Index into deviceForm.DevicePanelList of the overview panel, whose height is the minimum
    ''' height of the parent panel here.
    ''' </summary>
    Const DEVPANID_OVERVIEW As Integer = 0

    ''' <summary>
    ''' Cached in OnParentChanged. Every handler and public method dereferences it and its
    ''' NimDevice, so none of them may run before the control has been parented to a form that has a
    ''' device.
    ''' </summary>
    Protected deviceForm As DevicePodChildForm

    ''' <summary>Property provides access to DeviceResources interface.</summary>
    Public Property DeviceResources() As Pro64CustomControls.DeviceResources Implements Pro64CustomControls.IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal value As Pro64CustomControls.DeviceResources)
            _resources = value
        End Set
    End Property
    ''' <summary>Creates a new device outputs control.</summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Pixel sizes set in OnParentChanged are applied as given and not rescaled.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None

    End Sub

    ''' <summary>
    ''' Picks the channels this control shows: all of the device's output channels.
    ''' </summary>
    Protected Overridable Sub SetChannelRange()
        firstChanIndex = 0
        chanRowCt = deviceForm.NimDevice.AudioOutChans.Count
    End Sub

    ''' <summary>
    ''' Sets the control up for the parented device: one virtual row per shown output channel, the
    ''' sizes, the grid, device and form event handlers, and the per-row edit states.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.Parent Is Nothing = False Then
            ' The parent form must be a DevicePodChildForm or the assignment throws.
            deviceForm = Me.ParentForm

            ' Only configure control if parented device form has an NMI device present.
            If deviceForm IsNot Nothing AndAlso deviceForm.NimDevice Is Nothing = False Then

                ' The slot column's cells look up the slot sources through these resources.
                _resources = New Pro64CustomControls.DeviceResources
                With _resources
                    .NMI = deviceForm.NimNMI
                    .NMIDevice = deviceForm.NimDevice
                End With
                Me.anetSlotIdColumn.DeviceResources = _resources

                SetChannelRange()
                Me.outputsDataGridView.Rows.Add(chanRowCt)

                ' The control, the grid and the title are as wide as the visible columns.
                Dim viewWidth As Integer = 1
                For Each column As DataGridViewColumn In outputsDataGridView.Columns
                    If column.Visible Then viewWidth += column.Width
                Next
                Me.Width = viewWidth
                Me.outputsDataGridView.Width = viewWidth
                Me.outputsTableLabel.Width = viewWidth

                ' Center the control in its panel, or widen the panel when it is narrower.
                If Me.Parent.Width < Me.Width Then
                    Me.Parent.Width = Me.Width + 6
                    Me.Left = 3
                Else
                    Me.Left = CInt(Me.Parent.Width / 2 - Me.Width / 2)
                End If

                ' The grid has no scroll bars, so the control and its panel are made tall enough
                ' for every row, and at least as tall as the overview panel.
                Dim neededHeight As Integer = outputsDataGridView.Top + outputsDataGridView.ColumnHeadersHeight + _
                                              chanRowCt * outputsDataGridView.RowTemplate.Height + 2
                If Me.Parent.Height < deviceForm.DevicePanelList(DEVPANID_OVERVIEW).Height Then
                    Me.Parent.Height = deviceForm.DevicePanelList(DEVPANID_OVERVIEW).Height
                End If
                If Me.Parent.Height < neededHeight Then
                    Me.Parent.Height = neededHeight
                End If
                Me.Height = Me.Parent.Height
                Me.outputsDataGridView.Height = Me.Height - outputsDataGridView.Top

                ' Hook-up DataGridView event handlers; each has its removal in parentForm_FormClosing.
                AddHandler outputsDataGridView.CellValueNeeded, AddressOf Me.outputsDataGridView_CellValueNeeded
                AddHandler outputsDataGridView.CellValuePushed, AddressOf Me.outputsDataGridView_CellValuePushed
                AddHandler outputsDataGridView.CellPainting, AddressOf Me.outputsDataGridView_CellPainting
                AddHandler outputsDataGridView.DataError, AddressOf Me.outputsDataGridView_DataError

                ' Hook-up NMI Device Object event handlers.
                AddHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf device_AudioOutChans_ListChanged
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

                ' Hook-up other event handlers.
                AddHandler Me.Leave, AddressOf Me.outputsControl_Leave
                AddHandler deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing

                Me.channelActiveFlagColumn.ToolTipText = IxsaBexConstants.deviceDataGridOutputActiveStatusToolTip

                UpdateAppearance()
                refreshChansDisplayStatus()
                ClearAllSelections()
            End If
        End If

        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' Everything is unhooked only when the user closes the form. For any other CloseReason the
    ''' close is cancelled, as the form itself does.
    ''' </summary>
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If (e.CloseReason = CloseReason.UserClosing) Then
            RemoveHandler outputsDataGridView.CellValueNeeded, AddressOf Me.outputsDataGridView_CellValueNeeded
            RemoveHandler outputsDataGridView.CellValuePushed, AddressOf Me.outputsDataGridView_CellValuePushed
            RemoveHandler outputsDataGridView.CellPainting, AddressOf Me.outputsDataGridView_CellPainting
            RemoveHandler outputsDataGridView.DataError, AddressOf Me.outputsDataGridView_DataError

            RemoveHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf device_AudioOutChans_ListChanged
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf device_PropertyChanged

            RemoveHandler Me.Leave, AddressOf Me.outputsControl_Leave
            RemoveHandler deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>Used to set the output channel items of the device window's Channel Settings
    ''' menu. Each item is made visible and disabled, then enabled when the selected rows or the
    ''' device's channels give it something to do. Items passed as Nothing are left alone.</summary>
    Public Sub EnableMenuItems(ByVal activateChannelMenuItem As ToolStripMenuItem, _
                               ByVal activateAllChannelsMenuItem As ToolStripMenuItem, _
                               ByVal deactivateChannelMenuItem As ToolStripMenuItem, _
                               ByVal deactivateAllChannelsMenuItem As ToolStripMenuItem, _
                               ByVal clearChannelSettingsMenuItem As ToolStripMenuItem, _
                               ByVal clearAllChannelSettingsMenuItem As ToolStripMenuItem, _
                               ByVal clearAllOutputMatrixSlotAssignmentsMenuItem As ToolStripMenuItem)

        Dim presentChanCt As Integer = 0
        Dim activeChanCt As Integer = 0
        Dim configuredChanCt As Integer = 0
        Dim selActive As Boolean = False
        Dim selInactive As Boolean = False
        Dim selConfigured As Boolean = False
        ' Gain settings are offered only on devices with gain-adjustable outputs.
        Dim gainCapable As Boolean = deviceForm.NimDevice.OutputGainAdjustableChannelCt > 0

        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {activateChannelMenuItem, activateAllChannelsMenuItem, _
                                                                      deactivateChannelMenuItem, deactivateAllChannelsMenuItem, _
                                                                      clearAllOutputMatrixSlotAssignmentsMenuItem}
            If item IsNot Nothing Then
                item.Enabled = False
                item.Visible = True
            End If
        Next
        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {clearChannelSettingsMenuItem, clearAllChannelSettingsMenuItem}
            If item IsNot Nothing Then
                item.Enabled = False
                item.Visible = gainCapable
            End If
        Next

        If deviceForm.NimDevice.AudioOutChannelCt > 0 AndAlso _
           DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then

            For chanIndex As Integer = 0 To deviceForm.NimDevice.AudioOutChans.Count - 1
                If deviceForm.NimDevice.IsAudioOutChanPresent(chanIndex) Then
                    presentChanCt += 1
                    If deviceForm.NimDevice.AudioOutChans(chanIndex).ActiveFlag Then activeChanCt += 1
                    If isOutputChannelConfigured(chanIndex) Then configuredChanCt += 1
                End If
            Next

            For Each row As DataGridViewRow In outputsDataGridView.SelectedRows
                Dim chanIndex As Integer = firstChanIndex + row.Index
                If deviceForm.NimDevice.IsAudioOutChanPresent(chanIndex) Then
                    If deviceForm.NimDevice.AudioOutChans(chanIndex).ActiveFlag Then
                        selActive = True
                    Else
                        selInactive = True
                    End If
                    If isOutputChannelConfigured(chanIndex) Then selConfigured = True
                End If
            Next

            ' Activation is offered only where the window lets the outputs be switched.
            If deviceForm.OutputsControllable Then
                If activateChannelMenuItem IsNot Nothing Then activateChannelMenuItem.Enabled = selInactive
                If deactivateChannelMenuItem IsNot Nothing Then deactivateChannelMenuItem.Enabled = selActive
                If activateAllChannelsMenuItem IsNot Nothing Then activateAllChannelsMenuItem.Enabled = (activeChanCt < presentChanCt)
                If deactivateAllChannelsMenuItem IsNot Nothing Then deactivateAllChannelsMenuItem.Enabled = (activeChanCt > 0)
            End If

            If gainCapable Then
                If clearChannelSettingsMenuItem IsNot Nothing Then clearChannelSettingsMenuItem.Enabled = selConfigured
                If clearAllChannelSettingsMenuItem IsNot Nothing Then clearAllChannelSettingsMenuItem.Enabled = (configuredChanCt > 0)
            End If

            ' Slot assignments are per channel only in the matrix mode, where the slot cells are editable.
            If clearAllOutputMatrixSlotAssignmentsMenuItem IsNot Nothing AndAlso presentChanCt > 0 AndAlso _
               deviceForm.NimDevice.AudioOutBaseSlotRange = Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE Then
                clearAllOutputMatrixSlotAssignmentsMenuItem.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables the grid only when DeviceCapabilitiesUtil reports the device as configurable.
    ''' </summary>
    Public Sub UpdateAppearance()
        Me.outputsDataGridView.Enabled = DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice)
        Me.outputsDataGridView.Refresh()
        Me.outputsDataGridView.ShowCellToolTips = False
    End Sub
    ''' <summary>Sets ActiveFlag to true or false for all selected present channels
    ''' whose flag differs from value.</summary>
    Public Sub SetSelectedChanActiveState(ByVal value As Boolean)
        For Each row As DataGridViewRow In outputsDataGridView.SelectedRows
            Dim chanIndex As Integer = firstChanIndex + row.Index
            If deviceForm.NimDevice.IsAudioOutChanPresent(chanIndex) AndAlso _
                deviceForm.NimDevice.AudioOutChans.Item(chanIndex).ActiveFlag <> value Then

                deviceForm.NimDevice.AudioOutChans.Item(chanIndex).ActiveFlag = value
            End If
        Next
    End Sub
    ''' <summary>Clear all output slot assignments on the current device, after the user
    ''' confirms. Every present output channel is given slot 255 (none) and, where the window lets
    ''' the outputs be switched, deactivated.</summary>
    Public Sub ClearAllOutputMatrixSlotSettings()
        If Not deviceForm.NimDevice Is Nothing Then
            Dim dlgRes As DialogResult = DialogResult.None
            Dim msgStr As String = ""
            msgStr &= "Are you sure you want to clear all   "
            msgStr &= Environment.NewLine
            msgStr &= "output matrix settings on:    "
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
                deviceForm.NimDevice.AllowUserChangeProcessing = False
                For i As Integer = 0 To deviceForm.NimDevice.AudioOutChans.Count - 1
                    If deviceForm.NimDevice.IsAudioOutChanPresent(i) = True Then
                        If deviceForm.OutputsControllable Then
                            deviceForm.NimDevice.AudioOutChans(i).ActiveFlag = False
                        End If
                        deviceForm.NimDevice.AudioOutChans(i).AnetSlot = CByte(255)
                    End If
                Next
                deviceForm.NimDevice.SendCommitChanges()
                deviceForm.NimDevice.AllowUserChangeProcessing = True
            End If
        End If
    End Sub
    ''' <summary>Resets the gain of the selected output channels, after the user confirms.</summary>
    Public Sub OutputClearSelectedChannelSettings()
        Dim chanList As New List(Of Integer)
        For Each row As DataGridViewRow In outputsDataGridView.SelectedRows
            chanList.Add(firstChanIndex + row.Index)
        Next
        clearOutputChannelSettings(chanList, "Are you sure you want to clear the selected" & Environment.NewLine & _
                                             "output channel settings?    " & Environment.NewLine)
    End Sub
    ''' <summary>Resets the gain of every output channel, after the user confirms.</summary>
    Public Sub OutputClearAllChannelSettings()
        Dim chanList As New List(Of Integer)
        For i As Integer = 0 To deviceForm.NimDevice.AudioOutChans.Count - 1
            chanList.Add(i)
        Next
        clearOutputChannelSettings(chanList, "Are you sure you want to clear all   " & Environment.NewLine & _
                                             "output channel settings on:    " & Environment.NewLine & Environment.NewLine & _
                                             deviceForm.NimDevice.DeviceLabel & "?" & Environment.NewLine)
    End Sub
    ''' <summary>
    ''' Puts the listed present, gain-capable channels back to the default gain level, all in one
    ''' commit, once the user answers Yes.
    ''' </summary>
    Private Sub clearOutputChannelSettings(ByVal chanList As List(Of Integer), ByVal msgStr As String)
        If Not deviceForm.NimDevice Is Nothing Then
            Dim dlgRes As DialogResult = NetworkManagerMessageBox.ShowMB(Me.ParentForm, msgStr, _
                                                                          "Clear Output Settings", _
                                                                          NMMessageBoxButtons.YesNo, _
                                                                          NMMessageBoxIcon.Warning, _
                                                                          MessageBoxDefaultButton.Button1)
            If dlgRes = DialogResult.Yes Then
                deviceForm.NimDevice.AllowUserChangeProcessing = False
                For Each i As Integer In chanList
                    If deviceForm.NimDevice.IsAudioOutChanPresent(i) AndAlso _
                       deviceForm.NimDevice.AudioOutChans(i).GainCapableFlag Then
                        deviceForm.NimDevice.AudioOutChans(i).GainLevelVal = CByte(IxsaBexConstants.DEFAULT_OUTPUTCHAN_GAINLVLVAL)
                    End If
                Next
                deviceForm.NimDevice.SendCommitChanges()
                deviceForm.NimDevice.AllowUserChangeProcessing = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' A present, gain-capable channel whose gain differs from the default counts as configured.
    ''' </summary>
    Private Function isOutputChannelConfigured(ByVal chanIndex As Integer) As Boolean
        With deviceForm.NimDevice.AudioOutChans(chanIndex)
            Return .PresentFlag AndAlso .GainCapableFlag AndAlso _
                   .GainLevelVal <> IxsaBexConstants.DEFAULT_OUTPUTCHAN_GAINLVLVAL
        End With
    End Function
    ''' <summary>Handles CellValueNeeded events in order to fetch device information.</summary>
    Private Sub outputsDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        If e.RowIndex < 0 OrElse e.RowIndex >= chanRowCt Then Exit Sub

        Try
            With deviceForm.NimDevice.AudioOutChans.Item(firstChanIndex + e.RowIndex)
                Select Case e.ColumnIndex
                    Case channelActiveFlagColumn.Index
                        e.Value = .ActiveFlag
                    Case channelIDColumn.Index
                        e.Value = .IdText
                    Case anetSlotIdColumn.Index
                        If .PresentFlag Then
                            CType(outputsDataGridView.Item(e.ColumnIndex, e.RowIndex), _
                                Pro64CustomControls.DGV_AudioOutSlotSelectionComboBoxCell).ChannelIndex = .Id
                            e.Value = Pro64CustomControls.Formatter.FormatAudioSlotIdAsDigitText(.AnetSlot)
                        Else
                            e.Value = IxsaBexConstants.NOT_APPLICABLE_STRING
                        End If
                    Case channelGainColumn.Index
                        If .PresentFlag AndAlso .GainCapableFlag Then
                            e.Value = .Gain_dB.ToString
                        Else
                            e.Value = IxsaBexConstants.NOT_APPLICABLE_STRING
                        End If
                End Select
            End With
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
               NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
               NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub
    ''' <summary>Handles CellValuePushed events in order to affect device changes.</summary>
    Private Sub outputsDataGridView_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        If e.RowIndex >= 0 AndAlso e.RowIndex < chanRowCt AndAlso _
            deviceForm.NimDevice.IsAudioOutChanPresent(firstChanIndex + e.RowIndex) = True Then

            Try
                Dim chan As Pro64AnetNim.DataInterface.NetworkManager.NMIAudioOutputChan = _
                    deviceForm.NimDevice.AudioOutChans.Item(firstChanIndex + e.RowIndex)

                Select Case e.ColumnIndex
                    Case channelActiveFlagColumn.Index
                        ' The LED cell toggles on a click; the flag follows only where the window
                        ' lets the outputs be switched, otherwise the user is told why not.
                        If deviceForm.OutputsControllable Then
                            DeviceDetailsUtil.DeviceDetailsUtil_ToggleAudioOutputChannelActiveFlag(chan)
                        Else
                            OutputActivationStatusReadOnlyMessageBox.PromptUser(Me.ParentForm, deviceForm.NimDevice.TypeDescription)
                        End If
                    Case anetSlotIdColumn.Index
                        ' Any number of outputs may play the same slot, so no availability check
                        ' is made.
                        If Not e.Value Is Nothing Then
                            Dim slotId As Integer = Pro64CustomControls.Parser.ParseAudioSlotIdText(e.Value.ToString)
                            If (slotId >= 0 AndAlso slotId < IxsaBexConstants.PRO64_AUDIO_SLOTS_TOTAL) OrElse slotId = 255 Then
                                If chan.AnetSlot <> slotId Then
                                    chan.AnetSlot = CByte(slotId)
                                End If
                            End If
                        End If
                    Case channelGainColumn.Index
                        ' Text that is no number, or lies outside the gains the channel takes, is
                        ' dropped and the next repaint shows the device's gain again.
                        Dim gainDb As Single
                        If chan.GainCapableFlag AndAlso Not e.Value Is Nothing AndAlso _
                           Single.TryParse(e.Value.ToString, gainDb) AndAlso gainDb > -96 AndAlso gainDb < 32.5 Then
                            chan.Gain_dB = gainDb
                        End If
                End Select
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                    NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                    NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
    End Sub
    ''' <summary>Handles CellPainting events in order to set cell style.</summary>
    Private Sub outputsDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If e.RowIndex >= 0 AndAlso e.RowIndex < chanRowCt Then
            Select Case e.ColumnIndex
                Case channelIDColumn.Index, channelGainColumn.Index, anetSlotIdColumn.Index
                    DeviceDetailsUtil.DeviceDetailsUtil_UpdateAudioGridChannelCellStyle(outputsDataGridView.Item( _
                        e.ColumnIndex, e.RowIndex), deviceForm.NimDevice, _
                        deviceForm.NimDevice.IsAudioOutChanPresent(firstChanIndex + e.RowIndex))
            End Select
        End If
    End Sub
    ''' <summary>
    ''' A formatting or parsing failure of a cell is logged instead of shown in the grid's own
    ''' error dialog.
    ''' </summary>
    Private Sub outputsDataGridView_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
        e.ThrowException = False
        NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
            NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
            NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, e.Exception)
    End Sub
    ''' <summary>Handles PropertyChanged events on the device: a bypass change re-evaluates
    ''' whether the grid is enabled, and a new base slot recomputes every row's edit state.</summary>
    Private Sub device_PropertyChanged(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "Y2SwitchBypassFlag"
                UpdateAppearance()
            Case "AudioOutBaseSlot"
                refreshChansDisplayStatus()
        End Select
    End Sub
    ''' <summary>Handles ListChanged events of the output channel list: a Reset repaints every row,
    ''' an item change repaints the row of that channel if this control shows it.</summary>
    Private Sub device_AudioOutChans_ListChanged(ByVal sender As Object, _
                                                 ByVal e As System.ComponentModel.ListChangedEventArgs)
        If e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then
            outputsDataGridView.Invalidate()
        Else
            Dim rowIndex As Integer = e.NewIndex - firstChanIndex
            If rowIndex >= 0 AndAlso rowIndex < outputsDataGridView.RowCount Then
                If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged AndAlso _
                   Not e.PropertyDescriptor Is Nothing AndAlso e.PropertyDescriptor.Name = "PresentFlag" Then
                    refreshChanDisplayStatus(rowIndex)
                End If
                outputsDataGridView.InvalidateRow(rowIndex)
            End If
        End If
    End Sub
    ''' <summary>Calls the print routine for the outputs data on the selected device. With
    ''' besideInputs True the table goes to the right half of the page, next to the inputs table
    ''' printed from the same height; otherwise it starts at the left.</summary>
    Public Overridable Sub PrintOutputsData(ByVal besideInputs As Boolean)
        PrintUtil.prSetPen(New System.Drawing.Pen(Color.Black, 1))

        Dim startPoint As PointF
        startPoint.Y = (100 + PrintUtil.prGetYMarginRel() + 30)
        startPoint.X = If(besideInputs, 420, 80)

        ' The AllFrame prints its per-module output details, every other type the plain
        ' outputs-from-network table.
        If deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then
            PrintUtil.prAllFrameOutputChannelDetails(startPoint)
        Else
            PrintUtil.prOutputsFromNetwork(startPoint)
        End If
    End Sub
    ''' <summary>Resets the DataGridView into an unselected state with no current cell.</summary>
    Public Sub ClearAllSelections()
        outputsDataGridView.ClearSelection()
        Me.outputsDataGridView.CurrentCell = Nothing
    End Sub
    ''' <summary>Clears the selection when focus moves to another control of the same form.</summary>
    Private Sub outputsControl_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ParentForm.ContainsFocus Then
            outputsDataGridView.EndEdit()
            ClearAllSelections()
        End If
    End Sub
    ''' <summary>
    ''' Called by sibling panels when Tab or Shift+Tab crosses into this grid. Focus lands on the
    ''' Active cell of the first row (firstCtrl True) or of the last row, which is then selected.
    ''' </summary>
    Public Sub SetInputFocus(ByVal firstCtrl As Boolean)
        outputsDataGridView.Select()
        ClearAllSelections()

        If outputsDataGridView.RowCount > 0 Then
            Dim rowIndex As Integer = If(firstCtrl, 0, outputsDataGridView.RowCount - 1)
            outputsDataGridView.CurrentCell = outputsDataGridView.Item(channelActiveFlagColumn.Index, rowIndex)
            outputsDataGridView.Rows(rowIndex).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Recomputes one row's edit state: a present channel gets an editable row with a read-only
    ''' ID, a gain cell editable only on gain-capable channels, and a slot cell editable only in
    ''' the matrixed base slot (254); a channel that is not present gets a read-only row and a
    ''' disabled LED.
    ''' </summary>
    Private Sub refreshChanDisplayStatus(ByVal rowIndex As Integer)
        With deviceForm.NimDevice.AudioOutChans.Item(firstChanIndex + rowIndex)
            If .PresentFlag = True Then
                channelActiveFlagColumn.SetEnabled(rowIndex, True)
                outputsDataGridView.Rows(rowIndex).ReadOnly = False
                outputsDataGridView.Item(channelIDColumn.Index, rowIndex).ReadOnly = True
                outputsDataGridView.Item(channelGainColumn.Index, rowIndex).ReadOnly = Not .GainCapableFlag
                outputsDataGridView.Item(anetSlotIdColumn.Index, rowIndex).ReadOnly = _
                    (deviceForm.NimDevice.AudioOutBaseSlot <> IxsaBexConstants.PRO64_AUDIOBASESLOT_MATRIXED)
            Else
                outputsDataGridView.Rows(rowIndex).ReadOnly = True
                channelActiveFlagColumn.SetEnabled(rowIndex, False)
            End If
        End With
    End Sub
    ''' <summary>Recomputes every row's edit state, then repaints the grid once.</summary>
    Private Sub refreshChansDisplayStatus()
        For i As Integer = 0 To chanRowCt - 1
            refreshChanDisplayStatus(i)
        Next
        outputsDataGridView.Refresh()
    End Sub
End Class
