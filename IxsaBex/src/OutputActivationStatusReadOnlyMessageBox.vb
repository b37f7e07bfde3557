''' <summary>
''' Shows the output-activation read-only notice for a device type, in a form that returns the
''' result and one that returns nothing. There is no duplicate guard.
''' </summary>
Class OutputActivationStatusReadOnlyMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form,
                                      ByVal deviceType As String) As DialogResult
        ' deviceType is the only format argument, so it fills {0}. For deviceType "ABC" that
        ' position reads ABC, and a Nothing string is formatted as empty.
        Return NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.OutputActivationStatusReadOnlyMessage, deviceType), _
                                                       MessageBoxConstants.OutputActivationStatusReadOnlyCaption, _
                                                       MessageBoxConstants.OutputActivationStatusReadOnlyButtons, _
                                                       MessageBoxConstants.OutputActivationStatusReadOnlyIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function
    Public Shared Sub PromptUserAsync(ByVal parent As Form,
                                      ByVal deviceType As String)
        ' Builds the same text as PromptUser. The result is discarded here.
        NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.OutputActivationStatusReadOnlyMessage, deviceType), _
                                                     MessageBoxConstants.OutputActivationStatusReadOnlyCaption, _
                                                     MessageBoxConstants.OutputActivationStatusReadOnlyButtons, _
                                                     MessageBoxConstants.OutputActivationStatusReadOnlyIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
