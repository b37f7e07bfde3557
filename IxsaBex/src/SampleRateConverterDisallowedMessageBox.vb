''' <summary>
''' Shows the SampleRateConverterDisallowed warning for one channel. There is no duplicate guard.
''' </summary>
Class SampleRateConverterDisallowedMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form, ByVal chanIdString As String) As DialogResult
        ' chanIdString fills the only format argument unchanged; unlike the slot boxes, no number
        ' is adjusted. A Nothing string is formatted as empty, so the message then shows no
        ' channel text.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.SampleRateConverterDisallowedMessage, chanIdString), _
                                                       MessageBoxConstants.SampleRateConverterDisallowedCaption, _
                                                       MessageBoxConstants.SampleRateConverterDisallowedButtons, _
                                                       MessageBoxConstants.SampleRateConverterDisallowedIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, ByVal chanIdString As String)
        ' Same text as PromptUser. The caller gets no result back.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.SampleRateConverterDisallowedMessage, chanIdString), _
                                                     MessageBoxConstants.SampleRateConverterDisallowedCaption, _
                                                     MessageBoxConstants.SampleRateConverterDisallowedButtons, _
                                                     MessageBoxConstants.SampleRateConverterDisallowedIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
