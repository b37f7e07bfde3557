Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Reports a communication error with one device, named by its DeviceLabel. It comes in a form that
''' returns the result and one that returns nothing.
''' </summary>
Class DeviceCommunicationErrorMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form,
                                      ByVal device As NMIDevice) As DialogResult
        ' The label fills {0}, and a Nothing device throws before any box is shown. There is no
        ' displayed flag, so errors from several devices each get their own box.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.DeviceCommunicationErrorMessage, device.DeviceLabel), _
                                                       MessageBoxConstants.DeviceCommunicationErrorCaption, _
                                                       MessageBoxConstants.DeviceCommunicationErrorButtons, _
                                                       MessageBoxConstants.DeviceCommunicationErrorIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, _
                                      ByVal device As NMIDevice)
        ' Identical text, but the user's answer is not reported back.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.DeviceCommunicationErrorMessage, device.DeviceLabel), _
                                                     MessageBoxConstants.DeviceCommunicationErrorCaption, _
                                                     MessageBoxConstants.DeviceCommunicationErrorButtons, _
                                                     MessageBoxConstants.DeviceCommunicationErrorIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
