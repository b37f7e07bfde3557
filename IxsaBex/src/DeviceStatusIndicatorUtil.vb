Imports Pro64AnetNim.DataInterface

Module DeviceStatusIndicatorUtil

    ''' <summary>
    ''' Bit flags that getDeviceStatusByte adds into one status byte. Each flag is a distinct power
    ''' of two and is added at most once, so the sum equals a bitwise Or and stays between 0 and
    ''' &amp;H3F. NOTFUNCTIONAL is zero, so it carries no bit of its own; it only means the
    ''' FUNCTIONAL bit is absent.
    ''' </summary>
    Private Enum StatusDisplayBitId As Byte
        NOTFUNCTIONAL = &H0
        FUNCTIONAL = &H1
        LOCKED = &H2
        BEACONING = &H4
        NOTCONFIGURABLE = &H8
        SOFTSTANDBY = &H10
        HARDSTANDBY = &H20
    End Enum

    ''' <summary>
    ''' Codes for the control/clock master pair. The control flag adds 2 and the clock flag adds 1,
    ''' so a device that is both masters gives 3 (CTL_CLK) and a device that is neither gives 0.
    ''' </summary>
    Private Enum CtrlClkMstrDisplayID As Byte
        ControlClockMasterDisplay_NOTCTL_NOTCLK = 0
        ControlClockMasterDisplay_NOTCTL_CLK = 1
        ControlClockMasterDisplay_CTL_NOTCLK = 2
        ControlClockMasterDisplay_CTL_CLK = 3
    End Enum


    ''' <summary>
    ''' Builds the status byte from the device's flags and its configurability.
    ''' forceDeviceFunctionalFlag sets FUNCTIONAL even when DeviceFunctionalFlag is False. Every
    ''' Select in this module matches only bytes that include FUNCTIONAL, so a byte without it
    ''' always lands in Case Else. NIMDeviceData must not be Nothing, and every caller here checks
    ''' that before calling.
    ''' </summary>
    Private Function getDeviceStatusByte(ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal forceDeviceFunctionalFlag As Boolean) As Byte
        Dim resultByte As Byte = 0

        ' Or evaluates both operands, and either one being True sets the FUNCTIONAL bit.
        If (forceDeviceFunctionalFlag Or NIMDeviceData.DeviceFunctionalFlag) Then
            resultByte = resultByte + StatusDisplayBitId.FUNCTIONAL
        End If
        If (NIMDeviceData.EditLockFlag) Then
            resultByte = resultByte + StatusDisplayBitId.LOCKED
        End If
        If (NIMDeviceData.BeaconModeFlag) Then
            resultByte = resultByte + StatusDisplayBitId.BEACONING
        End If
        ' The bit is set when the device is not configurable, so a plain active configurable
        ' device adds nothing here.
        If Not DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(NIMDeviceData) Then
            resultByte = resultByte + StatusDisplayBitId.NOTCONFIGURABLE
        End If
        ' Soft and hard standby are independent bits. With both set, a functional device gives 1 +
        ' &H10 + &H20 = &H31 (49).
        If (NIMDeviceData.StandbySoftFlag) Then
            resultByte = resultByte + StatusDisplayBitId.SOFTSTANDBY
        End If
        If (NIMDeviceData.StandbyHardFlag) Then
            resultByte = resultByte + StatusDisplayBitId.HARDSTANDBY
        End If

        Return resultByte

    End Function

    ''' <summary>
    ''' Returns the icon for one device in the network overview. Unlike
    ''' DeviceStatusIndicatorUtil_DisplayStatusIndicator, it has cases for the standby combinations
    ''' and does not clear the standby bits for ALLFRAME devices. A Nothing device, or any byte that
    ''' has no case, yields Alert_icon.
    ''' </summary>
    Friend Function DeviceStatusIndicatorUtil_GetNetworkOverviewStatusIndicator(ByVal NIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface, ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) As Drawing.Image
        Dim resultByte As Byte = CType(0, Byte)
        ' This default is what comes back when NIMDeviceData is Nothing.
        Dim statusImage As System.Drawing.Image = My.Resources.Alert_icon
        If (Not IsNothing(NIMDeviceData)) Then

            Dim forceDeviceFunctionalFlag As Boolean = False
            If (Not IsNothing(NIMNetworkManagerInterfaceData)) Then
                ' In host or network simulation mode the device counts as functional whatever its
                ' own DeviceFunctionalFlag says. With no interface object the flag stays False,
                ' and the device's own flag decides.
                forceDeviceFunctionalFlag = (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_SUPERVISOR_MODE) Or (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE)
            End If
            resultByte = getDeviceStatusByte(NIMDeviceData, forceDeviceFunctionalFlag)


            ' The Select matches the whole byte, not single bits, so any combination without a
            ' case falls to Alert_icon. For example, functional + locked + beaconing gives 1 + 2 +
            ' 4 = 7 and selects ANet_status_lock. Adding not-configurable gives 15, which has no
            ' case.
            Select Case resultByte
                Case (StatusDisplayBitId.FUNCTIONAL)
                    statusImage = My.Resources.ANet_Active
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.LOCKED)
                    statusImage = My.Resources.ANet_lock
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING)
                    statusImage = My.Resources.ANet_Status_icon
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.LOCKED)
                    statusImage = My.Resources.ANet_status_lock
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.NOTCONFIGURABLE)
                    statusImage = My.Resources.ANet_Caution_icon
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.NOTCONFIGURABLE)
                    statusImage = My.Resources.ANet_CautionandStatus_icon
                    Exit Select
                ' The standby cases include no LOCKED or NOTCONFIGURABLE bit. So a locked device
                ' in soft standby, 1 + 2 + &H10 = 19, gets Alert_icon.
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY)
                    statusImage = My.Resources.standby
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY)
                    statusImage = My.Resources.hardstandby
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.HARDSTANDBY)
                    statusImage = My.Resources.standby_lock
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.BEACONING)
                    statusImage = My.Resources.standby_beacon
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY + StatusDisplayBitId.BEACONING)
                    statusImage = My.Resources.hardstandby_beacon
                    Exit Select
                Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.BEACONING)
                    statusImage = My.Resources.standby_lock_beacon
                    Exit Select
                Case Else


                    statusImage = My.Resources.Alert_icon
            End Select
        End If

        Return statusImage
    End Function

    ''' <summary>
    ''' Displays the corresponding edit lock and beacon mode 
    ''' </summary>
    ''' <param name="toolstripStatusLabel">The ToolStripStatusLabel to display the appropriate image into</param>
    ''' <param name="NIMNetworkManagerInterfaceData">The NetworkManagerInterface data object for a certain Pod Child device</param>
    ''' <param name="NIMDeviceData">The Nim Device data object for a certain Pod Child device</param>
    ''' <remarks></remarks>
    Friend Sub DeviceStatusIndicatorUtil_DisplayStatusIndicator(ByVal toolstripStatusLabel As System.Windows.Forms.ToolStripStatusLabel, ByVal NIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface, ByRef NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        ' resultByte stays 0 when NIMDeviceData is Nothing. That selects Alert_icon and gives the
        ' tooltip "Unknown" below.
        Dim resultByte As Byte = 0

        If (Not IsNothing(NIMDeviceData)) Then

            Dim forceDeviceFunctionalFlag As Boolean = False
            If (Not IsNothing(NIMNetworkManagerInterfaceData)) Then
                forceDeviceFunctionalFlag = (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_SUPERVISOR_MODE) Or (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE)
            End If
            resultByte = getDeviceStatusByte(NIMDeviceData, forceDeviceFunctionalFlag)

            ' For ALLFRAME devices both standby bits are cleared before the icon and tooltip are
            ' chosen. For example, functional plus soft standby is 1 + &H10 = 17, and 17 And Not
            ' &H30 = 1, which shows as Active. The comparison uses Pro64ANetUtil.DeviceTypeId, not
            ' this project's DeviceTypeUtil.DeviceTypeId.
            If (NIMDeviceData.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                resultByte = resultByte And (Not (StatusDisplayBitId.SOFTSTANDBY Or StatusDisplayBitId.HARDSTANDBY))
            End If
        End If

        ' This Select has no standby cases, so any standby byte that survives the mask shows
        ' Alert_icon. The tooltip set below still names the standby state.
        Select Case CType(resultByte, StatusDisplayBitId)
            Case (StatusDisplayBitId.FUNCTIONAL)
                toolstripStatusLabel.Image = My.Resources.ANet_Active
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.LOCKED)
                toolstripStatusLabel.Image = My.Resources.ANet_lock
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING)
                toolstripStatusLabel.Image = My.Resources.ANet_Status_icon
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.LOCKED)
                toolstripStatusLabel.Image = My.Resources.ANet_status_lock
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.NOTCONFIGURABLE)
                toolstripStatusLabel.Image = My.Resources.ANet_Caution_icon
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.NOTCONFIGURABLE)
                toolstripStatusLabel.Image = My.Resources.ANet_CautionandStatus_icon
                Exit Select
            Case Else

                toolstripStatusLabel.Image = My.Resources.Alert_icon
        End Select


        ' The tooltip comes from the same, possibly masked, byte as the image, so both describe
        ' one state.
        toolstripStatusLabel.ToolTipText = DeviceStatusIndicatorUtil_GetAssociatedToolTipText(resultByte)

    End Sub


    ''' <summary>
    ''' Sets the control-master and clock-master images from the device's two flags. Both image
    ''' arguments are ByRef and receive either the matching resource or Nothing, so a device that is
    ''' neither master clears both. When NIMDeviceData is Nothing, neither argument is assigned. Any
    ''' exception is posted through NetworkManagerCatchHandlerUtil and is not passed on to the
    ''' caller.
    ''' </summary>
    Friend Sub DeviceStatusIndicatorUtil_ControlClockMasterStatusIndicator(ByRef CtrlMstrImageWindow As System.Drawing.Image, ByRef ClkMstrImageWindow As System.Drawing.Image, ByRef NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        Try


            If (Not IsNothing(NIMDeviceData)) Then

                Dim resultByte As Byte = 0
                If (NIMDeviceData.CtrlMasterFlag) Then
                    resultByte = resultByte + CtrlClkMstrDisplayID.ControlClockMasterDisplay_CTL_NOTCLK
                End If
                If (NIMDeviceData.ClkMasterFlag) Then
                    resultByte = resultByte + CtrlClkMstrDisplayID.ControlClockMasterDisplay_NOTCTL_CLK
                End If
                Select Case CType(resultByte, CtrlClkMstrDisplayID)
                    Case CtrlClkMstrDisplayID.ControlClockMasterDisplay_NOTCTL_CLK
                        ClkMstrImageWindow = My.Resources.Device_StatusBar_Clock_Master
                        CtrlMstrImageWindow = Nothing
                        Exit Select
                    Case CtrlClkMstrDisplayID.ControlClockMasterDisplay_CTL_NOTCLK
                        ClkMstrImageWindow = Nothing
                        CtrlMstrImageWindow = My.Resources.Device_StatusBar_Control_Master
                        Exit Select
                    Case CtrlClkMstrDisplayID.ControlClockMasterDisplay_CTL_CLK
                        ClkMstrImageWindow = My.Resources.Device_StatusBar_Clock_Master
                        CtrlMstrImageWindow = My.Resources.Device_StatusBar_Control_Master
                        Exit Select
                    Case Else
                        ClkMstrImageWindow = Nothing
                        CtrlMstrImageWindow = Nothing
                End Select
            End If
        Catch ex As Exception
            ' The exception is reported as an unhandled exception at verbose brevity, and the
            ' method then returns normally.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Gets the status indicator string for the given resultBytes
    ''' Purely for the purposes of setting tooltip text
    ''' </summary>
    ''' <param name="resultByte">The result byte containing status indicator bit values required to display the corresponding status indicator display image.</param>
    ''' <remarks></remarks>
    Private Function DeviceStatusIndicatorUtil_GetAssociatedToolTipText(ByVal resultByte As Byte) As String

        Dim Statusstring As String = "Not Functional"
        ' The cases here mirror, one for one, the icon cases of
        ' DeviceStatusIndicatorUtil_GetNetworkOverviewStatusIndicator, so each overview icon has a
        ' matching text. Any byte without FUNCTIONAL, such as 0, gives "Unknown".
        Select Case CType(resultByte, StatusDisplayBitId)
            Case (StatusDisplayBitId.FUNCTIONAL)
                Statusstring = "Active"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.LOCKED)
                Statusstring = "Active, Locked"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING)
                Statusstring = "Active, ID On"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.LOCKED)
                Statusstring = "Active, Locked, ID On"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.NOTCONFIGURABLE)
                Statusstring = "Active, Not Controllable"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.BEACONING + StatusDisplayBitId.NOTCONFIGURABLE)
                Statusstring = "Active, ID On, Not Controllable"
                Exit Select
            ' The standby texts leave out "Active", even though the byte they match includes the
            ' FUNCTIONAL bit.
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY)
                Statusstring = "Software Standby"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY)
                Statusstring = "Hardware Standby"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.HARDSTANDBY)
                Statusstring = "Hardware AND Software Standby"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.BEACONING)
                Statusstring = "Software Standby, ID On"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY + StatusDisplayBitId.BEACONING)
                Statusstring = "Hardware Standby, ID On"
                Exit Select
            Case (StatusDisplayBitId.FUNCTIONAL + StatusDisplayBitId.HARDSTANDBY + StatusDisplayBitId.SOFTSTANDBY + StatusDisplayBitId.BEACONING)
                Statusstring = "Hardware AND Software Standby, ID On"
                Exit Select
            Case Else
                Statusstring = "Unknown"
        End Select


        Return Statusstring
    End Function


    ''' <summary>
    ''' Gets the status indicator string for the given resultBytes
    ''' Purely for the purposes of setting tooltip text
    ''' </summary>
    ''' <param name="NIMNetworkManagerInterfaceData">The NetworkManagerInterface data object for a certain Pod Child device</param>
    ''' <param name="NIMDeviceData">The Nim Device data object for a certain Pod Child device</param>
    ''' <remarks></remarks>
    Friend Function DeviceStatusIndicatorUtil_GetAssociatedToolTipText(ByVal NIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface, ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) As String
        ' Computes the status byte the same way as the overview icon, without the ALLFRAME standby
        ' mask, and returns its text. "Not Functional" is returned only when NIMDeviceData is
        ' Nothing. A device that is present but not functional gives "Unknown".
        Dim resultByte As Byte = CType(0, Byte)
        Dim Statusstring As String = "Not Functional"

        If (Not IsNothing(NIMDeviceData)) Then


            Dim forceDeviceFunctionalFlag As Boolean = False
            If (Not IsNothing(NIMNetworkManagerInterfaceData)) Then
                forceDeviceFunctionalFlag = (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_SUPERVISOR_MODE) Or (NIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE)
            End If
            resultByte = getDeviceStatusByte(NIMDeviceData, forceDeviceFunctionalFlag)

            ' This call resolves to the private Byte overload because of its argument type.
            Statusstring = DeviceStatusIndicatorUtil_GetAssociatedToolTipText(resultByte)
        End If

        Return Statusstring

    End Function


End Module
