Module DeviceTypeUtil

    ''' <summary>
    ''' Display names and colours keyed by DeviceTypeId. Both dictionaries stay empty until
    ''' deviceTypeUtil_Init runs, so any lookup made earlier misses and logs an error.
    ''' </summary>
    Private deviceTypeStringDictionary As New Dictionary(Of DeviceTypeUtil.DeviceTypeId, String)
    Private deviceTypeColorDictionary As New Dictionary(Of DeviceTypeUtil.DeviceTypeId, Color)

    ''' <summary>
    ''' Fills both dictionaries with one entry for every DeviceTypeId member, including
    ''' MAX_DEVICE_TYPE and DEVICE_TYPE_UNDEFINED. Dictionary.Add throws ArgumentException on a
    ''' duplicate key, so a second call fails at its first Add. It must run exactly once, before the
    ''' lookup functions are used.
    ''' </summary>
    Friend Sub deviceTypeUtil_Init()
        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0, "AllFrame")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0, Color.SeaGreen)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, Color.Bisque)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0, "6488")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0, Color.Cornsilk)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, "6416o")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, Color.YellowGreen)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ASI_0, "ASI")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ASI_0, Color.BurlyWood)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, "6416Y2")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, Color.DarkOrchid)

        ' The two console-card types share the DarkOrchid colour. Only the keys must be unique,
        ' not the values.
        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1, "6416Y2R")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1, Color.DarkOrchid)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, "6416dio")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, Color.DeepPink)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CHIPSET_0, "Garvavik ChipSet")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CHIPSET_0, Color.Purple)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0, "MH10")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0, Color.DarkOliveGreen)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1, "MH10f")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1, Color.Aquamarine)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0, "6416m")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0, Color.Chocolate)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0, "RCI")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0, Color.MediumBlue)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIXER_0, "")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIXER_0, Color.Tomato)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_UNDEFINED, "")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_UNDEFINED, Color.Transparent)

        deviceTypeStringDictionary.Add(DeviceTypeUtil.DeviceTypeId.MAX_DEVICE_TYPE, "")
        deviceTypeColorDictionary.Add(DeviceTypeUtil.DeviceTypeId.MAX_DEVICE_TYPE, Color.Transparent)


    End Sub

    ''' <summary>
    ''' Members without explicit values count up from 0, so DEVICE_TYPE_ALLFRAME_0 is 13 and
    ''' MAX_DEVICE_TYPE is 14, one past the last real type. DEVICE_TYPE_UNDEFINED is fixed at 255.
    ''' The order of entries in deviceTypeUtil_Init has no effect on these numbers.
    ''' </summary>
    Friend Enum DeviceTypeId As Integer
        DEVICE_TYPE_ANALOG_IN_0 = 0
        DEVICE_TYPE_ANALOG_OUT_0
        DEVICE_TYPE_MERGER_0
        DEVICE_TYPE_ANALOG_IN_OUT_0
        DEVICE_TYPE_MIC_IN_0
        DEVICE_TYPE_DIGITAL_IN_OUT_0
        DEVICE_TYPE_CHIPSET_0
        DEVICE_TYPE_MIXER_0
        DEVICE_TYPE_ASI_0
        DEVICE_TYPE_CONSOLE_CARD_0
        DEVICE_TYPE_MERGER_1
        DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0
        DEVICE_TYPE_CONSOLE_CARD_1
        DEVICE_TYPE_ALLFRAME_0
        MAX_DEVICE_TYPE
        DEVICE_TYPE_UNDEFINED = 255
    End Enum


    ''' <summary>
    ''' Looks up the display name for a type. On a miss, TryGetValue replaces the String.Empty
    ''' initial value with Nothing, so the caller receives Nothing and an error is logged. For
    ''' example, a value of 20 logs a message ending in 20.
    ''' </summary>
    Friend Function GetDeviceTypeDisplayStringFromID(ByVal deviceId As DeviceTypeUtil.DeviceTypeId) As String
        Dim returnString As String = String.Empty
        If deviceTypeStringDictionary.TryGetValue(deviceId, returnString) = False Then
            ' CType to UInteger puts the numeric value in the log, not the member name.
            Dim debugStr As String = "Device Type String Invalid Dictionary Key: " & CType(deviceId, UInteger).ToString
            IxsaBex.EventLogUtil.EventLogUtil_WriteToLog(IxsaBex.EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, debugStr)
        End If

        Return returnString
    End Function


    ''' <summary>
    ''' Looks up the colour the same way. On a miss, TryGetValue writes the default Color, which is
    ''' Color.Empty rather than the Color.Transparent set just above, and the key's number is logged
    ''' as an error.
    ''' </summary>
    Friend Function GetDeviceTypeColorFromID(ByVal deviceId As DeviceTypeUtil.DeviceTypeId) As Color
        Dim returnColor As Color = Color.Transparent
        If deviceTypeColorDictionary.TryGetValue(deviceId, returnColor) = False Then
            Dim debugStr As String = "Device Type Color Invalid Dictionary Key: " & CType(deviceId, UInteger).ToString
            IxsaBex.EventLogUtil.EventLogUtil_WriteToLog(IxsaBex.EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, debugStr)
        End If

        Return returnColor
    End Function


End Module
