Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Single-instance warning that a device cannot run at the current sample rate. It uses a separate
''' message for console cards in Y2My16 mode at 2X-mode rates.
''' </summary>
Class DeviceNotSampleRateCapableMessageBox
    ''' <summary>
    ''' Shared guard for both prompts: set when a box is shown and cleared by ExamineMB. While it is
    ''' set, neither prompt displays anything.
    ''' </summary>
    Private Shared displayed As Boolean = False

    Public Shared Function PromptUser(ByVal parent As Form,
                                      ByVal device As NMIDevice, _
                                      ByVal currentSampleRate As SampleRateUtil.SampleRateId) As DialogResult
        Dim result As DialogResult = DialogResult.Cancel
        Dim deviceType As DeviceTypeUtil.DeviceTypeId
        Dim deviceTypeDescription As String
        Dim messageString As String

        ' device must not be Nothing, because its TypeId and TypeDescription are read before the
        ' guard, even when no box will be shown.
        deviceType = device.TypeId
        deviceTypeDescription = device.TypeDescription

        ' The nested branches reduce to one rule. The Y2MY16 message is chosen only when the type
        ' is console card 0 or 1, Y2My16ModeFlag is set, and the rate maps to SAMPLE_RATE_MODE_2X.
        ' Every other case gets the standard message.
        If deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse _
           deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

            If device.Y2My16ModeFlag Then
                ' Example: console card 1 with the flag set, at a rate in 2X mode, gets the Y2MY16
                ' text. The same card at a rate in any other mode, or any other device type at any
                ' rate, gets the standard text.
                If SampleRateUtil.SampleRateUtil_GetSampleRateModeFromSampleRate(currentSampleRate) = SampleRateUtil.SampleRateModeId.SAMPLE_RATE_MODE_2X Then
                    ' Both message constants take the same two arguments, the type description and
                    ' the rate display string, so only the wording differs.
                    messageString = String.Format(MessageBoxConstants.Y2MY16DeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
                Else
                    messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
                End If
            Else
                messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
            End If
        Else
            messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
        End If

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            ' Caption, buttons and icon are always the standard ones, even when the Y2MY16 message
            ' was chosen.
            result = NetworkManagerMessageBox.ShowMB(parent, messageString, _
                                                             MessageBoxConstants.StandardDeviceNotSampleRateCapableCaption, _
                                                             MessageBoxConstants.StandardDeviceNotSampleRateCapableButtons, _
                                                             MessageBoxConstants.StandardDeviceNotSampleRateCapableIcon, _
                                                             MessageBoxDefaultButton.Button1, _
                                                             False, _
                                                             AddressOf ExamineMB)
        End If

        ' Cancel is returned when the guard skipped the box.
        Return result
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form,
                                      ByVal device As NMIDevice, _
                                      ByVal currentSampleRate As SampleRateUtil.SampleRateId)
        Dim deviceType As DeviceTypeUtil.DeviceTypeId
        Dim deviceTypeDescription As String
        Dim messageString As String

        deviceType = device.TypeId
        deviceTypeDescription = device.TypeDescription

        ' Same selection as in PromptUser. A change to the rule must be made in both places to
        ' keep the two prompts consistent.
        If deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse _
           deviceType = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

            If device.Y2My16ModeFlag Then
                If SampleRateUtil.SampleRateUtil_GetSampleRateModeFromSampleRate(currentSampleRate) = SampleRateUtil.SampleRateModeId.SAMPLE_RATE_MODE_2X Then
                    messageString = String.Format(MessageBoxConstants.Y2MY16DeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
                Else
                    messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
                End If
            Else
                messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
            End If
        Else
            messageString = String.Format(MessageBoxConstants.StandardDeviceNotSampleRateCapableMessage, deviceTypeDescription, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate))
        End If

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            NetworkManagerMessageBox.ShowMBAsync(parent, messageString, _
                                                         MessageBoxConstants.StandardDeviceNotSampleRateCapableCaption, _
                                                         MessageBoxConstants.StandardDeviceNotSampleRateCapableButtons, _
                                                         MessageBoxConstants.StandardDeviceNotSampleRateCapableIcon, _
                                                         MessageBoxDefaultButton.Button1, _
                                                         False, _
                                                         AddressOf ExamineMB)
        End If
    End Sub

    Public Shared Sub ExamineMB(ByVal mb As NetworkManagerMessageBox)
        ' Clearing the flag is all that happens on dismissal, so the next call can show the box
        ' again.
        displayed = False
    End Sub
End Class
