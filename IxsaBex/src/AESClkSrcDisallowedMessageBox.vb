Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Shows the AESClkSrcDisallowed warning using only fixed constants, so every call produces
''' identical text.
''' </summary>
Class AESClkSrcDisallowedMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form, ByVal device As NMIDevice) As DialogResult
        ' Nothing is formatted into the message and no displayed flag is kept, so repeated calls
        ' open repeated boxes. The result goes back to the caller.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.AESClkSrcDisallowedMessage, _
                                                       MessageBoxConstants.AESClkSrcDisallowedCaption, _
                                                       MessageBoxConstants.AESClkSrcDisallowedButtons, _
                                                       MessageBoxConstants.AESClkSrcDisallowedIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, ByVal device As NMIDevice)
        ' Same text as PromptUser, but with no callback and no returned result, so the caller
        ' cannot react to the user's answer.
        NetworkManagerMessageBox.ShowMBAsync(parent, MessageBoxConstants.AESClkSrcDisallowedMessage, _
                                                     MessageBoxConstants.AESClkSrcDisallowedCaption, _
                                                     MessageBoxConstants.AESClkSrcDisallowedButtons, _
                                                     MessageBoxConstants.AESClkSrcDisallowedIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
