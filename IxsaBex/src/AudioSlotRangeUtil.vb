Module AudioSlotRangeUtil

    ''' <summary>
    ''' Shows a range only when the device has at least one audio channel and a type id below 14,
    ''' and is none of the three excluded kinds; zero or negative channel totals always yield False.
    ''' </summary>
    Private Function AudioSlotRangeUtil_IsDisplayLegal(ByVal deviceType As DeviceTypeUtil.DeviceTypeId, _
                                                       ByVal audioChannelTotal As Integer) As Boolean
        Dim isLegal As Boolean = False

        ' Display for all audio-capable devices except control surface, spigot, and RCI.
        If audioChannelTotal > 0 AndAlso _
            deviceType < 14 AndAlso _
            (deviceType <> DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_UNDEFINED And _
            deviceType <> DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 And _
            deviceType <> DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) Then

            isLegal = True

        End If

        Return isLegal

    End Function


    ''' <summary>
    ''' Turns a zero-based base slot and a channel count into one-based display text, relying on the
    ''' check above to decide whether any text is produced.
    ''' </summary>
    Friend Function AudioSlotRangeUtil_GetAudioSlotRangeDisplayText(ByVal deviceType As DeviceTypeUtil.DeviceTypeId, _
                                                                    ByVal audioChannelTotal As Integer, _
                                                                    ByVal audioBaseSlot As Integer) As String
        Dim rangeDisplayText As String = ""

        If AudioSlotRangeUtil_IsDisplayLegal(deviceType, audioChannelTotal) = True Then

            ' A base slot of 64 or more is treated as ganged, so no range arithmetic or overflow
            ' check is done for it.
            If audioBaseSlot < 64 Then
                ' Non-ganged device

                If audioBaseSlot + audioChannelTotal <= 64 Then
                    ' Normal addition by 1 for display.

                    If audioChannelTotal > 1 Then
                        ' Monitoring more than one audio channel, display range.

                        Dim loValue As Integer = audioBaseSlot + 1
                        ' Example: base 10 with 4 channels gives "11-14"; base 60 with 4 gives
                        ' "61-64", while base 61 with 4 sums to 65 and yields "Error".
                        Dim hiValue As Integer = audioBaseSlot + audioChannelTotal

                        rangeDisplayText = loValue.ToString & "-" & hiValue.ToString

                    Else
                        ' Monitoring one audio channel, display one value.

                        rangeDisplayText = (audioBaseSlot + 1).ToString

                    End If

                Else
                    ' Too high, got an error. Should not ever happen after gangover, since base and total
                    ' can be set independently in the GUI (device range inspector). Happens? Display text error.

                    rangeDisplayText = "Error"

                End If

            Else
                ' Ganged device, assume single address (matrixed audio).

                rangeDisplayText = "Matrixed"

            End If

        Else
            ' Display for control surface, RCI, and spigot - leave the field blank by defaulting to "", i.e. do nothing.
        End If

        ' Stays empty when the device fails the check, so callers see a blank field rather than a
        ' range.
        Return rangeDisplayText

    End Function

End Module
