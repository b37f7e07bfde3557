''' <summary>
''' Confirmation shown before the event log is cleared, with fixed text and no guard.
''' </summary>
Class ConfirmClearEventLogMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' Only asks the question: the caller must check the returned result and do the clearing
        ' itself.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.ConfirmClearEventLogMessage, _
                                                       MessageBoxConstants.ConfirmClearEventLogCaption, _
                                                       MessageBoxConstants.ConfirmClearEventLogButtons, _
                                                       MessageBoxConstants.ConfirmClearEventLogIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function

End Class
