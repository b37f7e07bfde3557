''' <summary>
''' Reports a missing update file. There is no guard, so every call shows a box.
''' </summary>
Class UpdateFileMissingMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form,
                                      ByVal path As String) As DialogResult
        ' The path is appended with + rather than formatted in, so any separator must come from
        ' the message constant. An empty path shows the message alone.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.UpdateFileMissingMessage + path, _
                                                       MessageBoxConstants.UpdateFileMissingCaption, _
                                                       MessageBoxConstants.UpdateFileMissingButtons, _
                                                       MessageBoxConstants.UpdateFileMissingIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function
End Class
