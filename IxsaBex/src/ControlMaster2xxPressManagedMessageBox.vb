''' <summary>
''' Wrapper for the press-managed notice, built only from fixed constants. Nothing tracks whether it
''' is already open, so repeated calls stack boxes.
''' </summary>
Class ControlMaster2xxPressManagedMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' The box's result is handed straight back to the caller.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.ControlMaster2xxPressManagedMessage, _
                                                       MessageBoxConstants.ControlMaster2xxPressManagedCaption, _
                                                       MessageBoxConstants.ControlMaster2xxPressManagedButtons, _
                                                       MessageBoxConstants.ControlMaster2xxPressManagedIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function
End Class
