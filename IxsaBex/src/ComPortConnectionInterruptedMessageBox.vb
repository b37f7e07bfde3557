''' <summary>
''' Connection-interrupted notice in a form that returns the result and a form that returns nothing.
''' Both use identical constants and neither keeps a displayed flag, so two calls produce two boxes.
''' </summary>
Class ComPortConnectionInterruptedMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' Returns the result of the modal box to the caller.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.ComPortConnectionInterruptedMessage, _
                                                       MessageBoxConstants.ComPortConnectionInterruptedCaption, _
                                                       MessageBoxConstants.ComPortConnectionInterruptedButtons, _
                                                       MessageBoxConstants.ComPortConnectionInterruptedIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form)
        ' Passes no callback and returns nothing, so the caller cannot learn which button the user
        ' pressed.
        NetworkManagerMessageBox.ShowMBAsync(parent, MessageBoxConstants.ComPortConnectionInterruptedMessage, _
                                                     MessageBoxConstants.ComPortConnectionInterruptedCaption, _
                                                     MessageBoxConstants.ComPortConnectionInterruptedButtons, _
                                                     MessageBoxConstants.ComPortConnectionInterruptedIcon, _
                                                     MessageBoxDefaultButton.Button1)
    End Sub
End Class
