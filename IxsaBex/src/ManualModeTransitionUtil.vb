Module ManualModeTransitionUtil
    ''' <summary>
    ''' Closes ComPortSelectDialog first, then leaves the network by one of two offline paths, then
    ''' sets AutoModeFlag on the shared NMI object. The flag is set whichever path runs.
    ''' </summary>
    Friend Sub ManualModeTransitionUtil_HandleManualModeTransition(ByVal RestoreFromTempProject As Boolean)
        'The networkMode.Decktype could not be determined before and the actual clock source could not be obtained. This implies that it is still set to manual.
        'thus, a non-recoverable communication error should have disconnected from the console.
        'go offline.
        ComPortSelectDialog.Close()

        ' False takes the plain offline switch. True uses the path meant for a session that was
        ' only temporarily online.
        If RestoreFromTempProject = False Then
            OfflineOnlineTransitionUtil.SwitchToOfflineMode()
        Else
            OfflineOnlineTransitionUtil.GoOfflineAfterTemporarilyBeingOnline()
        End If

        'Enable autoleader setting.
        IxsaBexMDIParent.NMI.AutoModeFlag = True

    End Sub

    ''' <summary>
    ''' Only shows the warning and changes no state, so callers must pair it with the transition
    ''' handler themselves. The result of the modal box is ignored.
    ''' </summary>
    Friend Sub ManualModeTransitionUtil_PostManualModeTransitionIndication()

        NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "The network is in Manual Mode." + vbNewLine + "The IxsaBex does not currently support this mode." + vbNewLine + _
                                                                      "It is disconnecting from the network so that you can continue to work Offline.", "Mode Change Warning", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

    End Sub
End Module
