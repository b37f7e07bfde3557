''' <summary>
''' Shows one device's overview inside a DevicePodChildForm and keeps it in step with that device's
''' data in both directions. When the control gets a parent it casts the parent form, subscribes to
''' the device's property, channel-list and mode events, sets up its channel labels and combo boxes,
''' and lays itself out for the device's channel counts. Change events from the device flow into
''' refresh helpers that redraw or re-text single controls. User clicks, confirmed combo choices and
''' label edits are written back to the device objects, which then raise the events that refresh the
''' display. All handlers are removed when the user closes the form, and Tab handling moves focus to
''' and from the form's sibling panels.
''' </summary>
Public Class CommonDeviceOverviewControl
    Inherits DeviceOverviewControl

    ''' <summary>
    ''' Indexes into deviceForm.DevicePanelList, used only by ProcessTabKey to ask whether a
    ''' neighbouring panel is visible before moving focus to it.
    ''' </summary>
    Private Const DEVPANID_OVERVIEW As Integer = 0
    Private Const DEVPANID_CHSET1 As Integer = 1
    Private Const DEVPANID_CHSET2 As Integer = 2
    Private Const DEVPANID_PRESETS As Integer = 3

    ''' <summary>
    ''' Set on every parent change from the hosting form. Every handler below reads NimDevice and
    ''' NimNMI through it, so nothing here works before OnParentChanged has run with a parent.
    ''' </summary>
    Private deviceForm As DevicePodChildForm
    ''' <summary>
    ''' These four lists hold the designer labels in channel order, so list index i is channel i.
    ''' The Tag set in OnParentChanged and the indexes in ListChanged both depend on this order.
    ''' </summary>
    Private inputStatusLabelList As New List(Of System.Windows.Forms.Label)
    Private inputIDLabelList As New List(Of System.Windows.Forms.Label)
    Private outputStatusLabelList As New List(Of System.Windows.Forms.Label)
    Private outputIDLabelList As New List(Of System.Windows.Forms.Label)


    ''' <summary>
    ''' Created for every instance but only shown and parented when the form reports the clock
    ''' source as controllable.
    ''' </summary>
    Private deviceClockSourceCtrl As New DeviceClockSourceControl


    Public Sub New()
        InitializeComponent()
        ' Switches off the font-based scaling the designer set, so the fixed pixel positions used
        ' later for layout and panel moves stay as drawn.
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.None

        inputStatusLabelList.Add(inputChannelStatusLabel01)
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
    End Sub

    Protected Overloads Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' Everything below runs on each change to a non-null parent, so every such change adds all
        ' the handlers again.
        If MyBase.Parent IsNot Nothing Then
            ' center this control in the detail screen parent
            If (MyBase.Parent.Width > Me.Width) Then
                ' Centres the control horizontally. With a 400-pixel parent and this 199-pixel
                ' control, 200 - 99.5 = 100.5, and CInt rounds half to even, giving Left = 100.
                Me.Left = CInt((MyBase.Parent.Width / 2) - (Me.Width / 2))
            Else
                ' If the parent is not wider than the control, the parent is widened to fit
                ' instead, and the control is pinned to the left edge. The height is handled the
                ' same way, but only by growing the parent.
                MyBase.Parent.Width = Me.Width
                Me.Left = 0
            End If
            If (MyBase.Parent.Height < Me.Height) Then
                MyBase.Parent.Height = Me.Height
                Me.Top = 0
            End If

            ' The hosting form must be a DevicePodChildForm, because the cast fails for any other
            ' form type. When the form has no device, no handlers are attached and the panel keeps
            ' its designer state.
            deviceForm = CType(MyBase.ParentForm, DevicePodChildForm)
            If deviceForm.NimDevice IsNot Nothing Then
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf Me.nimDeviceData_PropertyChanged
                ' Every handler added here is removed in parentForm_FormClosing, so any handler
                ' added here also needs a matching removal there.
                AddHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
                AddHandler deviceForm.NimNMI.PropertyChanged, AddressOf Me.nimNMI_PropertyChanged

                AddHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf deviceAudioInputChannelListData_ListChanged
                AddHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf deviceAudioOutputChannelListData_ListChanged

                ' add event handlers so the channel input status labels correctly
                For Each statusLabel As System.Windows.Forms.Label In inputStatusLabelList
                    AddHandler statusLabel.Paint, AddressOf inputChannelStatusLabel_Paint
                    AddHandler statusLabel.Click, AddressOf inputChannelStatusLabel_Click
                    AddHandler statusLabel.MouseHover, AddressOf inputChannelStatusLabel_MouseHover
                Next

                ' add event handlers so the channel output status labels correctly
                For Each statusLabel As System.Windows.Forms.Label In outputStatusLabelList
                    AddHandler statusLabel.Paint, AddressOf outputChannelStatusLabel_Paint
                    AddHandler statusLabel.Click, AddressOf outputChannelStatusLabel_Click
                    AddHandler statusLabel.MouseHover, AddressOf outputChannelStatusLabel_MouseHover
                Next

                ' add focus in/out and key press event handlers
                AddHandler userLabelTextBox.Enter, AddressOf userLabelTextBox_Enter
                AddHandler userLabelTextBox.KeyPress, AddressOf userLabelTextBox_KeyPress
                AddHandler userLabelTextBox.Leave, AddressOf userLabelTextBox_Leave

                ' The slot-range and group handlers run on DropDownClosed, so they also run when
                ' the list closes without a new choice. Each handler compares the choice with the
                ' device value before prompting, which keeps an unchanged choice from raising a
                ' dialog.
                AddHandler inputSlotRangeComboBox.DropDownClosed, AddressOf inputSlotRangeComboBox_SelectionChangeCommitted
                AddHandler inputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler inputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

                AddHandler outputSlotRangeComboBox.DropDownClosed, AddressOf outputSlotRangeComboBox_SelectionChangeCommitted
                AddHandler outputSlotRangeComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler outputSlotRangeComboBox.Leave, AddressOf comboBox_Leave

                AddHandler remoteControlGroupComboBox.DropDownClosed, AddressOf remoteControlGroupComboBox_SelectionChangeCommitted
                AddHandler remoteControlGroupComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler remoteControlGroupComboBox.Leave, AddressOf comboBox_Leave

                ' The per-slot channel count equals the device's channel count, so each slot-range
                ' entry covers exactly one channel set.
                Dim inputChPerSlot As Integer = (deviceForm.NimDevice.AudioInChannelCt)
                Dim outputChPerSlot As Integer = (deviceForm.NimDevice.AudioOutChannelCt)

                ' first, set up the channel status and ID labels for the existing and non-existing channels
                For i As Integer = 0 To 15
                    ' There are always 16 labels. Channels below the device count get their index
                    ' as Tag and the enabled look. The rest get Tag 255, which the paint and click
                    ' handlers treat as "no channel". For example, with 8 input channels, labels 0
                    ' to 7 are live and labels 8 to 15 are greyed.
                    If (i < deviceForm.NimDevice.AudioInChannelCt) Then
                        ' The Tag is stored as a boxed Integer here but as a Byte for absent
                        ' channels. The handlers convert both with CType(..., Byte), which is why
                        ' the marker must stay at 255.
                        inputStatusLabelList(i).Tag = i
                        inputStatusLabelList(i).Enabled = True
                        inputStatusLabelList(i).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        inputIDLabelList(i).Tag = i
                        inputIDLabelList(i).ForeColor = System.Drawing.Color.White
                        inputIDLabelList(i).Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
                    Else
                        inputStatusLabelList(i).Tag = CByte(255)
                        inputStatusLabelList(i).Enabled = False
                        inputStatusLabelList(i).BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
                        inputStatusLabelList(i).BorderStyle = Windows.Forms.BorderStyle.None
                        inputIDLabelList(i).Tag = CByte(255)
                        inputIDLabelList(i).ForeColor = System.Drawing.Color.Gray
                        inputIDLabelList(i).Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
                    End If

                    If (i < deviceForm.NimDevice.AudioOutChannelCt) Then
                        outputStatusLabelList(i).Tag = i
                        outputStatusLabelList(i).Enabled = True
                        outputStatusLabelList(i).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        outputIDLabelList(i).Tag = i
                        outputIDLabelList(i).ForeColor = System.Drawing.Color.White
                        outputIDLabelList(i).Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
                    Else
                        outputStatusLabelList(i).Tag = CByte(255)
                        outputStatusLabelList(i).Enabled = False
                        outputStatusLabelList(i).BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
                        outputStatusLabelList(i).BorderStyle = Windows.Forms.BorderStyle.None
                        outputIDLabelList(i).Tag = CByte(255)
                        outputIDLabelList(i).ForeColor = System.Drawing.Color.Gray
                        outputIDLabelList(i).Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
                    End If
                Next

                ' set the general control bar controls (EXPLICITLY in the correct order)
                Me.UpdateAppearance()
                DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(deviceIDLabel, deviceForm.NimDevice)
                DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)

                ' set the input slot range combo box range items
                inputSlotRangeComboBox.Items.Clear()
                For i As Integer = 0 To (4 - 1)
                    Dim tmpString As String = ""
                    tmpString = "Slot " & ((i * inputChPerSlot) + 1).ToString & "-" & ((((i + 1) * inputChPerSlot))).ToString
                    inputSlotRangeComboBox.Items.Add(tmpString)
                Next
                inputSlotRangeComboBox.DropDownHeight = 90
                ' "Matrixed" is always the fifth entry (index 4). The selection handlers recognise
                ' it by its text, not by its index.
                inputSlotRangeComboBox.Items.Add("Matrixed")
                ' The helper reads the device's current base slot and selects the matching entry
                ' text, so the box opens on the device's real setting.
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)

                ' set the output slot range combo box range items
                outputSlotRangeComboBox.Items.Clear()
                For i As Integer = 0 To (4 - 1)
                    Dim tmpString As String = "Slot " & ((i * outputChPerSlot) + 1).ToString & "-" & ((((i + 1) * outputChPerSlot))).ToString
                    outputSlotRangeComboBox.Items.Add(tmpString)
                Next
                outputSlotRangeComboBox.DropDownHeight = 90
                outputSlotRangeComboBox.Items.Add("Matrixed")
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)

                ' Both port labels depend on the NMI state as well as the device, which is why
                ' nimNMI_PropertyChanged refreshes them too.
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetTXModeLabelText(inputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(outputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
                remoteControlGroupComboBox_Refreshtext()

                If deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0 Then
                    mControlPictureBox.Visible = True

                    ' for the mic pre, remove the last item (option "Control Group Off")
                    remoteControlGroupComboBox.Items.RemoveAt(4)
                Else
                    mControlPictureBox.Visible = False
                End If

                ' Show the clock source option for certain devices
                If deviceForm.ClockSourceControllable Then
                    ' The clock source control takes the remote control group box's current
                    ' position, so both controls sit in the same spot. Its location is copied
                    ' before the moves below, so it keeps the box's original position even if the
                    ' box is moved later.
                    deviceClockSourceCtrl.Parent = overviewControlsPanel
                    deviceClockSourceCtrl.Location = remoteControlGroupComboBox.Location
                    deviceClockSourceCtrl.Visible = True
                Else
                    deviceClockSourceCtrl.Visible = False
                End If


                ' A device with no channels in one direction has that panel and its port label
                ' hidden entirely.
                If deviceForm.NimDevice.AudioInChannelCt > 0 Then
                    inputChannelsPanel.Visible = True
                    inputPortLabel.Visible = True
                Else
                    inputChannelsPanel.Visible = False
                    inputPortLabel.Visible = False
                End If
                If deviceForm.NimDevice.AudioOutChannelCt > 0 Then
                    outputChannelsPanel.Visible = True
                    outputPortLabel.Visible = True
                Else
                    outputChannelsPanel.Visible = False
                    outputPortLabel.Visible = False
                End If

                ' With no inputs, the output block moves up into the input block's place, from
                ' (3,204) to (3,75), and its port label moves from (3,304) to (3,174), so the
                ' panel has no gap at the top.
                If deviceForm.NimDevice.AudioInChannelCt = 0 AndAlso deviceForm.NimDevice.AudioOutChannelCt > 0 Then
                    outputChannelsPanel.Location = inputChannelsPanel.Location
                    outputPortLabel.Location = inputPortLabel.Location
                End If
                ' With no outputs, the group box moves up from (3,332) to the hidden output
                ' panel's spot at (3,204). When both directions are empty, neither move happens.
                If deviceForm.NimDevice.AudioInChannelCt > 0 AndAlso deviceForm.NimDevice.AudioOutChannelCt = 0 Then
                    remoteControlGroupComboBox.Location = outputChannelsPanel.Location
                End If

            End If
        End If

        ' The base call runs last, after the device-driven layout has already been applied.
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Handlers are removed whenever the close goes ahead, whatever its reason. A close that
        ' has already been cancelled is left cancelled.
        If Not e.Cancel Then
            RemoveHandler Me.deviceForm.NimDevice.PropertyChanged, AddressOf Me.nimDeviceData_PropertyChanged
            RemoveHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
            RemoveHandler deviceForm.NimNMI.PropertyChanged, AddressOf Me.nimNMI_PropertyChanged

            RemoveHandler deviceForm.NimDevice.AudioInChans.ListChanged, AddressOf deviceAudioInputChannelListData_ListChanged
            RemoveHandler deviceForm.NimDevice.AudioOutChans.ListChanged, AddressOf deviceAudioOutputChannelListData_ListChanged

            ' remove event handlers so the channel input status labels would not fire
            For Each statusLabel As System.Windows.Forms.Label In inputStatusLabelList
                RemoveHandler statusLabel.Paint, AddressOf inputChannelStatusLabel_Paint
                RemoveHandler statusLabel.Click, AddressOf inputChannelStatusLabel_Click
                RemoveHandler statusLabel.MouseHover, AddressOf inputChannelStatusLabel_MouseHover
            Next

            ' remove event handlers so the channel output status labels would not fire
            For Each statusLabel As System.Windows.Forms.Label In outputStatusLabelList
                RemoveHandler statusLabel.Paint, AddressOf outputChannelStatusLabel_Paint
                RemoveHandler statusLabel.Click, AddressOf outputChannelStatusLabel_Click
                RemoveHandler statusLabel.MouseHover, AddressOf outputChannelStatusLabel_MouseHover
            Next

            ' remove focus in/out and key press event handlers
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
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps the input status squares in step with the channel list. Refresh forces an immediate
    ''' repaint, and inputChannelStatusLabel_Paint then reads the channel's ActiveFlag again to pick
    ''' the colour.
    ''' </summary>
    Private Sub deviceAudioInputChannelListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' handle the input channels 
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            ' Only ActiveFlag changes cause a repaint. Changes to other channel properties are
            ' ignored here.
            If Not e.PropertyDescriptor Is Nothing Then
                Select Case e.PropertyDescriptor.Name
                    Case "ActiveFlag"
                        ' refresh the changed Label item (e.NewIndex) by triggering the paint event
                        inputStatusLabelList(e.NewIndex).Refresh()
                End Select
            End If
        ElseIf e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then
            ' refresh the entire list of Labels by triggering the paint event on each item
            For n As Integer = 0 To deviceForm.NimDevice.AudioInChans.Count - 1
                inputStatusLabelList(n).Refresh()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The colour is recomputed on every paint instead of being stored anywhere, so any Refresh of
    ''' the label brings it back in line with the device's data.
    ''' </summary>
    Private Sub inputChannelStatusLabel_Paint(ByVal sender As Object, ByVal e As System.EventArgs)
        ' UI control changing the color of the specified input channel
        Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
        Dim chanId As Byte = CType(tmpLabel.Tag, Byte)
        ' 255 marks a label with no channel behind it. Those labels keep the disabled colour set
        ' in OnParentChanged.
        If chanId <> 255 Then
            Dim audioChan As Pro64AnetNim.DataInterface.NetworkManager.NMIAudioInputChan = deviceForm.NimDevice.AudioInChans(chanId)
            If audioChan.ActiveFlag Then
                tmpLabel.BackColor = IxsaBexConstants.deviceDetailsAudioInActiveColor
            Else
                tmpLabel.BackColor = Color.Transparent
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the input handler for ActiveFlag item changes and for a reset of the output
    ''' list.
    ''' </summary>
    Private Sub deviceAudioOutputChannelListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' handle the output channels 
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            If Not e.PropertyDescriptor Is Nothing Then
                Select Case e.PropertyDescriptor.Name
                    Case "ActiveFlag"
                        ' refresh the changed Label item (e.NewIndex) by triggering the paint event
                        outputStatusLabelList(e.NewIndex).Refresh()
                End Select
            End If
        ElseIf e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then
            ' refresh the entire list of Labels by triggering the paint event on each item
            For n As Integer = 0 To deviceForm.NimDevice.AudioOutChans.Count - 1
                outputStatusLabelList(n).Refresh()
            Next
        End If
    End Sub

    Private Sub outputChannelStatusLabel_Paint(ByVal sender As Object, ByVal e As System.EventArgs)
        ' UI control changing the color of the specified output channel
        Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
        Dim chanId As Byte = CType(tmpLabel.Tag, Byte)
        If chanId <> 255 Then
            Dim audioChan As Pro64AnetNim.DataInterface.NetworkManager.NMIAudioOutputChan = deviceForm.NimDevice.AudioOutChans(chanId)
            If audioChan.ActiveFlag Then
                tmpLabel.BackColor = IxsaBexConstants.deviceDetailsAudioOutActiveColor
            Else
                ' For Ethernet switch and mic pre devices, inactive outputs are drawn in the
                ' active colour too, so their outputs always look active whatever the flag says.
                If (deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) _
                Or (deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0) Then
                    tmpLabel.BackColor = IxsaBexConstants.deviceDetailsAudioOutActiveColor
                Else
                    tmpLabel.BackColor = Color.Transparent
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps each device property name to the one control that shows it, so only that control is
    ''' refreshed. Property names not listed here are ignored.
    ''' </summary>
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "LocationLabel", "DeviceLabel"
                DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(deviceIDLabel, deviceForm.NimDevice)
            Case "UserLabel"
                DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)
            Case "AudioInBaseSlot"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
            Case "AudioOutBaseSlot"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
            Case "RemoteCtrlGroup"
                remoteControlGroupComboBox_Refreshtext()
            Case "Y2SwitchBypassFlag"
                ' A change to this flag can change whether the device is configurable, so the
                ' whole control is enabled or disabled again.
                UpdateAppearance()
            Case "AudioInManualAnetTxCfg"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetTXModeLabelText(inputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
            Case "AudioOutManualAnetRxCfg"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(outputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
        End Select
    End Sub

    ''' <summary>
    ''' Shows the device's remote control group as the selected text, or hides the box when the
    ''' device is not capable of mic control. A missing device changes nothing.
    ''' </summary>
    Private Sub remoteControlGroupComboBox_Refreshtext()
        Dim tmpText As String
        Dim remoteCtrlGroupIndex As Pro64ANetUtil.RemoteCtrlGroupId
        With remoteControlGroupComboBox
            If (deviceForm.NimDevice Is Nothing) = False Then
                If deviceForm.NimDevice.MicCtrlCapableFlag Then
                    remoteCtrlGroupIndex = deviceForm.NimDevice.RemoteCtrlGroup
                    ' Group ids from one to the maximum map to list entries at id minus one. For
                    ' example, group 3 shows the entry at index 2, "Control Group 3".
                    If (remoteCtrlGroupIndex > Pro64ANetUtil.RemoteCtrlGroupId.REMOTE_GROUP_OFF) AndAlso (remoteCtrlGroupIndex <= Pro64ANetUtil.RemoteCtrlGroupId.REMOTE_GROUP_4) Then
                        ' This array is zero-based...
                        tmpText = .Items.Item(CInt(remoteCtrlGroupIndex) - 1).ToString
                        .Text = tmpText
                        .Visible = True
                    ElseIf deviceForm.NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0 Then
                        ' The mic pre's list loses its "Control Group Off" entry when the control
                        ' is set up, so no entry is selected.
                        .SelectedIndex = -1
                        .Visible = True
                    End If

                Else
                    .Visible = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A left click on a live input square toggles that channel's ActiveFlag through the helper.
    ''' The square's colour then follows from the device's ListChanged event, not from this handler.
    ''' </summary>
    Private Sub inputChannelStatusLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' toggle the active flag for this Input channel
        Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
        Dim chanId As Byte = CType(tmpLabel.Tag, Byte)
        If chanId <> 255 Then
            ' The cast assumes the click came from the mouse, and right or middle clicks are
            ' ignored.
            If CType(e, MouseEventArgs).Button = Windows.Forms.MouseButtons.Left Then
                Dim audioChan As Pro64AnetNim.DataInterface.NetworkManager.NMIAudioInputChan = deviceForm.NimDevice.AudioInChans(chanId)
                DeviceDetailsUtil.DeviceDetailsUtil_ToggleAudioInputChannelActiveFlag(audioChan)
            End If
        End If
    End Sub

    Private Sub outputChannelStatusLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' toggle the active flag for this Output channel
        Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
        Dim chanId As Byte = CType(tmpLabel.Tag, Byte)
        If chanId <> 255 Then
            If CType(e, MouseEventArgs).Button = Windows.Forms.MouseButtons.Left Then
                ' If the form reports outputs as not controllable, the user gets a read-only
                ' message naming the device type and the flag is left unchanged.
                If deviceForm.OutputsControllable Then
                    Dim audioChan As Pro64AnetNim.DataInterface.NetworkManager.NMIAudioOutputChan = deviceForm.NimDevice.AudioOutChans(chanId)
                    DeviceDetailsUtil.DeviceDetailsUtil_ToggleAudioOutputChannelActiveFlag(audioChan)
                Else
                    OutputActivationStatusReadOnlyMessageBox.PromptUser(Me.ParentForm, deviceForm.NimDevice.TypeDescription)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the raw device label on focus so the user always edits the current value, not a
    ''' stale one.
    ''' </summary>
    Private Sub userLabelTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This function gets called when focus is received by the userLabelTextBox.  (focus in)
        ' Update the TextBox contents...just in case the underlying data has changed
        userLabelTextBox.Text = deviceForm.NimDevice.UserLabel
    End Sub

    ''' <summary>
    ''' Pressing Enter commits the label as leaving the box would, then moves focus forward. Marking
    ''' the key handled stops the carriage return from reaching the text box.
    ''' </summary>
    Private Sub userLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' This function gets called when the user presses any key while the userLabelTextBox has the focus
        If e.KeyChar = Chr(13) Then ' ENTER
            ' Check for/update Valid User Label string
            DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(userLabelTextBox, deviceForm.NimDevice)
            ProcessTabKey(True)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' After committing, the box is redrawn from the device, so it ends up showing whatever label
    ''' the device now holds.
    ''' </summary>
    Private Sub userLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Check for/update Valid User Label string
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(userLabelTextBox, deviceForm.NimDevice)
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(userLabelTextBox, deviceForm.NimDevice)
    End Sub

    Private Sub inputSlotRangeComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msgBoxResult As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
        If deviceForm.NimDevice Is Nothing = False Then
            ' Prompts only when the choice differs from the device. A numbered entry differs when
            ' index times channel count is not the current base slot; for example, index 1 with 8
            ' channels is compared against base slot 8. "Matrixed" differs when a base slot range
            ' is currently selected.
            If ((inputSlotRangeComboBox.SelectedItem.ToString <> "Matrixed") _
            And (deviceForm.NimDevice.AudioInBaseSlot <> (inputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioInChannelCt))) _
            Or ((inputSlotRangeComboBox.SelectedItem.ToString = "Matrixed") _
            And (deviceForm.NimDevice.AudioInBaseSlotRange <> Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE)) Then
                msgBoxResult = NetworkManagerMessageBox.ShowMB(Me.ParentForm, "Change the Input Slot Range?", "Change Slot Range", _
                    NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)
                ' If the dialog returns None, the device is left unchanged and the box keeps the
                ' chosen text until comboBox_Leave redraws it from the device.
                If msgBoxResult <> Windows.Forms.DialogResult.None Then
                    If msgBoxResult = Windows.Forms.DialogResult.Yes Then
                        If inputSlotRangeComboBox.Text <> "Matrixed" Then
                            ' we know that the two Y-2 device types that have both the InCardBank and
                            ' an OutCardBank are set up to always auto-increment the audio input and output range.
                            ' So for a Y2 device, if we change the input card group, then
                            ' the output card group will automatically be changed to the same as the input card group
                            ' So, here we just change the input group, NOT the output
                            DeviceDetailsUtil.DeviceDetailsUtil_Y2InputBaseSlotChange(deviceForm.NimDevice, CByte(inputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioInChannelCt))
                        Else
                            ' 254 is the base slot value written when "Matrixed" is chosen.
                            deviceForm.NimDevice.AudioInBaseSlot = CByte(254)
                        End If
                    Else
                        ' We reset the slot range index value, so put the original value back
                        DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
                        inputSlotRangeComboBox.Focus()
                        inputSlotRangeComboBox.SelectAll()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the input handler, except that a numbered choice is written straight to
    ''' AudioOutBaseSlot instead of going through the Y2 helper.
    ''' </summary>
    Private Sub outputSlotRangeComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msgBoxResult As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
        If deviceForm.NimDevice Is Nothing = False Then
            If ((outputSlotRangeComboBox.SelectedItem.ToString <> "Matrixed") _
            And (deviceForm.NimDevice.AudioOutBaseSlot <> (outputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioOutChannelCt))) _
            Or ((outputSlotRangeComboBox.SelectedItem.ToString = "Matrixed") _
            And (deviceForm.NimDevice.AudioOutBaseSlotRange <> Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE)) Then
                msgBoxResult = NetworkManagerMessageBox.ShowMB(Me.ParentForm, "Change the Output Slot Range?", "Change Slot Range", _
                    NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)
                If msgBoxResult <> Windows.Forms.DialogResult.None Then
                    If msgBoxResult = Windows.Forms.DialogResult.Yes Then
                        If outputSlotRangeComboBox.Text <> "Matrixed" Then
                            ' The base slot is the zero-based index times the channel count, so
                            ' with 8 output channels "Slot 17-24" (index 2) writes 16.
                            deviceForm.NimDevice.AudioOutBaseSlot = CByte(outputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioOutChannelCt)
                        Else
                            deviceForm.NimDevice.AudioOutBaseSlot = CByte(254)
                        End If
                    Else
                        ' We reset the slot range index value, so put the original value back
                        DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
                        outputSlotRangeComboBox.Focus()
                        outputSlotRangeComboBox.SelectAll()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub remoteControlGroupComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim msgBoxResult As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
        If deviceForm.NimDevice Is Nothing = False Then
            ' The index is turned into a group id by a helper that also takes the device type,
            ' because the mic pre's list is one entry shorter than the list other devices use.
            Dim tmpVal As Pro64ANetUtil.RemoteCtrlGroupId = MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupUtil_GetRemoteControlGroupIdFromSelectedIndex(deviceForm.NimDevice.TypeId, remoteControlGroupComboBox.SelectedIndex)
            Dim origVal As Pro64ANetUtil.RemoteCtrlGroupId = deviceForm.NimDevice.RemoteCtrlGroup
            ' Ids at or above the not-controllable value never prompt or write, and neither does
            ' choosing the group the device already has.
            If (tmpVal < Pro64ANetUtil.RemoteCtrlGroupId.REMOTE_GROUP_UNDEFINED) AndAlso (origVal <> tmpVal) Then
                msgBoxResult = NetworkManagerMessageBox.ShowMB(Me.ParentForm, "Change the Remote Control Group?", "Control Group", _
                    NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)
                If msgBoxResult <> Windows.Forms.DialogResult.None Then
                    If msgBoxResult = Windows.Forms.DialogResult.Yes Then
                        deviceForm.NimDevice.RemoteCtrlGroup = tmpVal
                    Else
                        ' We reset the mic group index value, so put the original value back
                        remoteControlGroupComboBox_Refreshtext()
                        remoteControlGroupComboBox.Focus()
                        remoteControlGroupComboBox.SelectAll()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving any of the three combo boxes redraws it from the device, which throws away any
    ''' choice that was never confirmed.
    ''' </summary>
    Private Sub comboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' make sure if the ComboBox has the wrong value, fix it by refreshing the ComboBox
        Dim localComboBox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        refreshSpecificComboBox(localComboBox)
    End Sub

    ''' <summary>
    ''' The combo box is matched by reference to pick the right refresh helper. Any other combo box
    ''' passed in is left alone.
    ''' </summary>
    Private Sub refreshSpecificComboBox(ByRef localComboBox As System.Windows.Forms.ComboBox)
        If localComboBox Is inputSlotRangeComboBox Then
            DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
        ElseIf localComboBox Is outputSlotRangeComboBox Then
            DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
        ElseIf localComboBox Is remoteControlGroupComboBox Then
            remoteControlGroupComboBox_Refreshtext()
        End If
    End Sub


    Private Sub comboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim localComboBox As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)

        With Me
            Select Case e.KeyCode
                ' While the list is closed, an arrow key opens it and is marked handled, so the
                ' key cannot silently change the selection. While the list is open, arrows keep
                ' their normal behaviour.
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    ' like MS Access, we ignore the arrow keys
                    If localComboBox.DroppedDown = False Then
                        localComboBox.DroppedDown = True
                        e.Handled = True
                    End If
                ' Escape only acts when the list is open: it closes the list and restores the
                ' device's value. A closed box ignores Escape here.
                Case Keys.Escape
                    ' if ESC key, reset to original setting
                    If localComboBox.DroppedDown = True Then
                        localComboBox.DroppedDown = False
                        refreshSpecificComboBox(localComboBox)
                        e.Handled = True
                    End If
                    ' For all other keys, complete processing of the keys
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Shows the hand cursor only for configurable devices. The cursor is never reset here, so it
    ''' stays a hand once it has been set.
    ''' </summary>
    Private Sub inputChannelStatusLabel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then
            Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
            ' change the cursor into a "pointing finger"
            With tmpLabel
                .Cursor = Windows.Forms.Cursors.Hand
            End With
        End If
    End Sub

    Private Sub outputChannelStatusLabel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then

            Select Case deviceForm.NimDevice.TypeId
                Case DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1
                    ' do not show the hand cursor for the Console Card...since it's outputs cannot be disabled
                Case Else
                    Dim tmpLabel As Windows.Forms.Label = CType(sender, Windows.Forms.Label)
                    ' change the cursor into a "pointing finger"
                    With tmpLabel
                        .Cursor = Windows.Forms.Cursors.Hand
                    End With
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The Auto mode flag affects both port labels, so both are refreshed together.
    ''' </summary>
    Private Sub nimNMI_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "AutoModeFlag"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetTXModeLabelText(inputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(outputPortLabel, deviceForm.NimNMI, deviceForm.NimDevice)
            Case "ComPortOpenFlag"

        End Select
    End Sub


    ''' <summary>
    ''' Disabling the whole control also disables every child, so a device that is not configurable
    ''' cannot be edited through any control here, and only the warning label is shown.
    ''' </summary>
    Private Sub UpdateAppearance()
        ' This code sets the appearance of the whole device Details overview screen

        With deviceNotControllableLabel
            If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then
                ' if the device is controllable, make all the other controls visible
                .Visible = False
                Me.Enabled = True
            Else
                ' if the device is not controllable, display the Not Controllable warning
                .Visible = True
                Me.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' firstCtrl selects the user label box. Otherwise focus goes to the lowest visible of the
    ''' group box, output range box and input range box, which is the last stop in this panel's tab
    ''' order.
    ''' </summary>
    Public Overrides Sub SetInputFocus(ByVal firstCtrl As Boolean)
        If firstCtrl Then
            userLabelTextBox.Select()
        ElseIf remoteControlGroupComboBox.Visible = True Then
            remoteControlGroupComboBox.Select()
        ElseIf outputSlotRangeComboBox.Visible = True Then
            outputSlotRangeComboBox.Select()
        ElseIf inputSlotRangeComboBox.Visible = True Then
            inputSlotRangeComboBox.Select()
        End If
    End Sub

    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        Dim handled As Boolean = True
        ' Shift+Tab from the user label leaves this panel for the nearest visible earlier panel,
        ' checking presets first, then channel set 2, then channel set 1. If none of them is
        ' visible, focus wraps to this panel's own last control.
        If forward = False Then
            If userLabelTextBox.Focused Then
                ' set focus to the last available control on the previous panel
                If deviceForm.DevicePanelList(DEVPANID_PRESETS).Visible = True Then
                    deviceForm.DevicePresetsCtrl.SetInputFocus(False)
                ElseIf deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible = True Then
                    deviceForm.DeviceOutputsCtrl.SetInputFocus(False)
                ElseIf deviceForm.DevicePanelList(DEVPANID_CHSET1).Visible = True Then
                    deviceForm.DeviceInputsCtrl.SetInputFocus(False)
                Else
                    SetInputFocus(False)
                End If
            Else
                handled = MyBase.ProcessTabKey(forward)
            End If
        Else
            ' The last control is the lowest visible combo box, using the same order as
            ' SetInputFocus. If none is visible, Tab always uses the base handling.
            Dim lastControl As System.Windows.Forms.ComboBox = Nothing

            If remoteControlGroupComboBox.Visible = True Then
                lastControl = remoteControlGroupComboBox
            ElseIf outputSlotRangeComboBox.Visible = True Then
                lastControl = outputSlotRangeComboBox
            ElseIf inputSlotRangeComboBox.Visible = True Then
                lastControl = inputSlotRangeComboBox
            End If

            If lastControl Is Nothing = False Then
                ' Tab from the last control moves to the first control of channel set 1 or channel
                ' set 2, whichever is visible first; otherwise focus wraps back to the user label.
                ' Forward movement from here only looks at those two channel-set panels.
                If lastControl.Focused Then
                    ' set focus to the first available control on the next panel
                    If deviceForm.DevicePanelList(DEVPANID_CHSET1).Visible = True Then
                        deviceForm.DeviceInputsCtrl.SetInputFocus(True)
                    ElseIf deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible = True Then
                        deviceForm.DeviceOutputsCtrl.SetInputFocus(True)
                    Else
                        SetInputFocus(True)
                    End If
                Else
                    handled = MyBase.ProcessTabKey(forward)
                End If
            Else
                handled = MyBase.ProcessTabKey(forward)
            End If
        End If

        ' Moves between panels always report the key as handled, so the base class does not move
        ' focus a second time.
        Return handled
    End Function

End Class
