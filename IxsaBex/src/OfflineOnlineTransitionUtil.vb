Imports Pro64_A_Net_File_IO

''' <summary>
''' Moves the application between offline editing and a live network connection, working entirely
''' through the shared MDI parent form's NMI object, open project and menu items. TransitionOnline
''' first settles any unsaved workspace by saving, saving as, discarding or cancelling. It calls
''' ConnectToNetwork only when nothing stopped it. ConnectToNetwork runs the COM port dialog, warns
''' about firmware, and checks any open project against the network; it then keeps the project
''' online, closes it, or falls back offline. That fallback is GoOfflineAfterTemporarilyBeingOnline,
''' which calls SwitchToOfflineMode to reset ExecMode, bypass flags, status bar and menus, then
''' rebuilds the device list from the open project.
''' </summary>
Module OfflineOnlineTransitionUtil

    '******************************************************************************
    '*
    '* Function:        GoOfflineAfterTemporarilyBeingOnline
    '*
    '* ASF Version:     Good
    '*
    '* Description:     System has been temporarily online. Put Network manager back into 
    '*                  offline mode, restore the old device list and any open project. 
    '*
    '* Returns:         None
    '*
    '* Operation:       
    '*      call a function to revert to offline mode.
    '*      call function to revert to old device list.
    '*      call common function to revert etc to what exists before the system went online.
    '*
    '****************************************************************************** 
    Friend Sub GoOfflineAfterTemporarilyBeingOnline()

        ' This runs first so ExecMode is already EXEC_MODE_OFFLINE and the network-facing state is
        ' reset before the device list is rebuilt below.
        SwitchToOfflineMode()
        Dim MDIParent = IxsaBexMDIParent

        ' This tests CurrentProjectDirectory, while the rest of the module tests
        ' CurrentProjectPath. With no project, the list is simply emptied, so no
        ' network-discovered devices remain in the offline view.
        If MDIParent.CurrentProjectDirectory = String.Empty Then
            MDIParent.NMI.ClearDeviceList()
        Else
            ' The device list is recreated from the project's scene zero data while ExecMode is
            ' EXEC_MODE_OFFLINE_TEMP. This is the same bracket SwitchToOfflineMode uses while it
            ' sets device flags.
            MDIParent.NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_SUPERVISOR_MODE
            MDIParent.myProject.SceneZeroTag.CreateNimDeviceList()
            ' The plain offline mode is restored before the project is transferred and
            ' post-processed, so those steps run in the normal offline state.
            MDIParent.NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE
            MDIParent.myProject.TransferProjectToNIM()
            IxsaBexMDIParentUtil.PostProjectTransferProcesses(MDIParent.myProject, MDIParent.CurrentProjectPath)
        End If
        ' This drops only the local reference; the parent form itself is not closed or disposed.
        MDIParent = Nothing

    End Sub


    '******************************************************************************
    '*
    '* Function:        TransitionOnline
    '*
    '* ASF Version:     Good
    '*
    '* Description:     Perform the tasks that are necessary to transition from
    '*                  offline to online mode
    '*
    '* Returns:         None
    '*
    '* Operation:       
    '*      if already online, there's nothing to do
    '*      If there's a project open, see if it needs to be saved before going
    '*        online.  Save if necessary
    '*          if the save is canceled or fails, don't go further with the online transition
    '*      connect to the network if possible
    '*
    '****************************************************************************** 
    Friend Sub TransitionOnline()

        ' When already online, the method does nothing: no prompt appears and ConnectToNetwork is
        ' not called again.
        If IxsaBexMDIParent.NMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then

            ' This starts True, so a clean workspace, where the dirty test below is False, goes
            ' straight to ConnectToNetwork with no dialog.
            Dim ok2Continue As Boolean = True

            With IxsaBexMDIParent

                ' The prompt appears only when the workspace is dirty. The branch beneath depends
                ' on whether the work already has a file path: a three-way save/save-as/discard
                ' dialog, or a save/cancel/discard dialog for unsaved work with no file.
                If IxsaBexMDIParentUtil.IsProjectWorkSpaceDirty() Then

                    'if there's a project open and it needs saving before going online, do it or cancel the online transition
                    '
                    If My.Forms.IxsaBexMDIParent.CurrentProjectPath <> String.Empty Then
                        ' We currently have a file opened.  See if this proj is dirty.
                        Dim saveSaveAsDialogResult As SaveSaveAsDialog.SaveSaveAsDialogResult = My.Forms.SaveSaveAsDialog.ShowDialog(SaveSaveAsDialog.SaveSaveAsDialogPromptType.NORMAL_TERSE_DIALOG)
                        ' Each dialog result maps to one outcome. SAVE and DISCARD keep
                        ' ok2Continue True; a failed or threaded SAVEAS, or any other result such
                        ' as cancel, sets it False.
                        If saveSaveAsDialogResult = SaveSaveAsDialog.SaveSaveAsDialogResult.SAVE Then
                            ' The result of StandardSave is not examined here, so ok2Continue
                            ' stays True and the connection follows once it returns.
                            Call IxsaBexMDIParentUtil.StandardSave()
                        ElseIf saveSaveAsDialogResult = SaveSaveAsDialog.SaveSaveAsDialogResult.SAVEAS Then
                            Dim saveAs As SaveCompletionStatusType
                            ' The save-as branch passes True here; the no-file SAVE branch below
                            ' passes False to the same NewSaveAsProjectCommon call.
                            Dim savingAs As Boolean = True
                            ' The thread flag is cleared just before the save, so
                            ' FileSystemUtilSaveThreadStarted afterwards reports only on this
                            ' save.
                            Call FileSystemUtilSaveThreadFlagInit()
                            saveAs = IxsaBexMDIParentUtil.NewSaveAsProjectCommon(savingAs, FileSystemUtil.SavePostProcessType.SAVE_THEN_ONLINE)
                            ' Either a save that started its thread or any status other than
                            ' SAVE_SUCCESS ends the transition here. In that case this method
                            ' never calls ConnectToNetwork; it only handed SAVE_THEN_ONLINE to the
                            ' save code.
                            If FileSystemUtilSaveThreadStarted() Or saveAs <> SaveCompletionStatusType.SAVE_SUCCESS Then
                                ok2Continue = False
                            End If
                        ElseIf saveSaveAsDialogResult = SaveSaveAsDialog.SaveSaveAsDialogResult.DISCARD Then
                            'close this project before transferring to connect to the network
                            Dim closingOnExit As Boolean = False
                            ' Closing with closingOnExit False discards the open project so the
                            ' network can be joined with no project loaded.
                            CloseProject(closingOnExit)
                            ok2Continue = True
                        Else ' must be cancel meaning don't transition to online mode
                            ' Any result other than SAVE, SAVEAS or DISCARD is treated as cancel
                            ' and leaves the application offline.
                            ok2Continue = False
                        End If
                    Else
                        ' We don't have a file opened. Prompt to save the work space before going online
                        Dim saveCancelDiscardDialogResult As SaveCancelDiscardDialog.SaveCancelDiscardDialogResult = My.Forms.SaveCancelDiscardDialog.ShowDialog()

                        ' The unnamed workspace is saved through the same NewSaveAsProjectCommon
                        ' path and thread check as save-as above, but with savingAs False.
                        If saveCancelDiscardDialogResult = SaveCancelDiscardDialog.SaveCancelDiscardDialogResult.SAVE Then
                            Dim saveAs As SaveCompletionStatusType
                            Dim savingAs As Boolean = False
                            Call FileSystemUtilSaveThreadFlagInit()
                            saveAs = IxsaBexMDIParentUtil.NewSaveAsProjectCommon(savingAs, FileSystemUtil.SavePostProcessType.SAVE_THEN_ONLINE)
                            If FileSystemUtilSaveThreadStarted() Or saveAs <> SaveCompletionStatusType.SAVE_SUCCESS Then
                                ok2Continue = False
                            End If
                        ElseIf saveCancelDiscardDialogResult = SaveCancelDiscardDialog.SaveCancelDiscardDialogResult.DISCARD Then
                            'discard the current worspace
                            Dim closingOnExit As Boolean = False
                            ' Discarding unnamed work closes it the same way as a named project
                            ' before connecting.
                            CloseProject(closingOnExit)
                            ok2Continue = True
                        Else ' must be cancel 
                            ok2Continue = False
                        End If

                    End If
                End If
            End With ' MDIParent

            ' ConnectToNetwork is reached only when no dialog was cancelled and no save failed or
            ' moved to a thread.
            If ok2Continue = True Then
                'either everything is saved or no save needed. do the rest of the transition
                ConnectToNetwork()
            End If
        End If

    End Sub


    '******************************************************************************
    '*
    '* Function:        ConnectToNetwork
    '*
    '* ASF Version:     Good
    '*
    '* Description:     Connect to the network. If there is a project open, compare
    '*                  device lists for Network and Project to verify that it's
    '*                  ok to proceed. Initalize device HW and SW IDs.
    '*                  Display appropriate messages.
    '*
    '* Returns:         None
    '*
    '* Operation:       
    '*      
    '*
    '* Function:
    '*      indicate that the online transisition is occuring, so the status bar can display things correctly etc
    '*      prompt the user for the comm port selection.
    '*      if that returns with OK, 
    '*          start the connection routine
    '*          test whether any devices have obsolete software
    '*          test whether any devices have out of data software
    '*          if the com port was successfully opened, we are online
    '*              call the common routine to set the network manager up for online mode
    '*              get the project directory (if any)
    '*              if there's a project open
    '*                  verify the project can be loaded to the network
    '*                  if it can't be loaded
    '*                      post a msg that project conflicts with the network
    '*                      close the project
    '*                  else (project can be loaded to the network)
    '*                      post the upload/download dialog to let the user decide whether to push the project to the network while online
    '*                      if user wants to upload/download
    '*                          if everything can be loaded successfully
    '*                              indicate transfer of project to system has taken place for status bar purposes
    '*                              perform common processing for setting things up after the project has been transferred
    '*                              indicate transfer of project to system is complete for status bar purposes
    '*                          else (something failed to load to system)
    '*                              post a msg that the transfer to the system failed
    '*                              close the project
    '*                      else (user doesn't eant to perform an upload/download)
    '*                          indicate transfer of project to system has taken place for status bar purposes
    '*                          perform common processing for setting things up after the project has been transferred
    '*                          indicate transfer of project to system is complete for status bar purposes
    '*          check for any unsupported modules
    '*
    '*
    '****************************************************************************** 
    Friend Sub ConnectToNetwork()

        ' Dialog return flags
        Dim r1 As DialogResult = DialogResult.None
        ' r1 holds the COM port dialog result and r2 holds the answer to the project/network
        ' mismatch box.
        Dim r2 As DialogResult = DialogResult.None

        ' TransitioningOnline stays True for the whole method and is cleared at its end on every
        ' normal path, including when the COM port dialog is not accepted.
        With IxsaBexMDIParent
            'indicate that we are transitioning to online
            .TransitioningOnline = True

            'First call the ComPortSelectDialog.ShowDialog() 


            r1 = ComPortSelectDialog.ShowDialog()

            ' ComPortSelectDialog.ShowDialog() will return a dialog result.
            ' If DialogResult.OK then init the system
            If r1 = DialogResult.OK Then

                'success
                ' NOTE: At this point the call to NMI.ConnectNetwork() has already been executed
                ' The ComPortSelectDlg.OpenConnectionToNetwork sub did the call.  To change it,
                ' we would be better off changing the logic within the ComPortSelectDialog.ShowDialog
                ' to return something other than the dialog result.  This is the standard however
                ' for uniformity with the other dialogs.


                'Test for a firmware version incompatibility
                If .GetIncompatibleSwDeviceCount > 0 Then
                    ' An incompatible-firmware count above zero takes precedence: with 1
                    ' incompatible and 3 out-of-date devices, only the updates-needed box is
                    ' shown.
                    FirmwareUpdatesNeededMessageBox.PromptUser(My.Forms.IxsaBexMDIParent.FindForm())
                ' The updates-available box appears only when no device is incompatible.
                ElseIf .GetOutOfDateSwDeviceCount > 0 Then
                    FirmwareUpdatesAvailableMessageBox.PromptUser(My.Forms.IxsaBexMDIParent.FindForm())
                End If

                ' A dialog result of OK alone is not enough. All project handling and the
                ' unsupported-module check run only when ExecMode actually reached
                ' EXEC_MODE_ONLINE.
                If .NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
                    'set up the Network Manager for online mode
                    'If there's an associated project, diff the projects device list and the
                    ' Network list. There could be something that Network Manager cannot automatically
                    ' fix up, so must post a warning
                    Dim projPath As String = .CurrentProjectPath
                    ' With no project path, validation and the upload/download dialog are skipped
                    ' and only the unsupported-module check follows.
                    If projPath <> String.Empty Then

                        ' ValidateProj compares the open project with the devices now on the
                        ' network and returns a status in the ValidationStsType enum.
                        Dim valRetStatus As ValidationStsType = .myProject.ValidateProj(Of ValidationStsType)()
                        ' This relies on the enum's order: every status at or above
                        ' VALIDATION_CREATEPROJ_PROJ_INVALID blocks loading, while lower ones,
                        ' including DEVICE_YR2_NOT_IN_ORIG_CONFIG, are treated as loadable.
                        If valRetStatus >= ValidationStsType.VALIDATION_ERROR Then
                            'cannot transfer to network
                            'post msg to tell user.
                            Dim warningTxt As String = String.Empty
                            ' Only this status gets the firmware-specific text; every other
                            ' blocking status gets the general configuration-mismatch text.
                            If valRetStatus = ValidationStsType.VALIDATION_ERROR_ASI_MATRIXING_UNSUPPORTED Then
                                warningTxt = "One or more ASI devices in the network are running old firmware that does" & vbCrLf & _
                                            "not support Managed Slot Assignments." & vbCrLf & vbCrLf & _
                                            "ASI devices in the network should be updated to the lastest firmware available."
                            Else
                                warningTxt = "The network's hardware configuration is different from what is currently" & vbCrLf & _
                                    "saved with the project that is open."
                            End If
                            ' The box offers two ways out: OK closes the project and stays online,
                            ' while the other button returns to offline mode with the project
                            ' restored.
                            r2 = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, warningTxt & vbCrLf & vbCrLf & _
                                    "Click 'OK' to close the current project and work online." & vbCrLf & _
                                    "Click 'Work Offline' to continue working with the current project offline.", _
                                            "Load Network Configuration", NMMessageBoxButtons.OK_Workoffline, NMMessageBoxIcon.Exclamation)
                            ' Save is disabled before CloseProject runs, so the save item is off
                            ' once the project is gone while the application stays online.
                            If r2 = DialogResult.OK Then
                                'close project implicitly by loading no project
                                ' Menu items that are crucial (such as appNew etc).
                                ' would not have been turned back on for MDIParent if we just did the whole thing.
                                ' We do it differently when the user requested it like this.
                                ' Save project won't be available
                                .appSaveProjectToolStripMenuItem.Enabled = False
                                Dim closingOnExit As Boolean = False
                                CloseProject(closingOnExit)
                            Else
                                ' user wants to stay working offline  
                                GoOfflineAfterTemporarilyBeingOnline()
                                ' Going back offline re-enables Close so the restored project can
                                ' still be closed from the menu.
                                .appCloseProjectToolStripMenuItem.Enabled = True
                            End If
                        Else
                            ' Network and project match. But perform the dialog to allow push project to net
                            ' But first tell the user if any warnings apply.
                            Dim msgBoxTxt As String
                            ' A loadable project can still carry this warning status, which
                            ' replaces the plain connected message shown in the upload/download
                            ' dialog.
                            If valRetStatus = ValidationStsType.VALIDATION_WARNING_Y2_HW_CONFIG Then
                                msgBoxTxt = "At least one 6416Y2 card in the network is running with a hardware" & vbCrLf & _
                                            "configuration that can produce unexpected results during project," & vbCrLf & _
                                            "Scene, or Device Preset loads. Check that the Network Manager" & vbCrLf & _
                                            "Enable switch in DIP Switch Block SW9 (DIP switch #9) and MY Mode" & vbCrLf & _
                                            "switch in DIP Switch Block SW8 (DIP switch #10) are set properly." & vbCrLf & _
                                            "The 6416Y2 card(s) will not be updated with project settings."
                            Else
                                ' This message is passed to UploadDownloadDialog when the project
                                ' validates with no warning status.
                                msgBoxTxt = "IxsaBex is now connected to the network." & vbCrLf
                            End If

                            ' The SEND/other choice is stored here but acted on only after the
                            ' project is validated a second time, because the network may change
                            ' while the dialog is open.
                            Dim dialogRet As UploadDownloadDialog.UploadDownloadDialogResult = _
                            My.Forms.UploadDownloadDialog.ShowDialog(msgBoxTxt)

                            'Revalidate the project with the NIM
                            valRetStatus = .myProject.ValidateProj(Of ValidationStsType)()

                            ' NOTE: There can be cases where the network and project sync up, but issues
                            ' still exist such as obsolete / incompatible software modules. These will be
                            ' caught when we log onto the net with the call to the ComportSelectDlg above.
                            ' There is a way that once we startup online, the event handler for a network
                            ' hardware change is called.  This can happen because of the resulting discovery done 
                            ' during the online transition.  Because of the reason, don't tell the user that the
                            ' project and network don't sync up.  Instead, we are redirected to an offline
                            ' transition.  For the given module, do not set IgnoreNetworkChanges to 
                            ' TRUE until after we complete the dlg above.

                            .NMI.IgnoreNetworkChanges = True

                            ' The second validation decides. A blocking status now means the
                            ' network changed during the dialog, so the user's choice is ignored
                            ' and the application returns offline.
                            If valRetStatus < ValidationStsType.VALIDATION_ERROR Then
                                ' SEND pushes the project to the devices before post-processing.
                                ' Any other choice runs only the post-transfer setup, leaving
                                ' device settings as found on the network.
                                If dialogRet = UploadDownloadDialog.UploadDownloadDialogResult.SEND Then
                                    'if the project was able to be loaded to the network, then do that.
                                    Call .myProject.TransferProjectToNIM()
                                    ' Post-processing follows the transfer so it works on the
                                    ' state TransferProjectToNIM produced.
                                    IxsaBexMDIParentUtil.PostProjectTransferProcesses(.myProject, .CurrentProjectPath)
                                Else
                                    ' Without a transfer, the same post-transfer setup still runs
                                    ' so the application treats the project as open while online.
                                    Call IxsaBexMDIParentUtil.PostProjectTransferProcesses(.myProject, .CurrentProjectPath)
                                    ' Allow user to save
                                    .appCloseProjectToolStripMenuItem.Enabled = True
                                End If
                            Else
                                ' We should go back to an offline transition. 
                                ' We just lost synch 
                                ' NOTE: We got here because the network sent up a network change event which tells us
                                '   to do an offline transition.
                                EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Network changed, going offline.")
                                ' The box has a single OK button, so its result does not change
                                ' what follows.
                                Dim r As DialogResult = DialogResult.None
                                r = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "The network configuration has changed since you started the online transition." & vbCrLf & _
                                                                                                  "IxsaBex is switching to offline mode to preserve your project settings." & vbCrLf & vbCrLf, _
                                                                    "Network Configuration Changed", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                ' The project is restored offline after the box so its settings
                                ' are kept instead of being overwritten by the changed network.
                                GoOfflineAfterTemporarilyBeingOnline()
                                ' Close is re-enabled after the offline fallback, as in the
                                ' mismatch branch above.
                                .appCloseProjectToolStripMenuItem.Enabled = True

                            End If

                        End If

                        ' Set the value to false in case it was true.
                        ' Next time the network drops, it must go detect the loss
                        .NMI.IgnoreNetworkChanges = False

                    End If

                    'this test, if positive, will result in a message to the user
                    'if there are any unsupported modules. They'll still be available for routing
                    'but cannot produce audio.
                    '
                    Dim anyNonsupportedModules As Boolean = IxsaBexMDIParentUtil.AnyNonSupportedModules()
                    ' One box is shown however many unsupported modules exist. It runs for both
                    ' project and no-project cases once online, but not after the offline
                    ' fallbacks above, because ExecMode was tested before them.
                    If anyNonsupportedModules Then
                        Call NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, _
                                            "One or more AllFrame devices contain I/O Cards that are not currently supported or functional. " & vbCrLf & _
                                            "The firmware in your AllFrame or the IxsaBex software may not be up to" & vbCrLf & _
                                            "date.  Refer to the Event Log for further details.  The latest version of all Pro64" & vbCrLf & _
                                            "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                                            "The card's resources cannot be used until all Pro64 devices in your network and " & vbCrLf & _
                                            "the IxsaBex are running the most recent version of software.", _
                                            "Non-Operational I/O Card Found", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                    End If


                End If 'If com port init succeeded
            End If

            ' This clears the flag set at the start of the method, whichever branch was taken.
            .TransitioningOnline = False

        End With 'MDIParent

    End Sub


    '******************************************************************************
    '*
    '* Function:        SwitchToOfflineMode
    '*
    '* ASF Version:     Good
    '*
    '* Description:     We are online, but are only going offline temporarily.This
    '*                  is not a true offline transition.
    '*
    '* Returns:         None
    '*
    '* Operation:       
    '*      if not already offline
    '*          close the NIM network
    '*          indicate that we are offline
    '*          bypass all devices
    '*          update the status bar label to indicate we are offline
    '*          update the status bar master controls
    '*          update the status bar clock master menu
    '*          force a refresh of the network mute label
    '*          disable the firmware update menu item
    '*          if there are any devices in the network list, enable certain
    '*                  project menu items that would not be enabled if we hadn't temporarily gone online
    '*          if there are no devices in the list, disable certain project menu
    '*                      items that would be enabled if we hadn't temporarily gone online
    '*          hide the firmware update child form to remove the possibility of firmware updates while offline
    '*
    '* 
    '*
    '****************************************************************************** 
    Friend Sub SwitchToOfflineMode()

        ' Already-offline state skips the whole reset, so repeated calls leave ExecMode, menus and
        ' child forms untouched.
        With IxsaBexMDIParent
            'If the system is already online, close the COM port and all that.
            If .NMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE Then

                ' Take a few steps to restore things to the off line state.
                With .NMI
                    ' Close the com port
                    .ComPortOpenFlag = False
                    ' Re-init bypass and Net flags
                    .ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE

                    ' Not bypassing devices anymore, But we must make y2 bypass so Network Mgr
                    ' does not touch the y2 while off line.
                    ' push temp device mode
                    .ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_SUPERVISOR_MODE

                    ' push bypass to all Y2 devices
                    Dim nimDevice As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
                    ' Bypass flags are set while ExecMode is EXEC_MODE_OFFLINE_TEMP, and the mode
                    ' is left at EXEC_MODE_OFFLINE afterwards, matching the order
                    ' GoOfflineAfterTemporarilyBeingOnline uses.
                    Dim deviceTypeId As DeviceTypeUtil.DeviceTypeId
                    ' This walks the NMI's DeviceList by index; an empty list runs no iterations
                    ' and only the mode changes take effect.
                    For NMIDeviceIndex = 0 To .DeviceList.Count - 1
                        nimDevice = .DeviceList.Item(NMIDeviceIndex)
                        deviceTypeId = nimDevice.TypeId
                        ' Only the two console card type IDs get Y2SwitchBypassFlag set; every
                        ' other device is left as it is.
                        If deviceTypeId = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse _
                            deviceTypeId = DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then
                            nimDevice.Y2SwitchBypassFlag = True
                        End If
                    Next
                    ' set log off.
                    .ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE

                End With

                ' Now go to the same type of processing that occurs as if it was offline all along.
                ' Start with the status bar
                ' Update items in the status bar
                '
                Call IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem("Offline")
                ' The status bar labels, control master and clock master items are redrawn only
                ' after ExecMode is back to offline, so they show the offline state.
                Call IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllControlMasterItems()
                Call IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllClockMasterItems()

                ' Now main menu items
                ' Force refresh of muteNetwork label
                .muteNetworkToolStripMenuItem_RefreshStatus()

                ' Disallow Firmware Updates while Offline
                .firmwareUpdateToolStripMenuItem.Enabled = False
                ' Enable project open etc if previously open
                If .nimDeviceList.Count > 0 Then
                    ' With devices present but no project path, the project menu items are left as
                    ' they were.
                    If .CurrentProjectPath <> String.Empty Then
                        .appCloseProjectToolStripMenuItem.Enabled = True
                        .appNewProjectToolStripMenuItem.Enabled = True
                    End If
                Else
                    ' If we already did a close, disable the menu items as would have 
                    ' happend had we not temporarily went online
                    .appSaveProjectToolStripMenuItem.Enabled = False
                    ' With an empty nimDeviceList, Save, Save As and New are all turned off, even
                    ' if a project path is still set.
                    .appSaveProjectAsToolStripMenuItem.Enabled = False
                    .appNewProjectToolStripMenuItem.Enabled = False
                End If

                ' The firmware update child form is destroyed, matching the disabled menu item
                ' above, so no firmware update can run while offline.
                IxsaBexChildFormUtil.DestroySingleMDIChildInstance(IxsaBexChildForms.FirmwareUpdateChildForm)
            End If
        End With 'MDIParent

    End Sub

End Module
