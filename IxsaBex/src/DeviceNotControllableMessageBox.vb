Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Tells the user a device cannot be controlled, naming it by its label. There is no duplicate
''' guard, so each call opens a box.
''' </summary>
Class DeviceNotControllableMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form,
                                      ByVal device As NMIDevice) As DialogResult
        ' device.DeviceLabel is the only format argument and fills {0}. device must not be
        ' Nothing, since its label is read before the box is shown.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.DeviceNotControllableMessage, device.DeviceLabel), _
                                                       MessageBoxConstants.DeviceNotControllableCaption, _
                                                       MessageBoxConstants.DeviceNotControllableButtons, _
                                                       MessageBoxConstants.DeviceNotControllableIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, _
                                      ByVal device As NMIDevice)
        ' Same text as PromptUser. The result is not returned to the caller.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.DeviceNotControllableMessage, device.DeviceLabel), _
                                                     MessageBoxConstants.DeviceNotControllableCaption, _
                                                     MessageBoxConstants.DeviceNotControllableButtons, _
                                                     MessageBoxConstants.DeviceNotControllableIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
