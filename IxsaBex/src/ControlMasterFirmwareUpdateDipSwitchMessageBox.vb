''' <summary>
''' Thin wrapper that shows the dip switch notice from fixed constants. It has no displayed guard,
''' so each call opens a new box.
''' </summary>
Class ControlMasterFirmwareUpdateDipSwitchMessageBox
    Inherits NetworkManagerMessageBox

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' Returns the modal box's result unchanged, leaving the caller to decide what follows.
        Return NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.ControlMasterFirmwareUpdateDipSwitchMessage, _
                                                       MessageBoxConstants.ControlMasterFirmwareUpdateDipSwitchCaption, _
                                                       MessageBoxConstants.ControlMasterFirmwareUpdateDipSwitchButtons, _
                                                       MessageBoxConstants.ControlMasterFirmwareUpdateDipSwitchIcon, _
                                                       MessageBoxDefaultButton.Button1)
    End Function
End Class
