Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Warns that an audio input slot is already taken, naming the source device and channel read from
''' the slot list.
''' </summary>
Class AudioInputSlotInUseMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form, _
                                      ByVal slot As Byte, _
                                      ByVal slotList As NMIAudioSlotInfoList) As DialogResult
        ' slot is a zero-based index into slotList but is shown one-based, so slot 0 displays as
        ' 1. Adding the Integer literal widens the Byte to Integer, so slot 255 shows 256 without
        ' overflow. The list lookups run before the box appears, so an exception from them means
        ' no box is shown.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.AudioInputSlotInUseMessage, (slot + 1), slotList(slot).SourceDevice.LocationDeviceLabel, slotList(slot).SourceChannel.IdText), _
                                                       MessageBoxConstants.AudioInputSlotInUseCaption, _
                                                       MessageBoxConstants.AudioInputSlotInUseButtons, _
                                                       MessageBoxConstants.AudioInputSlotInUseIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, _
                                      ByVal slot As Byte, _
                                      ByVal slotList As NMIAudioSlotInfoList)
        ' Builds exactly the same text as PromptUser; only the result is not returned.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.AudioInputSlotInUseMessage, (slot + 1), slotList(slot).SourceDevice.LocationDeviceLabel, slotList(slot).SourceChannel.IdText), _
                                                     MessageBoxConstants.AudioInputSlotInUseCaption, _
                                                     MessageBoxConstants.AudioInputSlotInUseButtons, _
                                                     MessageBoxConstants.AudioInputSlotInUseIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
