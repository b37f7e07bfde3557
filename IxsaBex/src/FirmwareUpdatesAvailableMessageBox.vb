''' <summary>
''' Optional firmware-updates prompt with the same single-instance guard as the needed box, except
''' that declining leaves the connection untouched.
''' </summary>
Class FirmwareUpdatesAvailableMessageBox
    Private Shared displayed As Boolean = False

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' When the guard suppresses the box, the default returned is No rather than Cancel.
        Dim result As DialogResult = DialogResult.No

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            ' This is the only prompt here that passes True for this argument, and its ExamineMB
            ' is the only one that reads DisableFuturePrompts.
            result = NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.FirmwareUpdatesAvailableMessage, _
                                                             MessageBoxConstants.FirmwareUpdatesAvailableCaption, _
                                                             MessageBoxConstants.FirmwareUpdatesAvailableButtons, _
                                                             MessageBoxConstants.FirmwareUpdatesAvailableIcon, _
                                                             MessageBoxDefaultButton.Button1, _
                                                             True, _
                                                             AddressOf ExamineMB)
        End If

        Return result
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form)
        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            NetworkManagerMessageBox.ShowMBAsync(parent, MessageBoxConstants.FirmwareUpdatesAvailableMessage, _
                                                         MessageBoxConstants.FirmwareUpdatesAvailableCaption, _
                                                         MessageBoxConstants.FirmwareUpdatesAvailableButtons, _
                                                         MessageBoxConstants.FirmwareUpdatesAvailableIcon, _
                                                         MessageBoxDefaultButton.Button1, _
                                                         True, _
                                                         AddressOf ExamineMB)
        End If
    End Sub

    Public Shared Sub ExamineMB(ByVal mb As NetworkManagerMessageBox)

        ' Written on every dismissal, so the setting follows the box's DisableFuturePrompts state
        ' each time. True there turns the alert off, and False turns it back on.
        My.Settings.AlertNewFirmwareAvailable = Not mb.DisableFuturePrompts
        displayed = False

        If mb.DialogResult() = DialogResult.Yes Then
            ' Message was answered in the affirmative
            FirmwareUpdateChildForm.FormReference.ShowDialog(mb.ParentForm)

            ' Even after the user accepts the update, any device that is still incompatible forces
            ' the same offline choice as the needed box.
            If IxsaBexMDIParent.GetIncompatibleSwDeviceCount() > 0 Then
                If IxsaBexMDIParent.TransitioningOnline = True Then
                    OfflineOnlineTransitionUtil.GoOfflineAfterTemporarilyBeingOnline()
                Else
                    OfflineOnlineTransitionUtil.SwitchToOfflineMode()
                End If
            End If
        End If

    End Sub
End Class
