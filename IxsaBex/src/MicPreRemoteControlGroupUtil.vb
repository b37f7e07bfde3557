''' <summary>
''' Translates between the remote control group combo boxes of the device windows and the group id
''' a device holds in RemoteCtrlGroup. The boxes list "Control Group 1" to "Control Group 4" at
''' indexes 0 to 3 and "Control Group Off" at index 4.
''' </summary>
Module MicPreRemoteControlGroupUtil

    ''' <summary>
    ''' Same numbering as Pro64ANetUtil.RemoteCtrlGroupId, so values pass to and from the device
    ''' unchanged. REMOTE_CONTROL_GROUP_NONE and above are no group a device can be given; callers
    ''' neither prompt nor write for them.
    ''' </summary>
    Friend Enum MicPreRemoteControlGroupID As Integer
        REMOTE_CONTROL_GROUP_OFF = 0
        REMOTE_CONTROL_GROUP_1
        REMOTE_CONTROL_GROUP_2
        REMOTE_CONTROL_GROUP_3
        REMOTE_CONTROL_GROUP_4
        REMOTE_CONTROL_GROUP_NONE
    End Enum

    ''' <summary>
    ''' Count of group ids a device can be given (OFF and groups 1 to 4).
    ''' </summary>
    Friend Const NumOfMicPreRemoteControlGroupIDs As Integer = MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_NONE

    ''' <summary>
    ''' Combo index of "Control Group Off", the entry after the four groups.
    ''' </summary>
    Private Const CONTROL_GROUP_OFF_INDEX As Integer = 4

    ''' <summary>
    ''' Turns a combo index into a group id. Indexes 0 to 3 give groups 1 to 4. The "Off" entry
    ''' gives REMOTE_CONTROL_GROUP_OFF for the mic pre, the only type whose window shows it for the
    ''' off state; for other types, and for no selection (-1), the result is
    ''' REMOTE_CONTROL_GROUP_NONE.
    ''' </summary>
    Friend Function MicPreRemoteControlGroupUtil_GetRemoteControlGroupIdFromSelectedIndex(ByVal deviceType As DeviceTypeUtil.DeviceTypeId, _
                                                                                         ByVal selectedIndex As Integer) As MicPreRemoteControlGroupID
        Dim groupId As MicPreRemoteControlGroupID = MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_NONE

        If selectedIndex >= 0 AndAlso selectedIndex < CONTROL_GROUP_OFF_INDEX Then
            groupId = CType(selectedIndex + 1, MicPreRemoteControlGroupID)
        ElseIf selectedIndex = CONTROL_GROUP_OFF_INDEX AndAlso _
               deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0 Then
            groupId = MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_OFF
        End If

        Return groupId
    End Function

    ''' <summary>
    ''' Text for the network overview's control group column. Only the types that take part in
    ''' remote control groups (mic pre, Y2 card with mic control, RCI, AllFrame) show one: "Group 1"
    ''' to "Group 4", or "Off" for a mic pre outside any group. Every other case gives an empty
    ''' string.
    ''' </summary>
    Friend Function MicPreRemoteControlGroupUtil_GetRemoteGroupDisplayText(ByVal deviceType As DeviceTypeUtil.DeviceTypeId, _
                                                                          ByVal groupId As MicPreRemoteControlGroupID) As String
        Dim displayText As String = ""

        Select Case deviceType
            Case DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0, _
                 DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1, _
                 DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0, _
                 DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0
                If groupId >= MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_1 AndAlso _
                   groupId <= MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_4 Then
                    displayText = "Group " & CInt(groupId).ToString
                ElseIf deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0 Then
                    displayText = "Off"
                End If
        End Select

        Return displayText
    End Function

End Module
