Imports System.ComponentModel
Imports IxsaBex.DeviceDetailsUtil
Imports IxsaBex.MicPreRemoteControlGroupUtil
Imports Pro64AnetNim.DataInterface.NetworkManager

Partial Public Class AllFrameDeviceOverviewControl
    Inherits DeviceOverviewControl

#Region "Init"
    ''' <summary>
    ''' Initialize lists and array by adding members
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()
        ' Automatic scaling is switched off after InitializeComponent, so this setting overrides
        ' any mode the designer set. The pixel sizes and positions, including the centering done
        ' in OnParentChanged, then stay as laid out whatever the system font or DPI.
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.None

        'Initialize lists
        inputStatusLabelList.Add(inputChannelStatusLabel01)
        ' The input status labels are added in channel order, 01 at index 0 through 24 at index
        ' 23. The ListChanged handlers refresh inputStatusLabelList.Item(e.NewIndex), so each list
        ' position must match that channel's position in AudioInChans.
        inputStatusLabelList.Add(inputChannelStatusLabel02)
        inputStatusLabelList.Add(inputChannelStatusLabel03)
        inputStatusLabelList.Add(inputChannelStatusLabel04)
        inputStatusLabelList.Add(inputChannelStatusLabel05)
        inputStatusLabelList.Add(inputChannelStatusLabel06)
        inputStatusLabelList.Add(inputChannelStatusLabel07)
        inputStatusLabelList.Add(inputChannelStatusLabel08)
        inputStatusLabelList.Add(inputChannelStatusLabel09)
        inputStatusLabelList.Add(inputChannelStatusLabel10)
        inputStatusLabelList.Add(inputChannelStatusLabel11)
        inputStatusLabelList.Add(inputChannelStatusLabel12)
        inputStatusLabelList.Add(inputChannelStatusLabel13)
        inputStatusLabelList.Add(inputChannelStatusLabel14)
        inputStatusLabelList.Add(inputChannelStatusLabel15)
        inputStatusLabelList.Add(inputChannelStatusLabel16)
        inputStatusLabelList.Add(inputChannelStatusLabel17)
        inputStatusLabelList.Add(inputChannelStatusLabel18)
        inputStatusLabelList.Add(inputChannelStatusLabel19)
        inputStatusLabelList.Add(inputChannelStatusLabel20)
        inputStatusLabelList.Add(inputChannelStatusLabel21)
        inputStatusLabelList.Add(inputChannelStatusLabel22)
        inputStatusLabelList.Add(inputChannelStatusLabel23)
        inputStatusLabelList.Add(inputChannelStatusLabel24)

        ' The input ID labels follow the same 01 to 24 order as the status labels, so index n in
        ' both lists refers to the same channel. No handlers are attached to these labels in this
        ' file.
        inputIDLabelList.Add(inputChannelIDLabel01)
        inputIDLabelList.Add(inputChannelIDLabel02)
        inputIDLabelList.Add(inputChannelIDLabel03)
        inputIDLabelList.Add(inputChannelIDLabel04)
        inputIDLabelList.Add(inputChannelIDLabel05)
        inputIDLabelList.Add(inputChannelIDLabel06)
        inputIDLabelList.Add(inputChannelIDLabel07)
        inputIDLabelList.Add(inputChannelIDLabel08)
        inputIDLabelList.Add(inputChannelIDLabel09)
        inputIDLabelList.Add(inputChannelIDLabel10)
        inputIDLabelList.Add(inputChannelIDLabel11)
        inputIDLabelList.Add(inputChannelIDLabel12)
        inputIDLabelList.Add(inputChannelIDLabel13)
        inputIDLabelList.Add(inputChannelIDLabel14)
        inputIDLabelList.Add(inputChannelIDLabel15)
        inputIDLabelList.Add(inputChannelIDLabel16)
        inputIDLabelList.Add(inputChannelIDLabel17)
        inputIDLabelList.Add(inputChannelIDLabel18)
        inputIDLabelList.Add(inputChannelIDLabel19)
        inputIDLabelList.Add(inputChannelIDLabel20)
        inputIDLabelList.Add(inputChannelIDLabel21)
        inputIDLabelList.Add(inputChannelIDLabel22)
        inputIDLabelList.Add(inputChannelIDLabel23)
        inputIDLabelList.Add(inputChannelIDLabel24)

        ' The output status labels use the same index mapping against AudioOutChans.
        ' OnParentChanged later attaches the Paint, Click and MouseHover handlers to every label
        ' in this list.
        outputStatusLabelList.Add(outputChannelStatusLabel01)
        outputStatusLabelList.Add(outputChannelStatusLabel02)
        outputStatusLabelList.Add(outputChannelStatusLabel03)
        outputStatusLabelList.Add(outputChannelStatusLabel04)
        outputStatusLabelList.Add(outputChannelStatusLabel05)
        outputStatusLabelList.Add(outputChannelStatusLabel06)
        outputStatusLabelList.Add(outputChannelStatusLabel07)
        outputStatusLabelList.Add(outputChannelStatusLabel08)
        outputStatusLabelList.Add(outputChannelStatusLabel09)
        outputStatusLabelList.Add(outputChannelStatusLabel10)
        outputStatusLabelList.Add(outputChannelStatusLabel11)
        outputStatusLabelList.Add(outputChannelStatusLabel12)
        outputStatusLabelList.Add(outputChannelStatusLabel13)
        outputStatusLabelList.Add(outputChannelStatusLabel14)
        outputStatusLabelList.Add(outputChannelStatusLabel15)
        outputStatusLabelList.Add(outputChannelStatusLabel16)
        outputStatusLabelList.Add(outputChannelStatusLabel17)
        outputStatusLabelList.Add(outputChannelStatusLabel18)
        outputStatusLabelList.Add(outputChannelStatusLabel19)
        outputStatusLabelList.Add(outputChannelStatusLabel20)
        outputStatusLabelList.Add(outputChannelStatusLabel21)
        outputStatusLabelList.Add(outputChannelStatusLabel22)
        outputStatusLabelList.Add(outputChannelStatusLabel23)
        outputStatusLabelList.Add(outputChannelStatusLabel24)

        ' The output ID labels are in 01 to 24 order, matching outputStatusLabelList index for
        ' index.
        outputIDLabelList.Add(outputChannelIDLabel01)
        outputIDLabelList.Add(outputChannelIDLabel02)
        outputIDLabelList.Add(outputChannelIDLabel03)
        outputIDLabelList.Add(outputChannelIDLabel04)
        outputIDLabelList.Add(outputChannelIDLabel05)
        outputIDLabelList.Add(outputChannelIDLabel06)
        outputIDLabelList.Add(outputChannelIDLabel07)
        outputIDLabelList.Add(outputChannelIDLabel08)
        outputIDLabelList.Add(outputChannelIDLabel09)
        outputIDLabelList.Add(outputChannelIDLabel10)
        outputIDLabelList.Add(outputChannelIDLabel11)
        outputIDLabelList.Add(outputChannelIDLabel12)
        outputIDLabelList.Add(outputChannelIDLabel13)
        outputIDLabelList.Add(outputChannelIDLabel14)
        outputIDLabelList.Add(outputChannelIDLabel15)
        outputIDLabelList.Add(outputChannelIDLabel16)
        outputIDLabelList.Add(outputChannelIDLabel17)
        outputIDLabelList.Add(outputChannelIDLabel18)
        outputIDLabelList.Add(outputChannelIDLabel19)
        outputIDLabelList.Add(outputChannelIDLabel20)
        outputIDLabelList.Add(outputChannelIDLabel21)
        outputIDLabelList.Add(outputChannelIDLabel22)
        outputIDLabelList.Add(outputChannelIDLabel23)
        outputIDLabelList.Add(outputChannelIDLabel24)

        ' The six module slots are held as A to F in order. Index 0 is LabelInvA and index 5 is
        ' LabelInvF, so a slot's letter and its position in the list always match.
        moduleIDLabelList.Add(LabelInvA)
        moduleIDLabelList.Add(LabelInvB)
        moduleIDLabelList.Add(LabelInvC)
        moduleIDLabelList.Add(LabelInvD)
        moduleIDLabelList.Add(LabelInvE)
        moduleIDLabelList.Add(LabelInvF)

        ' The module type labels are in the same A to F order as moduleIDLabelList. Only these get
        ' the Paint, Click and MouseHover handlers attached later.
        moduleTypeLabelList.Add(LabelModAType)
        moduleTypeLabelList.Add(LabelModBType)
        moduleTypeLabelList.Add(LabelModCType)
        moduleTypeLabelList.Add(LabelModDType)
        moduleTypeLabelList.Add(LabelModEType)
        moduleTypeLabelList.Add(LabelModFType)
    End Sub

    ''' <summary>
    ''' Once the parent becomes available, add event handlers, get/set initial data
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' This override runs on every parent change. When the control is removed, Parent is
        ' Nothing, so all setup is skipped and only the base call runs.
        If Not Parent Is Nothing Then
            'getting values from parent panel
            If Parent.Width > Me.Width Then
                ' The control is centered horizontally in a wider parent. For example, a parent
                ' 800 wide and a control 600 wide give Left = 400 - 300 = 100.
                Left = CInt(Parent.Width / 2 - Width / 2)
            Else
                ' A parent no wider than the control is widened to fit it exactly, and the control
                ' is pinned to the left edge.
                Parent.Width = Me.Width
                Left = 0
            End If
            ' Height is only ever grown, never shrunk. A parent that is already tall enough keeps
            ' its height, and Top is left unchanged.
            If Parent.Height < Me.Height Then
                Parent.Height = Me.Height
                Top = 0
            End If

            ' This must be hosted on a DevicePodChildForm by the time it gets a parent. Every
            ' handler below reads NimDevice, NimNMI or OutputsControllable through deviceForm.
            deviceForm = CType(ParentForm, DevicePodChildForm)

            'testing to see if nimdevice is not nothing
            If Not deviceForm.NimDevice Is Nothing Then
                'add event handlers
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged

                ' Hooking the form's FormClosing event lets parentForm_FormClosing undo the
                ' subscriptions made here. NimNMI property changes go to a separate handler.
                AddHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
                AddHandler deviceForm.NimNMI.PropertyChanged, AddressOf nimNMI_PropertyChanged

                ' Each of these lists raises ListChanged when a channel or module slot changes.
                ' The handlers turn those events into label refreshes, which repaint only the
                ' affected labels.
                AddHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf deviceAudioInputChannelListData_ListChanged
                AddHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf deviceAudioOutputChannelListData_ListChanged
                AddHandler deviceForm.NimDevice.AllFrameModuleSlots.ListChanged, AddressOf deviceModuleSlotListData_ListChanged

                ' Colour is applied by the Paint handlers rather than set once here. A label
                ' therefore reflects the current ActiveFlag every time it is redrawn, including
                ' its first paint.
                For Each lbl As Label In inputStatusLabelList
                    AddHandler lbl.Paint, AddressOf inputChannelStatusLabel_Paint
                    AddHandler lbl.Click, AddressOf inputChannelStatusLabel_Click
                    AddHandler lbl.MouseHover, AddressOf inputChannelStatusLabel_MouseHover
                Next

                For Each lbl As Label In outputStatusLabelList
                    AddHandler lbl.Paint, AddressOf outputChannelStatusLabel_Paint
                    AddHandler lbl.Click, AddressOf outputChannelStatusLabel_Click
                    AddHandler lbl.MouseHover, AddressOf outputChannelStatusLabel_MouseHover
                Next

                ' Only the module type labels are wired here. The module ID labels receive no
                ' handlers.
                For Each lbl As Label In moduleTypeLabelList
                    AddHandler lbl.Paint, AddressOf allFrameModuleTypeLabel_Paint
                    AddHandler lbl.Click, AddressOf allFrameModuleTypeLabel_Click
                    AddHandler lbl.MouseHover, AddressOf allFrameModuleTypeLabel_MouseHover
                Next

                ' The user label edit cycle works like this: Enter loads the raw UserLabel, and
                ' either the Enter key or leaving the box writes it back to the device.
                AddHandler userLabelTextBox.Enter, AddressOf userLabelTextBox_Enter
                AddHandler userLabelTextBox.KeyPress, AddressOf userLabelTextBox_KeyPress
                AddHandler userLabelTextBox.Leave, AddressOf userLabelTextBox_Leave

                ' The commit handler is tied to DropDownClosed, so it runs every time the drop
                ' list closes, whether or not the selection changed.
                AddHandler inputSlotRangeComboBox.DropDownClosed, AddressOf inputSlotRangeComboBox_SelectionChangeCommitted
                AddHandler inputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler inputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

                AddHandler outputSlotRangeComboBox.DropDownClosed, AddressOf outputSlotRangeComboBox_SelectionChangeCommitted
                AddHandler outputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler outputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

                AddHandler remoteControlGroupComboBox.DropDownClosed, AddressOf remoteControlGroupComboBox_SelectionChangeCommitted
                AddHandler remoteControlGroupComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler remoteControlGroupComboBox.Leave, AddressOf comboBox_Leave

                ' Each device's channel count is used as the width of one slot in the range
                ' captions built below.
                Dim inputsPerSlot As Integer = deviceForm.NimDevice.AudioInChannelCt
                Dim outputsPerSlot As Integer = deviceForm.NimDevice.AudioOutChannelCt

                'update the displays
                updateChannelOverviewDisplay()
                ' The module types display is built here once, and nimDeviceData_PropertyChanged
                ' rebuilds it whenever either clock source property changes.
                updateModuleTypesDisplay()

                UpdateAppearance()

                ' This is the initial text for the ID and user labels. After this,
                ' nimDeviceData_PropertyChanged keeps them in step with LocationLabel, DeviceLabel
                ' and UserLabel changes.
                DeviceDetailsUtil_DeviceIdLabelRefreshText(deviceIDLabel, deviceForm.NimDevice)
                DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)

                inputSlotRangeComboBox.Items.Clear()
                Dim strItemText As String
                ' Four slot captions are built from the channel count. With 8 inputs they read
                ' Slot 1-8, Slot 9-16, Slot 17-24 and Slot 25-32.
                For i As Int32 = 0 To 3
                    strItemText = "Slot " & (i * inputsPerSlot + 1).ToString & "-" & ((i + 1) * inputsPerSlot).ToString
                    inputSlotRangeComboBox.Items.Add(strItemText)
                Next
                inputSlotRangeComboBox.DropDownHeight = 90
                ' Matrixed is always the fifth item, at index 4, after the four slot ranges.
                inputSlotRangeComboBox.Items.Add("Matrixed")
                ' The text refresh runs only after all five items exist, so it can show the
                ' device's current AudioInBaseSlot against the rebuilt list.
                DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)

                outputSlotRangeComboBox.Items.Clear()
                For i As Int32 = 0 To 3
                    strItemText = "Slot " & (i * outputsPerSlot + 1).ToString & "-" & ((i + 1) * outputsPerSlot).ToString
                    outputSlotRangeComboBox.Items.Add(strItemText)
                Next
                outputSlotRangeComboBox.DropDownHeight = 90
                outputSlotRangeComboBox.Items.Add("Matrixed")
                DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)

                ' Whether the remote control group box shows, and what it reads, depends on the
                ' device type and its RemoteCtrlGroup (see
                ' remoteControlGroupComboBox_Refreshtext).
                remoteControlGroupComboBox_Refreshtext()
                ' A channel panel is shown only when the device has at least one channel of that
                ' direction. A count of zero hides the panel entirely.
                If deviceForm.NimDevice.AudioInChannelCt > 0 Then
                    inputChannelsPanel.Visible = True
                Else
                    inputChannelsPanel.Visible = False
                End If

                If deviceForm.NimDevice.AudioOutChannelCt > 0 Then
                    outputChannelsPanel.Visible = True
                Else
                    outputChannelsPanel.Visible = False
                End If

                ' An output-only device has its output panel moved up into the input panel's
                ' place, so no blank gap is left where the hidden inputs would be.
                If deviceForm.NimDevice.AudioInChannelCt = 0 AndAlso deviceForm.NimDevice.AudioOutChannelCt > 0 Then
                    outputChannelsPanel.Location = inputChannelsPanel.Location
                End If

                ' An input-only device has the remote control group box moved into the place of
                ' the hidden output panel.
                If deviceForm.NimDevice.AudioInChannelCt > 0 AndAlso deviceForm.NimDevice.AudioOutChannelCt = 0 Then
                    remoteControlGroupComboBox.Location = outputChannelsPanel.Location
                End If

            End If 'end of test for nothing for nimdevice
        End If  'end of test for nothing for parent

        ' The base class is called last, after this control's own setup, and it runs whether or
        ' not a parent was set.
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Remove all event handlers
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Handlers are removed whenever the close goes ahead, whatever its reason.
        If Not e.Cancel Then
            ' Unhooking the device, NMI and list events stops the device data from keeping
            ' references to this control and calling into it after close.
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged

            RemoveHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing       '<============ added so that the oDevice variable gets cleaned up and the form can totally close
            RemoveHandler deviceForm.NimNMI.PropertyChanged, AddressOf nimNMI_PropertyChanged

            RemoveHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf deviceAudioInputChannelListData_ListChanged
            RemoveHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf deviceAudioOutputChannelListData_ListChanged
            RemoveHandler deviceForm.NimDevice.AllFrameModuleSlots.ListChanged, AddressOf deviceModuleSlotListData_ListChanged

            For Each lbl As Label In inputStatusLabelList
                RemoveHandler lbl.Paint, AddressOf inputChannelStatusLabel_Paint
                RemoveHandler lbl.Click, AddressOf inputChannelStatusLabel_Click
                RemoveHandler lbl.MouseHover, AddressOf inputChannelStatusLabel_MouseHover
            Next

            For Each lbl As Label In outputStatusLabelList
                RemoveHandler lbl.Paint, AddressOf outputChannelStatusLabel_Paint
                RemoveHandler lbl.Click, AddressOf outputChannelStatusLabel_Click
                RemoveHandler lbl.MouseHover, AddressOf outputChannelStatusLabel_MouseHover
            Next

            For Each lbl As Label In moduleTypeLabelList
                RemoveHandler lbl.Paint, AddressOf allFrameModuleTypeLabel_Paint
                RemoveHandler lbl.Click, AddressOf allFrameModuleTypeLabel_Click
                RemoveHandler lbl.MouseHover, AddressOf allFrameModuleTypeLabel_MouseHover
            Next

            RemoveHandler userLabelTextBox.Enter, AddressOf userLabelTextBox_Enter
            RemoveHandler userLabelTextBox.KeyPress, AddressOf userLabelTextBox_KeyPress
            RemoveHandler userLabelTextBox.Leave, AddressOf userLabelTextBox_Leave

            RemoveHandler inputSlotRangeComboBox.DropDownClosed, AddressOf inputSlotRangeComboBox_SelectionChangeCommitted
            RemoveHandler inputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
            RemoveHandler inputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

            RemoveHandler outputSlotRangeComboBox.DropDownClosed, AddressOf outputSlotRangeComboBox_SelectionChangeCommitted
            RemoveHandler outputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
            RemoveHandler outputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

            RemoveHandler remoteControlGroupComboBox.DropDownClosed, AddressOf remoteControlGroupComboBox_SelectionChangeCommitted
            RemoveHandler remoteControlGroupComboBox.KeyDown, AddressOf comboBox_KeyDown
            RemoveHandler remoteControlGroupComboBox.Leave, AddressOf comboBox_Leave
        Else
            ' A close that is already cancelled stays cancelled. The form stays open and every
            ' handler stays attached.
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Data"
    ''' <summary>
    ''' Event handler for list changes (audio input channel):
    ''' updates the UI
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub deviceAudioInputChannelListData_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        ' Only ActiveFlag changes on a single item trigger a repaint. Other property changes, and
        ' additions or removals, are ignored.
        If e.ListChangedType = ListChangedType.ItemChanged Then
            'if property is an audio input channel  parameter
            If e.PropertyDescriptor IsNot Nothing Then
                Select Case e.PropertyDescriptor.Name
                    Case "ActiveFlag"
                        ' Refresh repaints the label at once, which runs
                        ' inputChannelStatusLabel_Paint and picks up the new ActiveFlag.
                        inputStatusLabelList.Item(e.NewIndex).Refresh()

                End Select
            End If
        ElseIf e.ListChangedType = ListChangedType.Reset Then
            ' A Reset event repaints one label per channel in AudioInChans, in list order.
            For idx As Integer = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
                inputStatusLabelList.Item(idx).Refresh()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Display the input channel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub inputChannelStatusLabel_Paint(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The label's Tag holds the channel index into AudioInChans. A Tag of 255 marks a label
        ' with no channel behind it.
        Dim theLabel As Label = DirectCast(sender, Label)
        Dim byChanIdx As Byte = CByte(theLabel.Tag)

        '***********************************************************
        'update channel status
        '***********************************************************
        If byChanIdx <> 255 Then
            ' An active channel is filled with the input active colour, and an inactive one is
            ' left transparent so the panel background shows through.
            If deviceForm.NimDevice.AudioInChans(byChanIdx).ActiveFlag Then
                theLabel.BackColor = IxsaBexConstants.deviceDetailsAudioInActiveColor
            Else
                theLabel.BackColor = Color.Transparent
            End If
        Else
            '************************
            'channel is disabled
            '************************
            theLabel.Enabled = False
            ' A label with no channel is disabled, greyed with the shared in/out disabled colour,
            ' and loses its border, so it cannot be toggled and looks inert.
            theLabel.BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
            theLabel.BorderStyle = BorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Event handler for list changes (audio output channel):
    ''' updates the UI
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub deviceAudioOutputChannelListData_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        ' As with inputs, an ActiveFlag item change repaints the one matching output label and a
        ' Reset repaints them all.
        If e.ListChangedType = ListChangedType.ItemChanged Then
            'if property is an audio output channel  parameter
            If e.PropertyDescriptor IsNot Nothing Then
                Select Case e.PropertyDescriptor.Name
                    Case "ActiveFlag"
                        outputStatusLabelList.Item(e.NewIndex).Refresh()

                End Select
            End If
        ElseIf e.ListChangedType = ListChangedType.Reset Then
            For idx As Integer = 0 To deviceForm.NimDevice.AudioOutChans.Count - 1
                outputStatusLabelList.Item(idx).Refresh()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Display the status of the output channel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub outputChannelStatusLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The Tag holds the index into AudioOutChans, and 255 again means no channel.
        Dim theLabel As Label = DirectCast(sender, Label)
        Dim byChanIdx As Byte = CByte(theLabel.Tag)

        '***********************************************************
        'update channel status
        '***********************************************************
        If byChanIdx <> 255 Then
            ' Active outputs use their own active colour, separate from the input colour, so input
            ' and output activity can be told apart.
            If deviceForm.NimDevice.AudioOutChans(byChanIdx).ActiveFlag Then
                theLabel.BackColor = IxsaBexConstants.deviceDetailsAudioOutActiveColor
            Else
                theLabel.BackColor = Color.Transparent
            End If
        Else
            '************************
            'channel is disabled
            '************************
            theLabel.Enabled = False
            theLabel.BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
            theLabel.BorderStyle = BorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Updates all of the relevant data when properties change on the nim device
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        ' The changed property name selects the one control to refresh. Names not listed here are
        ' ignored.
        Select Case e.PropertyName
            Case "LocationLabel", "DeviceLabel"
                DeviceDetailsUtil_DeviceIdLabelRefreshText(deviceIDLabel, deviceForm.NimDevice)
            Case "UserLabel"
                DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)
            Case "AudioInBaseSlot"
                DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
            Case "AudioOutBaseSlot"
                DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
            Case "RemoteCtrlGroup"
                remoteControlGroupComboBox_Refreshtext()
            ' A change to either the actual or the desired clock source rebuilds the module types
            ' display.
            Case "ActualClkSource", "DesiredClkSource"
                updateModuleTypesDisplay()
            Case "StandbyModeStatusFlag"
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes the text and visibility of the remote control group combobox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub remoteControlGroupComboBox_Refreshtext()
        Dim sItemText As String
        Dim eRmtCtrlGroupId As MicPreRemoteControlGroupID

        ' The method works on a local alias of remoteControlGroupComboBox.
        Dim theComboBox As NetworkManagerComboBox = remoteControlGroupComboBox

        ' The box is hidden when there is no device or the device is not mic-control capable.
        If (Not deviceForm.NimDevice Is Nothing) AndAlso isAllframeMicCtrlCapable() Then
            eRmtCtrlGroupId = deviceForm.NimDevice.RemoteCtrlGroup
            ' Groups 1 to 4 map to items 0 to 3. For example, RemoteCtrlGroup 3 shows the text of
            ' item index 2.
            If CInt(eRmtCtrlGroupId) > 0 AndAlso _
                CInt(eRmtCtrlGroupId) <= 4 Then
                sItemText = theComboBox.Items.Item(CInt(eRmtCtrlGroupId) - 1).ToString
                theComboBox.Text = sItemText
                theComboBox.Visible = True
            ElseIf deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0 Then
                sItemText = theComboBox.Items.Item(4).ToString
                theComboBox.Text = sItemText
                theComboBox.Visible = True
            End If
        Else
            theComboBox.Visible = False
        End If

        theComboBox = Nothing
    End Sub

