Option Explicit On
Option Strict On

Imports System
Imports System.DateTime
Imports System.Xml
Imports Pro64_A_Net_File_IO

Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Turns a device's data into the text and styles shown in its details window, and pushes user
''' edits and bulk channel changes back to the device object. Display helpers read a device, build a
''' string and write it to a Label, TextBox or ComboBox. Most of them catch any exception and log it
''' through the network manager's exception poster. Bulk helpers follow one order: turn
''' AllowUserChangeProcessing off, change many channel properties, call SendCommitChanges once, then
''' turn processing back on. The clear-all routine walks the MDI parent's shared nimDeviceList and
''' resets each device. A factory reset runs only after a Yes answer in a warning box.
''' </summary>
Module DeviceDetailsUtil


    ' ******************************************************************************
    ' Module:  DeviceDetailsUtil
    '
    ' Description:  Helper functions for the device details windows of the Network Manager
    '   
    ' ******************************************************************************

#Region "Functions"

    ' ********************************************************
    '  Device ID label access helper functions
    ' ********************************************************

    Friend Function DeviceDetailsUtil_GetDeviceWindowFormName(ByVal deviceDataSource As NMIDevice) As String
        ' Stays empty when the device is Nothing. If an exception is thrown midway, whatever was
        ' built up to that point is returned.
        Dim startTitleString As String = ""

        Try

            If deviceDataSource IsNot Nothing Then

                Dim devTypeId As DeviceTypeUtil.DeviceTypeId = CType(deviceDataSource.TypeId, DeviceTypeUtil.DeviceTypeId)

                ' The title is the unique id, a space, then the type's display text. For example,
                ' id 12 gives "12 " followed by that text.
                startTitleString = deviceDataSource.UniqueId.ToString
                startTitleString &= " "
                startTitleString &= DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(devTypeId)

                ' Only the two console card types get a mode suffix. It is appended straight after
                ' the type text with no space: MY16 when Y2My16ModeFlag is set, MY08 otherwise.
                If (devTypeId = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) _
                  OrElse (devTypeId = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Then
                    If deviceDataSource.Y2My16ModeFlag Then
                        startTitleString &= "MY16"
                    Else
                        startTitleString &= "MY08"
                    End If
                End If

            End If

        Catch ex As Exception
            ' Errors are logged as verbose unhandled exceptions and swallowed, so the caller still
            ' receives the partial string.
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
                (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                 , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try

        Return startTitleString
    End Function

    ''' <summary>
    ''' Builds the label from DeviceLabel, a space and LocationLabel. There is no Nothing check on
    ''' the device, so a Nothing device throws on the first read; the exception is logged and the
    ''' result stays empty. The &amp; operator treats a Nothing label property as empty, so a
    ''' missing DeviceLabel gives a leading space before the location.
    ''' </summary>
    Friend Function DeviceDetailsUtil_GetDeviceIdLabelText(ByVal deviceDataSource As NMIDevice) As String
        Dim labelDisplayString As String = ""

        Try

            ' Opted to create this labelString from these two strings only - does not include the Unique Id.
            labelDisplayString = deviceDataSource.DeviceLabel
            labelDisplayString &= " " & deviceDataSource.LocationLabel

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
               (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try

        Return labelDisplayString
    End Function

    ''' <summary>
    ''' Writes the id label text into the given Label. A Nothing device leaves the label's current
    ''' text unchanged.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_DeviceIdLabelRefreshText(ByVal labelControl As System.Windows.Forms.Label _
                                        , ByVal deviceDataSource As NMIDevice)
        Try

            If deviceDataSource IsNot Nothing Then
                Dim newdeviceDisplayString As String = _
                         DeviceDetailsUtil_GetDeviceIdLabelText(deviceDataSource)

                labelControl.Text = newdeviceDisplayString
            End If

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
               (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ' ********************************************************
    '  User label access helper functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_UserLabelRefreshText(ByVal textboxControl As System.Windows.Forms.TextBox, ByVal deviceDataSource As NMIDevice)
        Try

            If deviceDataSource IsNot Nothing Then
                ' The placeholder prompt stays when the stored user label is Nothing or has zero
                ' length, so the box is never blank for an unlabeled device. A Nothing device
                ' leaves the box untouched.
                Dim newdeviceDisplayString As String = "  - Enter User Label -  "
                Dim storedUserLabel As String = deviceDataSource.UserLabel
                If (storedUserLabel IsNot Nothing) Then
                    If (storedUserLabel.Length > 0) Then
                        newdeviceDisplayString = storedUserLabel
                    End If
                End If
                textboxControl.Text = newdeviceDisplayString
            End If

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
               (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the text box contents into the device's UserLabel, assigning only when the two
    ''' strings differ.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_UserLabelUpdateDeviceData(ByVal textboxControl As System.Windows.Forms.TextBox _
                                        , ByVal deviceDataSource As NMIDevice)

        Try

            If deviceDataSource IsNot Nothing Then
                Dim newUserLabel As String = textboxControl.Text
                Dim storedUserLabel As String = deviceDataSource.UserLabel
                ' Visual Basic string equality treats Nothing and an empty string as equal. So an
                ' empty box for a device whose label is Nothing writes nothing. The prompt shown
                ' for an unlabeled device is never written as its label.
                If Not (newUserLabel = storedUserLabel) AndAlso newUserLabel <> IxsaBexConstants.DEVICE_DETAILS_USER_LABEL_EMPTY_STRING Then
                    deviceDataSource.UserLabel = newUserLabel
                End If
            End If

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
              (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
               , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ' ********************************************************
    '  Channel Slot Range combo box access helper functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(ByVal comboboxControl As System.Windows.Forms.ComboBox, ByVal deviceDataSource As NMIDevice)
        Dim chanSlotCount As Integer
        Dim selectedBaseSlot As Integer
        Dim selectedIndex As Integer

        Try

            If deviceDataSource IsNot Nothing Then

                ' Starts at index 0. It is overwritten by the Select Case below whenever the
                ' device is present.
                selectedIndex = 0
                chanSlotCount = deviceDataSource.AudioInChannelCt
                selectedBaseSlot = deviceDataSource.AudioInBaseSlot

                ' Maps the base slot to a combo box index by matching it against the first four
                ' multiples of the channel count. For example, 16 channels with base slot 32
                ' matches 16 * 2, and 32 \ 16 gives index 2. Cases are tested in order and the
                ' first match wins.
                Select Case selectedBaseSlot
                    Case (chanSlotCount * 0)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 1)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 2)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 3)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    ' Any base slot that is not one of those four multiples falls here. For
                    ' example, base slot 40 with 16 channels selects index 4.
                    Case Else
                        'if it got here something went wrong with offset making DCD combo box 4 display until asked otherwise
                        selectedIndex = 4
                End Select

                ' The chosen item's text is shown only when the combo box has that many items.
                ' Otherwise, for example index 4 on a four-item box, the box text is left as it
                ' was and the device's input base slot is set to 0.
                If (selectedIndex < comboboxControl.Items.Count) Then
                    Dim newText As String = comboboxControl.Items(selectedIndex).ToString
                    comboboxControl.Text = newText
                Else
                    deviceDataSource.AudioInBaseSlot = CByte(0)
                End If

            End If

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
               (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as the input version, but it reads AudioOutChannelCt and AudioOutBaseSlot. When
    ''' the index is out of range it sets AudioOutBaseSlot to 0.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(ByVal comboboxControl As System.Windows.Forms.ComboBox, ByVal deviceDataSource As NMIDevice)
        Dim chanSlotCount As Integer
        Dim selectedBaseSlot As Integer
        Dim selectedIndex As Integer

        Try

            If deviceDataSource IsNot Nothing Then

                selectedIndex = 0
                chanSlotCount = deviceDataSource.AudioOutChannelCt
                selectedBaseSlot = deviceDataSource.AudioOutBaseSlot

                Select Case selectedBaseSlot
                    Case (chanSlotCount * 0)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 1)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 2)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case (chanSlotCount * 3)
                        selectedIndex = selectedBaseSlot \ chanSlotCount
                    Case Else
                        'if it got here something went wrong with offset making DCD combo box 4 display until asked otherwise
                        selectedIndex = 4
                End Select

                If (selectedIndex < comboboxControl.Items.Count) Then
                    Dim newText As String = comboboxControl.Items(selectedIndex).ToString
                    comboboxControl.Text = newText
                Else
                    deviceDataSource.AudioOutBaseSlot = CByte(0)
                End If

            End If

        Catch ex As Exception
            IxsaBex.NetworkManagerCatchHandlerUtil_PostExceptionMessage _
               (IxsaBex.CatchHandlerTypeId.UNHANDLED_EXCEPTION _
                , IxsaBex.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ' ********************************************************
    '  A-Net input and output channel mode label access helper functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_RefreshANetTXModeLabelText(ByVal labelControl As System.Windows.Forms.Label _
                                        , ByVal networkManagerInterfaceData As NetworkManagerInterface _
                                        , ByVal deviceDataSource As NMIDevice)

        ' Stays empty unless both the interface data and the device are present. A missing source
        ' therefore blanks the label rather than leaving stale text.
        Dim newDisplayString As String = ""

        If (networkManagerInterfaceData IsNot Nothing) And (deviceDataSource IsNot Nothing) Then

            ' In auto mode the label shows the network-wide mode text from the interface, which is
            ' the same for every device. Otherwise it shows this device's manual transmit
            ' configuration.
            If (networkManagerInterfaceData.AutoModeFlag) Then
                newDisplayString = IxsaBex.ANetModeUtil_GetANetModeDisplayText(networkManagerInterfaceData)
            Else
                newDisplayString = IxsaBex.ANetModeUtil_GetTwoPortDeviceANetManualModeDisplayText(CType(deviceDataSource.AudioInManualAnetTxCfg, TwoPortDevicePortCfgId))
            End If
        End If

        ' Unlike the helpers above, there is no Try block here. An exception from the mode text
        ' helpers reaches the caller.
        labelControl.Text = newDisplayString

    End Sub

    ''' <summary>
    ''' Receive counterpart of the transmit helper. The auto-mode rule is the same, but manual mode
    ''' formats AudioOutManualAnetRxCfg.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_RefreshANetRXModeLabelText(ByVal labelControl As System.Windows.Forms.Label _
                                        , ByVal networkManagerInterfaceData As NetworkManagerInterface _
                                        , ByVal deviceDataSource As NMIDevice)

        Dim newDisplayString As String = ""

        If (networkManagerInterfaceData IsNot Nothing) And (deviceDataSource IsNot Nothing) Then

            If (networkManagerInterfaceData.AutoModeFlag) Then
                newDisplayString = IxsaBex.ANetModeUtil_GetANetModeDisplayText(networkManagerInterfaceData)
            Else
                newDisplayString = IxsaBex.ANetModeUtil_GetTwoPortDeviceANetManualModeDisplayText(CType(deviceDataSource.AudioOutManualAnetRxCfg, TwoPortDevicePortCfgId))
            End If
        End If

        labelControl.Text = newDisplayString
    End Sub

    ''' <summary>
    ''' Merger variant. Auto mode shows the network-wide text. Manual mode formats MergerPortCfg
    ''' through the merger-specific helper instead of the two-port one.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_RefreshMergerModeLabelText(ByVal labelControl As System.Windows.Forms.Label _
                                        , ByVal networkManagerInterfaceData As NetworkManagerInterface _
                                        , ByVal deviceDataSource As NMIDevice)

        Dim newDisplayString As String = ""

        If (networkManagerInterfaceData IsNot Nothing) And (deviceDataSource IsNot Nothing) Then

            If (networkManagerInterfaceData.AutoModeFlag) Then
                newDisplayString = IxsaBex.ANetModeUtil_GetANetModeDisplayText(networkManagerInterfaceData)
            Else
                newDisplayString = IxsaBex.ANetModeUtil_GetMergerDeviceANetManualModeDisplayText(CType(deviceDataSource.MergerPortCfg, MergerPortCfgId))
            End If
        End If

        labelControl.Text = newDisplayString
    End Sub

    ' ********************************************************
    '  Channel active status toggle checkbox access helper functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_ToggleAudioInputChannelActiveFlag(ByVal channelSource As NMIAudioInputChan)

        Dim newState As Boolean

        ' Flips ActiveFlag only when neither the slot nor the active flag has a change pending.
        ' While either is pending, a call does nothing and the flag keeps its value.
        If channelSource IsNot Nothing Then
            If (Not channelSource.AnetSlot_IsChangePending) Then
                If (Not channelSource.ActiveFlag_IsChangePending) Then
                    newState = Not channelSource.ActiveFlag
                    channelSource.ActiveFlag = newState
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Output counterpart of the input toggle, with the same two pending checks before the flag is
    ''' flipped.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_ToggleAudioOutputChannelActiveFlag(ByVal channelSource As NMIAudioOutputChan)

        Dim newState As Boolean

        If channelSource IsNot Nothing Then
            If (Not channelSource.AnetSlot_IsChangePending) Then
                If (Not channelSource.ActiveFlag_IsChangePending) Then
                    newState = Not channelSource.ActiveFlag
                    channelSource.ActiveFlag = newState
                End If
            End If
        End If

    End Sub

    ' ********************************************************
    '  channel activation popup menu support functions
    ' **************************************************************************

    'Input
    Friend Sub DeviceDetailsUtil_ActivateAllAudioInputChannels(ByVal deviceSource As DevicePodChildForm)
        ' Works through the form's NimDevice. Only channels that IsAudioInChanPresent reports
        ' present are switched on, and all of them go out in one SendCommitChanges.
        If deviceSource IsNot Nothing Then
            ' Turned off before the batch of flag writes and turned back on only after the commit.
            ' Every bulk helper in this module uses this same bracket.
            deviceSource.NimDevice.AllowUserChangeProcessing = False
            For i As Integer = 0 To deviceSource.NimDevice.AudioInChannelCt - 1
                If (deviceSource.NimDevice.IsAudioInChanPresent(i)) Then
                    deviceSource.NimDevice.AudioInChans.Item(i).ActiveFlag = True
                End If
            Next
            deviceSource.NimDevice.SendCommitChanges()
            deviceSource.NimDevice.AllowUserChangeProcessing = True
        End If
    End Sub

    Friend Sub DeviceDetailsUtil_ActivateSelectedAudioInputChannels(ByVal deviceDataSource As NMIDevice)

    End Sub

    'Output
    Friend Sub DeviceDetailsUtil_ActivateAllAudioOutputChannels(ByVal deviceSource As DevicePodChildForm)
        ' Output version of activate-all. Absent output channels are skipped through
        ' IsAudioOutChanPresent, and the changes go out in one commit.
        If deviceSource IsNot Nothing Then
            deviceSource.NimDevice.AllowUserChangeProcessing = False
            For i As Integer = 0 To deviceSource.NimDevice.AudioOutChannelCt - 1
                If (deviceSource.NimDevice.IsAudioOutChanPresent(i)) Then
                    deviceSource.NimDevice.AudioOutChans.Item(i).ActiveFlag = True
                End If
            Next
            deviceSource.NimDevice.SendCommitChanges()
            deviceSource.NimDevice.AllowUserChangeProcessing = True
        End If
    End Sub

    ' ********************************************************
    '  channel deactivation popup menu support functions
    ' **************************************************************************

    'Input
    Friend Sub DeviceDetailsUtil_DeactivateSelectedAudioInputChannels(ByVal deviceDataSource As NMIDevice)

    End Sub

    Friend Sub DeviceDetailsUtil_DeactivateAllAudioInputChannels(ByVal deviceDataSource As NMIDevice)

        ' Clears ActiveFlag on every input index from 0 to AudioInChannelCt - 1 without a presence
        ' check, then commits once.
        If deviceDataSource IsNot Nothing Then
            deviceDataSource.AllowUserChangeProcessing = False
            For i As Integer = 0 To deviceDataSource.AudioInChannelCt - 1
                deviceDataSource.AudioInChans.Item(i).ActiveFlag = False
            Next
            deviceDataSource.SendCommitChanges()
            deviceDataSource.AllowUserChangeProcessing = True
        End If

    End Sub

    ''' <summary>
    ''' Empties every input channel label and commits once. A device with no input channels skips
    ''' the loop but still gets the commit.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_ClearAllAudioInputChannelNames(ByVal deviceDataSource As NMIDevice)

        If deviceDataSource IsNot Nothing Then
            deviceDataSource.AllowUserChangeProcessing = False
            For i As Integer = 0 To deviceDataSource.AudioInChannelCt - 1
                deviceDataSource.AudioInChans.Item(i).Label = String.Empty
            Next
            deviceDataSource.SendCommitChanges()
            deviceDataSource.AllowUserChangeProcessing = True
        End If

    End Sub

    'Output
    Friend Sub DeviceDetailsUtil_ActivateSelectedAudioOutputChannels(ByVal deviceDataSource As NMIDevice)

    End Sub

    Friend Sub DeviceDetailsUtil_DeactivateSelectedAudioOutputChannels(ByVal deviceDataSource As NMIDevice)

    End Sub

    ''' <summary>
    ''' Deactivates only the output channels reported present, then sends a single commit.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_DeactivateAllAudioOutputChannels(ByVal deviceDataSource As NMIDevice)

        If deviceDataSource IsNot Nothing Then
            deviceDataSource.AllowUserChangeProcessing = False
            For i As Integer = 0 To deviceDataSource.AudioOutChannelCt - 1
                If (deviceDataSource.IsAudioOutChanPresent(i)) Then
                    deviceDataSource.AudioOutChans.Item(i).ActiveFlag = False
                End If
            Next
            deviceDataSource.SendCommitChanges()
            deviceDataSource.AllowUserChangeProcessing = True
        End If

    End Sub

    ''' <summary>
    ''' Deactivates every input channel first, then sets the new base slot. Both changes go to the
    ''' device in the same commit, so every input channel is inactive after the slot move.
    ''' </summary>
    Friend Sub DeviceDetailsUtil_Y2InputBaseSlotChange(ByVal deviceDataSource As NMIDevice, ByVal newBaseSlotByte As Byte)

        If deviceDataSource IsNot Nothing Then
            deviceDataSource.AllowUserChangeProcessing = False

            For i As Integer = 0 To deviceDataSource.AudioInChannelCt - 1
                deviceDataSource.AudioInChans.Item(i).ActiveFlag = False
            Next

            deviceDataSource.AudioInBaseSlot = newBaseSlotByte
            deviceDataSource.SendCommitChanges()
            deviceDataSource.AllowUserChangeProcessing = True
        End If

    End Sub

    ' ********************************************************
    ' Audio channel grid cell support functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_UpdateAudioGridChannelCellStyle(ByVal cell As System.Windows.Forms.DataGridViewCell _
                                        , ByVal NIMDeviceData As NMIDevice _
                                        , ByVal chanPresent As Boolean)

        ' A cell looks enabled only when DeviceCapabilitiesUtil_isDeviceConfigurable reports the
        ' device configurable and the channel is present. If either is false, the cell is greyed.
        Dim deviceEnabled As Boolean = DeviceCapabilitiesUtil_isDeviceConfigurable(NIMDeviceData)
        ' Edits go to the cell's own Style object, so they affect this cell only.
        Dim cellStyle As System.Windows.Forms.DataGridViewCellStyle = cell.Style

        If (deviceEnabled) And (chanPresent) Then
            cellStyle.Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
            cellStyle.ForeColor = Color.Black
            cellStyle.SelectionForeColor = Color.Black
        Else
            cellStyle.Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
            cellStyle.ForeColor = Color.Gray
            cellStyle.SelectionForeColor = Color.Gray
            ' In the greyed state, combo box cells also hide their drop-down button by setting
            ' DisplayStyle to Nothing.
            If TypeOf cell Is DataGridViewComboBoxCell Then
                DirectCast(cell, DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
            End If
        End If

        ' This only clears the local reference. The style changes already applied stay on the
        ' cell.
        cellStyle = Nothing

    End Sub

    ' ********************************************************
    ' Clear All Channels selection support function
    ' ********************************************************


    Friend Sub DeviceDetailsUtil_ClearAllDeviceChannelParams()


        ' Runs over the MDI parent's shared nimDeviceList, so every known device is reset, not
        ' just the one whose window is open.
        For Each nimDevice As NMIDevice In IxsaBex.IxsaBexMDIParent.nimDeviceList

            DeviceDetailsUtil_ClearDeviceChannelParams(nimDevice)

            ' Beacon mode is turned off for every device. This includes mergers that
            ' DeviceDetailsUtil_ClearDeviceChannelParams leaves untouched.
            nimDevice.BeaconModeFlag = False

            Dim data As UI_Device_Entry_Class
            ' DirectCast requires UserData to hold a UI_Device_Entry_Class; any other type throws
            ' InvalidCastException. A Nothing UserData makes the next line throw. There is no Try
            ' here, so either exception stops the loop and reaches the caller.
            data = DirectCast(nimDevice.UserData, UI_Device_Entry_Class)
            data.DevComments = ""

        Next

    End Sub

    ''' <summary>
    ''' Helper Function. Clears all active flags, stereo link flags for input and output channels of the device. 
    ''' Resets all AnetSlots to their proper order. Resets all input mic settings and output gains. 
    ''' Also clears all input channel, ASI port and merger port names, and deactivates the VDC paths. 
    ''' Resets base slots for all audio channels. Finalizes with a SendCommitChanges().
    ''' </summary>
    ''' <param name="device">NMIDevice to clear channels on</param>
    ''' <remarks>called from DeviceDetailsUtil_ClearAllDeviceChannelParams()</remarks>
    Private Sub DeviceDetailsUtil_ClearDeviceChannelParams(ByVal device As NMIDevice)

        ' Stays True for every non-merger device. Only a merger whose Y2SwitchBypassFlag is False
        ' sets it to False, which skips the whole reset for that device.
        Dim fullchk As Boolean = True

        If device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

            ' must check for a Y2 Switch Cards that aren't bypassed if it is not bypassed, we should not change anything. 
            ' if it is bypassed, it will fall through and will run the full procedure

            If device.Y2SwitchBypassFlag = False Then
                fullchk = False
            End If

        End If

        ' check whether or not the full device check should be done

        If fullchk = True Then

            ' Processing is held off for the whole reset and restored only after
            ' SendCommitChanges, so every change below goes out in one commit.
            device.AllowUserChangeProcessing = False

            device.EditLockFlag = False

            ' set the control group ID. If the device is not a merger, then the RemoterCtrlGroup will not change.
            ' if the device doesnt have the capability, then the RemoteCtrlGroup will not change and remain at the proper default value of 1 
            ' (this is important for when you clear all channels again and if the console is set to adjust all control groups. 
            ' if it did have the capability, and the remote groupID was changed to 0 from the default of 1, the mergers will not adust with the console)

            If device.MicCtrlCapableFlag = True Then
                device.RemoteCtrlGroup = Pro64ANetUtil.RemoteCtrlGroupId.REMOTE_GROUP_1
            End If

            ' sets inputs to default active, stereo link, base slot, and auto slot values

            If device.AudioInChannelCt > 0 Then

                ' The input base slot goes back to 0 before the per-channel slots are renumbered.
                device.AudioInBaseSlot = CByte(0)

                For i As Integer = 0 To device.AudioInChannelCt - 1

                    device.AudioInChans.Item(i).ActiveFlag = False

                    device.AudioInChans.Item(i).StereoLinkFlag = False

                    ' Each input channel gets the slot equal to its index; for example, channel 5
                    ' gets slot 5. CByte throws OverflowException for an index above 255.
                    device.AudioInChans.Item(i).AnetSlot = CByte(i)

                    ' Mic settings are reset only on channels with MicPreFlag set. On those, the
                    ' mute, 48V, low cut, pad and phase flags go off and gain goes to 0.
                    If device.AudioInChans.Item(i).MicPreFlag = True Then

                        device.AudioInChans.Item(i).MuteFlag = False

                        device.AudioInChans.Item(i).Mic48VFlag = False

                        device.AudioInChans.Item(i).MicLowCutFlag = False

                        device.AudioInChans.Item(i).MicPadFlag = False

                        device.AudioInChans.Item(i).MicPhaseFlag = False

                        device.AudioInChans.Item(i).MicGain = CByte(0)

                    End If

                    ' Passing the Label property ByRef makes Visual Basic copy the value back into
                    ' Label after the helper returns.
                    DeviceDetailsUtil_WriteNimIfDifferent(device.AudioInChans.Item(i).Label, "")

                Next
            End If

            ' sets Outputs to default active, auto slot, and gain level values

            If device.AudioOutChannelCt > 0 Then

                ' Output base slot goes back to 0 before the per-channel output slots are
                ' renumbered.
                device.AudioOutBaseSlot = CByte(0)

                For i As Integer = 0 To device.AudioOutChannelCt - 1

                    ' Merger, AXP and VDC devices have all outputs switched on by the reset, and so
                    ' do ASI and RCI devices, whose output "Active" status is read-only and on.
                    ' Every other device type has them switched off.
                    If device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Or device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0 Then
                        device.AudioOutChans.Item(i).ActiveFlag = True
                    Else
                        device.AudioOutChans.Item(i).ActiveFlag = False
                    End If

                    ' Only gain-capable outputs have GainLevelVal set, to 16. Other outputs keep
                    ' their current level.
                    If device.AudioOutChans.Item(i).GainCapableFlag = True Then
                        device.AudioOutChans.Item(i).GainLevelVal = CByte(16)
                    End If

                    ' Output slots are renumbered by index, the same way as the inputs.
                    device.AudioOutChans.Item(i).AnetSlot = CByte(i)

                Next
            End If

            ' Clear the NIM names of ASI ports

            If device.AsiPorts.Count > 0 Then

                ' ASI port labels are emptied one by one through the same write helper.
                For i As Integer = 0 To device.AsiPorts.Count - 1

                    Dim asiPort As Pro64AnetNim.DataInterface.NetworkManager.NMIAsiPort
                    asiPort = device.AsiPorts.Item(i)

                    DeviceDetailsUtil_WriteNimIfDifferent(asiPort.Label, "")

                Next

            End If

            ' Clear the NIM names of ASI mergers

            If device.MergerPorts.Count > 0 Then

                ' Merger port labels are emptied the same way, one port at a time.
                For i As Integer = 0 To device.MergerPorts.Count - 1

                    Dim mergePort As Pro64AnetNim.DataInterface.NetworkManager.NMIMergerPort
                    mergePort = device.MergerPorts.Item(i)

                    DeviceDetailsUtil_WriteNimIfDifferent(mergePort.Label, "")

                Next

            End If

            ' Deactivating VDC Paths here on the NIM
            If device.VdcPorts.Count > 0 Then
                ' Each VDC port has receive and transmit turned off, and both its slots set to
                ' 255.
                For i As Integer = 0 To device.VdcPorts.Count - 1
                    device.VdcPorts.Item(i).RxActiveFlag = False
                    device.VdcPorts.Item(i).TxActiveFlag = False

                    device.VdcPorts.Item(i).RxSlot = CByte(255)
                    device.VdcPorts.Item(i).TxSlot = CByte(255)
                Next

            End If


            ' A single commit sends every change above. It is sent before user change processing
            ' is turned back on.
            device.SendCommitChanges()

            ' Writes a completion line with the device's type description to the console output.
            Console.WriteLine("complete new defaults - dev: " & device.TypeDescription)

            device.AllowUserChangeProcessing = True


        End If

    End Sub

    ''' <summary>
    ''' Both parameters are ByRef, but only destObj is assigned, and only when &lt;&gt; reports a
    ''' difference. Under that comparison, Nothing and an empty string are equal.
    ''' </summary>
    Private Sub DeviceDetailsUtil_WriteNimIfDifferent(ByRef destObj As String, ByRef srcObj As String)

        If destObj <> srcObj Then
            destObj = srcObj
        End If
    End Sub

    ' ******************************************************************************
    ' Function:  DeviceDetailsUtil_GetAllFrameChannelID()
    '   The channels are parsed into groups of 4. The channelNumber comes in 0 based, 
    '   and is turned into a "letter-number" string that is unique for each frame channel. 
    '   Each group of 4 channels gets a letter starting at "A", and each letter has a suffix of 1,2,3, or 4.
    ' </summary>
    ' <param name="channelNumber">Index of the Integer variable <c>channelNumber</c>. 
    '                             If there are 16 channels, the range will be 0-15</param>
    ' <returns>"letter-number" string of the channel group</returns>
    Public Function DeviceDetailsUtil_GetAllFrameChannelID(ByVal channelNumber As Integer) As String
        ' Each block of four channels shares a letter and gets a suffix from 1 to 4. Channel 0
        ' gives A1. Channel 5 gives 5 \ 4 = 1, so B, and 5 Mod 4 + 1 = 2, so B2. Channel 15 gives
        ' D4.
        Dim chanID As String = ""
        Dim groupChar As String = ""
        Dim groupNum As String = ""

        ' The letter is A shifted by the group index. Because \ and Mod truncate toward zero,
        ' channel -1 gives A0. Channels 104 and above run past Z into other characters.
        groupChar = CStr(Chr(CInt(Microsoft.VisualBasic.Asc("A"c)) + (channelNumber \ 4)))
        groupNum = ((channelNumber Mod 4) + 1).ToString
        chanID = groupChar & groupNum

        Return chanID

    End Function

    ' ********************************************************
    '  Restore factory defaults hardware setting support functions
    ' ********************************************************

    Friend Sub DeviceDetailsUtil_RestoreDeviceFactoryDefault(ByVal ParentForm As System.Windows.Forms.Form _
                                                             , ByVal deviceDataSource As NMIDevice)
        ' Starts as None, so any answer other than Yes leaves the device untouched.
        Dim result As DialogResult = DialogResult.None
        Dim messageText As String = ""

        ' The trailing spaces on each line are part of the text shown in the box.
        messageText &= "Restoring the Default Hardware Settings will reset this device,   "
        messageText &= System.Environment.NewLine
        messageText &= "disrupting network operations!   "
        messageText &= System.Environment.NewLine
        messageText &= System.Environment.NewLine
        messageText &= "Are you sure you want to continue?   "

        ' Button2, the No button in a YesNo box, is the default, so pressing Enter cancels instead
        ' of resetting.
        result = NetworkManagerMessageBox.ShowMB _
          (ParentForm, messageText, "Restore Default Hardware Settings", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        ' Only an explicit Yes reaches RestoreFactoryDefaults. deviceDataSource is not checked for
        ' Nothing, so a Nothing device throws only after the user confirms.
        If (result = DialogResult.Yes) Then
            deviceDataSource.RestoreFactoryDefaults()
        End If

    End Sub

#End Region

End Module
