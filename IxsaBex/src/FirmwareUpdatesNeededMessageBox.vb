''' <summary>
''' Guards a single firmware-updates-needed prompt with a shared flag. When the prompt is dismissed,
''' it either runs the update dialog or takes the application offline.
''' </summary>
Class FirmwareUpdatesNeededMessageBox
    ''' <summary>
    ''' Shared by PromptUser and PromptUserAsync. It is set when either one shows the box and
    ''' cleared only in ExamineMB, so while one box is open every further call does nothing.
    ''' </summary>
    Private Shared displayed As Boolean = False

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' This message box is an exception to the normal assumption that a disabled parent 
        ' (due to modal status) does not have to be examined for updates.  This mb 
        ' can be shown modally by a child form and should still be examined on dismissal 
        ' of the mb because the parent form will be left in an old configuation if an update 
        ' occurs
        Dim result As DialogResult = DialogResult.Cancel

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            ' Passes False and the ExamineMB callback to ShowMB. ExamineMB receives the box and
            ' does all the follow-up work.
            result = NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.FirmwareUpdatesNeededMessage, _
                                                             MessageBoxConstants.FirmwareUpdatesNeededCaption, _
                                                             MessageBoxConstants.FirmwareUpdatesNeededButtons, _
                                                             MessageBoxConstants.FirmwareUpdatesNeededIcon, _
                                                             MessageBoxDefaultButton.Button1, _
                                                             False, _
                                                             AddressOf ExamineMB)
        End If

        ' When the box was already open, nothing is displayed and Cancel is returned.
        Return result
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form)
        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            NetworkManagerMessageBox.ShowMBAsync(parent, MessageBoxConstants.FirmwareUpdatesNeededMessage, _
                                                         MessageBoxConstants.FirmwareUpdatesNeededCaption, _
                                                         MessageBoxConstants.FirmwareUpdatesNeededButtons, _
                                                         MessageBoxConstants.FirmwareUpdatesNeededIcon, _
                                                         MessageBoxDefaultButton.Button1, _
                                                         False, _
                                                         AddressOf ExamineMB)
        End If
    End Sub


    Public Shared Sub ExamineMB(ByVal mb As NetworkManagerMessageBox)
        Dim transitionOffline As Boolean = False

        ' Cleared before the update dialog and the offline transition run, so a prompt raised
        ' during them is not blocked by the guard.
        displayed = False

        ' Only OK leads to the update dialog. Any other result is treated as declining and goes
        ' offline.
        If mb.DialogResult = DialogResult.OK Then
            ' User clicked OK. Show the firmware update dialog
            ' A fail is acceptable only in the case that a device is already failed when connecting to a console.
            ' Ensure that user does not advance beyond pressing OK.
            FirmwareUpdateChildForm.FormReference.ShowDialog(mb.ParentForm)

            ' The update dialog is shown modally, so this count is read after it closes. A count
            ' of 1 or more left over still forces offline mode.
            If IxsaBexMDIParent.GetIncompatibleSwDeviceCount() > 0 Then
                transitionOffline = True
            End If
        Else
            ' User declined.
            transitionOffline = True
        End If

        If transitionOffline Then
            ' Chooses the offline path by whether the application is partway through going online,
            ' the same split ManualModeTransitionUtil makes on its own flag.
            If IxsaBexMDIParent.TransitioningOnline = True Then
                OfflineOnlineTransitionUtil.GoOfflineAfterTemporarilyBeingOnline()
            Else
                OfflineOnlineTransitionUtil.SwitchToOfflineMode()
            End If
        End If
    End Sub

End Class