#End Region

#Region "UI"
#Region "Click"
    ''' <summary>
    ''' Toggle channel and update UI when labels are clicked (input)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub inputChannelStatusLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The channel index comes from the Tag, and 255 means no channel, as in the Paint handler.
        Dim theLabel As Label = DirectCast(sender, Label)
        Dim byChanIdx As Byte = CByte(theLabel.Tag)

        'toggle audio input active flag if allowed by state machine for this device
        If byChanIdx <> 255 AndAlso
                CType(e, System.Windows.Forms.MouseEventArgs).Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left click toggles the channel. The label is not repainted here; it changes
            ' colour when AudioInChans raises ItemChanged for ActiveFlag.
            DeviceDetailsUtil_ToggleAudioInputChannelActiveFlag(deviceForm.NimDevice.AudioInChans.Item(byChanIdx))
        End If
    End Sub

    ''' <summary>
    ''' Toggle channel and update UI when labels are clicked (output)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub outputChannelStatusLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim theLabel As Label = DirectCast(sender, Label)
        Dim byChanIdx As Byte = CByte(theLabel.Tag)

        'toggle audio output active flag if allowed by state machine for this device
        If (byChanIdx <> 255) AndAlso _
           (CType(e, System.Windows.Forms.MouseEventArgs).Button = Windows.Forms.MouseButtons.Left) AndAlso _
           (deviceForm.OutputsControllable) Then

            ' Outputs need the extra OutputsControllable check on the form, so clicking an output
            ' does nothing while that flag is False. Inputs have no such check.
            DeviceDetailsUtil_ToggleAudioOutputChannelActiveFlag(deviceForm.NimDevice.AudioOutChans.Item(byChanIdx))
        End If
    End Sub

    ''' <summary>
    ''' Update text and UI when user clicks into the name label
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub userLabelTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On entering the box, its text is replaced with the raw UserLabel value so the user edits
        ' exactly what the device holds, not the displayed form.
        userLabelTextBox.Text = deviceForm.NimDevice.UserLabel
    End Sub

    ''' <summary>
    ''' Update the configuration on the device (and data model) and disable the cursor entering the textbox on [enter]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub userLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'test for enter key
        If e.KeyChar = Chr(Keys.Enter) Then
            'refresh userlabel
            DeviceDetailsUtil_UserLabelUpdateDeviceData(userLabelTextBox, deviceForm.NimDevice)

            'now UI processing
            Me.ProcessTabKey(True)
            ' Marking the key as handled stops the Enter character reaching the text box. The
            ' ProcessTabKey call just before has already moved focus on, which raises Leave and so
            ' writes and refreshes the label again.
            e.Handled = True    'disable cursor from entering text box
        End If
    End Sub

    ''' <summary>
    ''' Update the configuration on the device (and data model) and refresh the UI when the user leaves the textbox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub userLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The typed text is written to the device first. The text is then redrawn from the device
        ' data, so the box shows what the device actually kept rather than what was typed.
        DeviceDetailsUtil_UserLabelUpdateDeviceData(userLabelTextBox, deviceForm.NimDevice)

        'refresh displayed text to match device data
        DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)
    End Sub
#End Region
#End Region
End Class
