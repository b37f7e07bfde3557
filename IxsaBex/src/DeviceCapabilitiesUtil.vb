''' <summary>
''' Decides, from a device's type id and for some types its current state, whether the device may be
''' configured and whether it may be edit-locked. Both functions return False for a Nothing device
''' and for any type not listed, so a new device type gets neither capability until a case is added
''' for it.
''' </summary>
Module DeviceCapabilitiesUtil
    '#################################################################################################################
    'NOTE: This module is intended to provide a central location for adding (or removing) device editing capabilities.
    Friend Function DeviceCapabilitiesUtil_isDeviceConfigurable(ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) _
                    As Boolean
        ' Starts False, so any path that sets nothing reports the device as not configurable.
        Dim deviceIsConfigurable As Boolean = False
        If (NIMDeviceData IsNot Nothing) = True Then
            ' The types in the first case are configurable with no check of their state.
            Select Case NIMDeviceData.TypeId
                'All NIM Devices basically boil down to this....
                Case DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, _
                     DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, _
                     DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0, _
                     DeviceTypeId.DEVICE_TYPE_MIC_IN_0, _
                     DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, _
                     DeviceTypeId.DEVICE_TYPE_MERGER_0, _
                     DeviceTypeId.DEVICE_TYPE_MERGER_1, _
                     DeviceTypeId.DEVICE_TYPE_ASI_0, _
                     DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0, _
                     DeviceTypeId.DEVICE_TYPE_ALLFRAME_0
                    ' The same type may still be refused edit-lock by the function below; for
                    ' example, a converter is configurable but not edit-lockable.
                    deviceIsConfigurable = True

                Case DeviceTypeId.DEVICE_TYPE_CHIPSET_0, _
                     DeviceTypeId.DEVICE_TYPE_MIXER_0
                    'NOTE: This is a special case...
                    'ProEncoder can be seen in TWO different ways --- when it's offline & online:
                    ' When it's OFFLINE, it is the SAME type of configurable control as a Console Card
                    '  insamuch as it doesn't have a real Device ID or Serial Number... it's based upon
                    '  the enclosure Device ID & Serial Number partially such that the Encoder's "OID" is
                    '  usually the device type, it's slot number, and a NIM-based sequence number (in that order)
                    ' When it's ONLINE, it is essentially like ANY OTHER NIM device
                    If NIMDeviceData.NmiState <> Pro64ANetNim.DataInterface.NetworkManager.NMIBase.NMI_STATE_OFFLINE Then
                        ' These two types count as configurable only when NmiState is anything
                        ' other than NMI_STATE_OFFLINE.
                        deviceIsConfigurable = True
                    End If

                Case DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, _
                     DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1
                    'NOTE: Console Cards are different because if they're actively being used, you would NOT
                    '  really want to be able to configure the console itself...
                    'NOTE: If NIMDeviceData.Y2SwitchBypassFlag = False, then device is in use...
                    If NIMDeviceData.Y2SwitchBypassFlag = True Then
                        ' A console card is configurable only while Y2SwitchBypassFlag is True.
                        deviceIsConfigurable = True
                    End If

                ' Unlisted types, including any new type id, fall through here and stay not
                ' configurable.
                Case Else
                    'Nothing to do...
            End Select
        End If
        Return deviceIsConfigurable
    End Function

    '#################################################################################################################
    Friend Function DeviceCapabilitiesUtil_isDeviceEditLockCapable _
                        (ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) _
                    As Boolean
        Dim deviceIsEditLockable As Boolean = False
        If (NIMDeviceData IsNot Nothing) = True Then
            Select Case NIMDeviceData.TypeId
                ' Unlike the configurable check, this one ignores device state: the four listed
                ' types are edit-lockable whether online or offline, while the converters and
                ' every other type are not.
                Case DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, _
                     DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, _
                     DeviceTypeId.DEVICE_TYPE_CHIPSET_0, _
                     DeviceTypeId.DEVICE_TYPE_MIXER_0
                    'NOTE: This is a SPECIAL CASE...
                    'ProEncoder & ProMixer -- these can be seen in TWO different ways -- when they are
                    '  OFFLINE versus ONLINE...
                    'Depending on which of these states at a given time determines if, and how, they can
                    '  be edit-locked...
                    deviceIsEditLockable = True
                Case Else
                    'Nothing to do, no change...
            End Select
        End If
        Return deviceIsEditLockable
    End Function

End Module
