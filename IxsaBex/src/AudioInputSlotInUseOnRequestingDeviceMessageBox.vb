Imports Pro64AnetNim

''' <summary>
''' Variant of the slot-in-use warning for a conflict on the requesting device itself. The caller
''' passes the channel text instead of a slot list.
''' </summary>
Class AudioInputSlotInUseOnRequestingDeviceMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form, _
                                      ByVal slot As Byte, _
                                      ByVal chanIdText As String) As DialogResult
        ' The slot shown is slot + 1, widened to Integer, so slot 16 displays as 17 and 255 as
        ' 256. chanIdText goes in unchanged as the second format argument.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceMessage, (slot + 1), chanIdText), _
                                                       MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceCaption, _
                                                       MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceButtons, _
                                                       MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, _
                                      ByVal slot As Byte, _
                                      ByVal chanIdText As String)
        ' Builds the same message as PromptUser, again with no duplicate guard. The result is not
        ' returned.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceMessage, (slot + 1), chanIdText), _
                                                     MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceCaption, _
                                                     MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceButtons, _
                                                     MessageBoxConstants.AudioInputSlotInUseOnRequestingDeviceIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
