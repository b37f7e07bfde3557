Imports System.Windows.Forms

Imports Pro64_A_Net_File_IO.UI_Device_Entry_Class

''' <summary>
''' Menu bar for one device window. OnParentChanged reads the device's capabilities from the parent
''' DevicePodChildForm, OnLoad builds and trims every menu once, and each DropDownOpening handler
''' refreshes enable and check state before its menu shows. Click handlers forward to the form's
''' panel controls or to utility modules. Items removed from DropDownItems during setup are gone for
''' the life of this control, while items only made invisible can be shown again by a later pass.
''' </summary>
Public Class DeviceMenuControl


    ' Local references to commonly needed objects
    Private deviceForm As DevicePodChildForm = Nothing

    ' General constants
    Const DEVPANID_OVERVIEW As Integer = 0                  ' "Overview" device panel id
    ''' <summary>
    ''' Indexes into deviceForm.DevicePanelList, used only to test which panel holds the focus. The
    ''' view handlers treat panel 1 as the one the outputs view leaves out and panel 2 as the one
    ''' the inputs view leaves out.
    ''' </summary>
    Const DEVPANID_CHSET1 As Integer = 1                    ' "Channel Settings" device panel id
    Const DEVPANID_CHSET2 As Integer = 2                    ' "Channel Settings" 2 device panel id
    ''' <summary>
    ''' Every view handler except Presets moves the focus away from this panel when it holds it.
    ''' </summary>
    Const DEVPANID_PRESETS As Integer = 3                   ' "Preset" device panel id

    ' User control input capabilities
    Dim inputCapable As Boolean = False
    ''' <summary>
    ''' OnParentChanged fills these capability flags from the device's channel counts, and the setup
    ''' routines read them later; until a parent is assigned they stay False.
    ''' </summary>
    Dim outputCapable As Boolean = False
    ''' <summary>
    ''' Recomputed only when inputCapable is True, so a device with no audio inputs keeps the value
    ''' it already had (False at first).
    ''' </summary>
    Dim micInputCapable As Boolean = False
    ''' <summary>
    ''' Set from OutputGainAdjustableChannelCt &gt; 0; controls whether Channel Settings separator 6
    ''' is shown.
    ''' </summary>
    Dim outGainConfigurableFlag As Boolean = False          ' True if any I/O gain is adjustable
    ''' <summary>
    ''' When False, the File drop-down hides Print and Print Preview instead of disabling them.
    ''' </summary>
    Dim printCapable As Boolean = True                      ' True if device info is currently printable

    '******************************** Custom Subroutines and Functions ********************************

    '  OnParentChanged
    '
    ' Initialize local copies of any properties that can change when the user control's parent changes
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' The base call raises ParentChanged before the flags below are refreshed, so handlers of
        ' that event still see the old values.
        MyBase.OnParentChanged(e)

        ' Get a reference to this control's parent form
        If Not Me.Parent Is Nothing Then
            ' Under implicit conversion the parent must be a DevicePodChildForm or derived from
            ' it, or this assignment throws InvalidCastException. The control must therefore sit
            ' directly on the device form, not inside a container. When Parent becomes Nothing,
            ' deviceForm and all flags keep their earlier values.
            deviceForm = Me.Parent

            ' Detect if this type of device can accept any audio inputs
            inputCapable = (deviceForm.NimDevice.AudioInChannelCt > 0)

            ' Detect if this type of device can generate any audio outputs
            outputCapable = (deviceForm.NimDevice.AudioOutChannelCt > 0)

            ' Detect if this type of device has mic type input capability
            If inputCapable Then
                ' Example: 8 audio inputs with 4 mic channels gives True; with 0 audio inputs this
                ' line is skipped.
                micInputCapable = (deviceForm.NimDevice.MicInputChannelCt > 0)
            End If

            ' Detect if this type of device has output gain adjustability for 1 or more of its channels
            outGainConfigurableFlag = (deviceForm.NimDevice.OutputGainAdjustableChannelCt > 0)
        End If

    End Sub

    '  OnLoad
    '
    ' Setup the menu items
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Every Setup routine dereferences deviceForm, so setup runs only when OnParentChanged has
        ' already captured the form and the form has its user data. When this test fails, the
        ' menus are not trimmed and the base OnLoad is not called, so the Load event is not
        ' raised.
        If Not deviceForm Is Nothing AndAlso Not deviceForm.DeviceUserData Is Nothing Then
            ' Setup the menus for "File", "Edit", "Tools", "View", "Channel Settings", and "Preset" options
            SetupFileMenu()
            ' The Edit state taken here depends on the form's ActiveControl at load time; the Edit
            ' drop-down handler repeats this on every opening.
            SetupEditMenu()
            ' Must run after OnParentChanged, because it chooses the View items from inputCapable
            ' and outputCapable.
            SetupViewMenu()
            ' Removes the Tools items this device type cannot use; removal happens only here, once
            ' per control.
            SetupToolsMenu()
            ' Also runs on every Channel Settings opening; this call sets separator visibility
            ' before the first opening.
            SetupChannelSettingsMenu()
            ' Trims the Presets menu once; the items it removes are never added back.
            SetupPresetsMenu()

            MyBase.OnLoad(e)
        End If
    End Sub

    '******************************** File Menu Routines ********************************

    '  SetupFileMenu
    '
    ' Setup the File menu items
    Private Sub SetupFileMenu()

        ' Remove the unused menu options
        File_ToolStripDropDownButton.DropDownItems.Remove(File_Export_ToolStripMenuItem)

    End Sub

    '  File_ToolStripDropDownButton_DropDownOpening
    '
    ' Check if the file Print and PrintPreview ToolStripMenuItems need to be enabled or disabled
    Private Sub File_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles File_ToolStripDropDownButton.DropDownOpening
        ' printCapable chooses between two behaviours: track the print service (True) or hide both
        ' items (False). Nothing in this control sets the items visible again once they are
        ' hidden.
        If printCapable Then
            ' Enable or disable the Print and PrintPreview menu items depending upon the available state of the
            ' shared print service object 
            If IxsaBexMDIParent.myPrintService.Available Then
                ' Print service availability in the MDI parent is read afresh on every opening,
                ' and Print and Print Preview are always enabled or disabled together.
                File_Print_ToolStripMenuItem.Enabled = True
                File_PrintPreview_ToolStripMenuItem.Enabled = True
            Else
                File_Print_ToolStripMenuItem.Enabled = False
                File_PrintPreview_ToolStripMenuItem.Enabled = False
            End If
        Else
            ' Hides the items rather than disabling them, so the File menu then shows only the
            ' separator and Close Window.
            File_Print_ToolStripMenuItem.Visible = False
            File_PrintPreview_ToolStripMenuItem.Visible = False
        End If
    End Sub

    '  File_Print_ToolStripMenuItem_Click
    '
    ' Print the device Info
    Private Sub File_Print_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File_Print_ToolStripMenuItem.Click
        ' Hands the print service the form, its NimNMI object, the device and the preset list from
        ' DeviceUserData; DeviceUserData must be non-null, which OnLoad also required.
        IxsaBexMDIParent.myPrintService.PrintDeviceDocument(deviceForm, _
                                                                        deviceForm.NimNMI, _
                                                                        deviceForm.NimDevice, _
                                                                        deviceForm.DeviceUserData.PresetList)
    End Sub

    '  File_PrintPreview_ToolStripMenuItem_Click
    '
    ' Print the device preview
    Private Sub File_PrintPreview_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File_PrintPreview_ToolStripMenuItem.Click

        ' Same four arguments as Print, so the preview is built from the same inputs that printing
        ' uses.
        IxsaBexMDIParent.myPrintService.PrintPreviewDeviceDocument(deviceForm, _
                                                                               deviceForm.NimNMI, _
                                                                               deviceForm.NimDevice, _
                                                                               deviceForm.DeviceUserData.PresetList)
    End Sub

    '  File_Close_ToolStripMenuItem_Click
    '
    ' Close this device pod's window
    Private Sub File_Close_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File_Close_ToolStripMenuItem.Click

        ' Closes the whole device window, not just this menu; the designer binds Ctrl+W to this
        ' item.
        deviceForm.Close()
    End Sub

    '******************************** Edit Menu Routines ********************************

    '  SetupEditMenu
    '
    ' Setup the Edit menu items
    Private Sub SetupEditMenu()

        ' Update the Edit menu's undo, cut, copy, and paste options
        EditMenuUtil.EditMenuUtil_EnableSelections(deviceForm.ActiveControl, _
                                                   Edit_Undo_ToolStripMenuItem, _
                                                   Edit_Copy_ToolStripMenuItem, _
                                                   Edit_Cut_ToolStripMenuItem, _
                                                   Edit_Paste_ToolStripMenuItem)

    End Sub

    '  Edit_ToolStripDropDownButton_DropDownOpening
    '
    ' Setup the main menu to match the state of the child form's selected control if needed
    Private Sub Edit_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles Edit_ToolStripDropDownButton.DropDownOpening

        ' ActiveControl changes as the focus moves within the device form, so the Undo, Cut, Copy
        ' and Paste state is recomputed on each opening rather than kept from OnLoad.
        SetupEditMenu()

    End Sub

    '  Edit_Undo_ToolStripMenuItem_Click
    '
    ' Handle menu item "Edit_Undo_ToolStripMenuItem" click event
    Private Sub Edit_Undo_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Edit_Undo_ToolStripMenuItem.Click
        ' Each Edit action passes deviceForm.ActiveControl as it is at click time, so the action
        ' applies to whichever control last had the focus in the device form, not to a fixed
        ' control.
        EditMenuUtil.EditMenuUtil_HandleUndoRequest(deviceForm.ActiveControl)
    End Sub

    '  Edit_Cut_ToolStripMenuItem_Click
    '
    ' Handle menu item "Edit_Cut_ToolStripMenuItem" click event
    Private Sub Edit_Cut_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Edit_Cut_ToolStripMenuItem.Click
        ' Same pattern as Undo: the active control is passed to EditMenuUtil.
        EditMenuUtil.EditMenuUtil_HandleCutRequest(deviceForm.ActiveControl)
    End Sub

    '  Edit_Copy_ToolStripMenuItem_Click
    '
    ' Handle menu item "Edit_Copy_ToolStripMenuItem" click event
    Private Sub Edit_Copy_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Edit_Copy_ToolStripMenuItem.Click
        ' Same pattern as Undo: the active control is passed to EditMenuUtil.
        EditMenuUtil.EditMenuUtil_HandleCopyRequest(deviceForm.ActiveControl)
    End Sub

    '  Edit_Paste_ToolStripMenuItem_Click
    '
    ' Handle menu item "Edit_Paste_ToolStripMenuItem" click event
    Private Sub Edit_Paste_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Edit_Paste_ToolStripMenuItem.Click
        ' Same pattern as Undo: the active control is passed to EditMenuUtil.
        EditMenuUtil.EditMenuUtil_HandlePasteRequest(deviceForm.ActiveControl)
    End Sub

    '******************************** Tools Menu Routines ********************************

    '  SetupToolsMenu
    '
    ' Setup the Tools menu items
    Private Sub SetupToolsMenu()

        ' Record which optional Tools groups were removed, so the separator pass at the end can
        ' remove or show separators to match.
        Dim lockUnsupportFlag As Boolean = False
        Dim cardConfigUnsupportFlag As Boolean = False

        ' Disable the Tools menu items added for device templates since they aren't currently implemented yet.
        Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_SaveAsDeviceTemplate_ToolStripMenuItem)
        ' Both template items are removed for every device type, before any capability test.
        Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_LoadFromDeviceTemplate_ToolStripMenuItem)

        ' Determine whether or not edit lock support is present
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceEditLockCapable(deviceForm.NimDevice) Then
            ' Enable menu options
            Tools_LockFrontPanel_ToolStripMenuItem.Visible = True
            ' The items become visible but stay disabled, as set in the designer, until the Tools
            ' drop-down handler enables them.
            Tools_UnlockFrontPanel_ToolStripMenuItem.Visible = True
        Else
            ' Disable menu items
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_LockFrontPanel_ToolStripMenuItem)
            ' Removal is permanent for this control; the drop-down handler's later Enabled changes
            ' then act on items that are no longer in the menu.
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_UnlockFrontPanel_ToolStripMenuItem)
            ' Used with cardConfigUnsupportFlag to decide which separators remain.
            lockUnsupportFlag = True
        End If

        ' Determine whether or not this device type supports card configuration
        Select Case deviceForm.NimDevice.TypeId
            ' Only these two device type ids keep Card Configuration; every other type id takes
            ' the Case Else branch and loses it.
            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, _
                 Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1

                ' Enable menu options
                Tools_CardConfiguration_ToolStripMenuItem.Visible = True
            Case Else
                ' Disable the Card Configuration menu item since this device type doesn't support it
                Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_CardConfiguration_ToolStripMenuItem)
                ' Set only when the item was removed.
                cardConfigUnsupportFlag = True
        End Select

        ' If mutual menu options weren't enabled, remove the additional unused selection related seperator(s)
        If lockUnsupportFlag AndAlso cardConfigUnsupportFlag Then
            ' Remove unused seperators
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_ToolStripSeparator1)
            ' Worked cases. Both unsupported: both separators are removed and the menu is just
            ' Restore. Lock unsupported only: Card Configuration, separator 2, Restore. Card
            ' unsupported only: Lock, Unlock, separator 1, Restore. Both supported: no branch runs
            ' and both separators keep their designer Visible=False.
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_ToolStripSeparator2)
        ElseIf lockUnsupportFlag Then
            ' Enable selection based seperator
            Tools_ToolStripSeparator2.Visible = True
            ' Remove unused seperator
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_ToolStripSeparator1)
        ElseIf cardConfigUnsupportFlag Then
            ' Enable selection based seperator
            Tools_ToolStripSeparator1.Visible = True
            ' Remove unused seperator
            Tools_ToolStripDropDownButton.DropDownItems.Remove(Tools_ToolStripSeparator2)
        End If

    End Sub

    '  Tools_ToolStripDropDownButton_DropDownOpening
    '
    ' Setup the menu to match the state of the child form
    Private Sub Tools_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tools_ToolStripDropDownButton.DropDownOpening

        ' Read from the device on each opening, so the check marks follow lock changes made while
        ' the menu was closed.
        Dim lockFlag As Boolean = deviceForm.NimDevice.EditLockFlag

        ' Update the lock front panel commmand to reflect the current state of the edit lock flag
        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceEditLockCapable(deviceForm.NimDevice) Then
            ' Enable menu options
            Tools_LockFrontPanel_ToolStripMenuItem.Enabled = True
            Tools_UnlockFrontPanel_ToolStripMenuItem.Enabled = True
            ' Exactly one of the pair is checked. Example: lockFlag True gives Lock checked and
            ' Unlock unchecked.
            Tools_LockFrontPanel_ToolStripMenuItem.Checked = lockFlag
            Tools_UnlockFrontPanel_ToolStripMenuItem.Checked = Not lockFlag
        Else
            ' Disable menu items
            Tools_LockFrontPanel_ToolStripMenuItem.Enabled = False
            ' For devices without edit lock, setup already removed these items, so this only
            ' changes objects that are outside the menu.
            Tools_UnlockFrontPanel_ToolStripMenuItem.Enabled = False
        End If

        ' Restore Default Hardware Settings is enabled only in API_EXECMODE_Remote; every other
        ' exec mode disables it, and the check is repeated on each opening.
        If deviceForm.NimNMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            ' Active menu option
            Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Enabled = True
        Else
            ' Inactive menu option
            Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Enabled = False
        End If
    End Sub

    '  Tools_LockFrontPanel_ToolStripMenuItem_Click
    '
    ' Handle menu item "Tools_LockFrontPanel_ToolStripMenuItem" click event
    Private Sub Tools_LockFrontPanel_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tools_LockFrontPanel_ToolStripMenuItem.Click

        ' Verify that the lock is not already active
        If Not Tools_LockFrontPanel_ToolStripMenuItem.Checked Then
            ' Yes, activate it
            deviceForm.NimDevice.EditLockFlag = True
            ' CheckOnClick is not set on the lock items, so only code changes Checked. These two
            ' lines keep the pair mutually exclusive after the device write, and a click on the
            ' already checked item writes nothing to the device.
            Tools_LockFrontPanel_ToolStripMenuItem.Checked = True
            Tools_UnlockFrontPanel_ToolStripMenuItem.Checked = False
        End If
    End Sub

    '  Tools_UnlockFrontPanel_ToolStripMenuItem_Click
    '
    ' Handle menu item "Tools_UnlockFrontPanel_ToolStripMenuItem" click event
    Private Sub Tools_UnlockFrontPanel_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tools_UnlockFrontPanel_ToolStripMenuItem.Click

        ' Verify that the the lock is not already inactive
        If Not Tools_UnlockFrontPanel_ToolStripMenuItem.Checked Then
            ' Yes, deactivate it
            deviceForm.NimDevice.EditLockFlag = False
            ' Mirror of the lock handler: the device flag is written first, then the two checks
            ' are swapped.
            Tools_UnlockFrontPanel_ToolStripMenuItem.Checked = True
            Tools_LockFrontPanel_ToolStripMenuItem.Checked = False
        End If
    End Sub

    '  Tools_CardConfiguration_ToolStripMenuItem_Click
    '
    ' Handle menu item "Tools_CardConfiguration_ToolStripMenuItem" click event
    Private Sub Tools_CardConfiguration_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools_CardConfiguration_ToolStripMenuItem.Click
        ' The dialog receives the device's NimNMI and NimDevice; only H3000MR and H3000HR devices
        ' keep this item in the menu.
        Dim cardConfigDialog As Form = New Y2CardConfigDialog(deviceForm.NimNMI, deviceForm.NimDevice)
        ' Owning the dialog to the device window keeps it above that window.
        cardConfigDialog.Owner = Me.ParentForm
        ' Modal; the click handler blocks until the dialog closes.
        cardConfigDialog.ShowDialog()
        cardConfigDialog.Dispose()
    End Sub

    '******************************** View Menu Routines ********************************

    '  SetupViewMenu
    '
    ' Setup the View menu items
    Private Sub SetupViewMenu()

        ' Reset Device Overview Panel visibility state
        deviceForm.DevicePanelList(DEVPANID_OVERVIEW).Visible = True

        ' Setup initial menu state
        View_DeviceOverview_ToolStripMenuItem.Checked = False
        ' The designer leaves Device Overview checked; clearing all five here lets the first View
        ' opening set the single check from DeviceUserData.PanelView.
        View_InputsToNetwork_ToolStripMenuItem.Checked = False
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = False
        View_InputsAndOutputs_ToolStripMenuItem.Checked = False
        View_Presets_ToolStripMenuItem.Checked = False

        ' Determine which device panels can be viewed simultaneously or seperately (if any)
        If inputCapable AndAlso outputCapable Then
            ' Enable the "Inputs And Outputs" menu selection.
            View_InputsAndOutputs_ToolStripMenuItem.Visible = True
            ' Handle cases where only one selection is allowed for viewing
            View_InputsToNetwork_ToolStripMenuItem.Visible = True
            ' A device with both inputs and outputs keeps all three channel views visible.
            View_OutputsFromNetwork_ToolStripMenuItem.Visible = True

        ElseIf inputCapable Then
            ' Enable the "Inputs To Network" menu selection.
            View_InputsToNetwork_ToolStripMenuItem.Visible = True

            ' Since this device doesn't support simultanious viewing of both of its inputs and outputs,
            ' the "From Network" and "Inputs And Outputs" menu selections should be removed from the view menu
            Me.View_ToolStripDropDownButton.DropDownItems.Remove(Me.View_OutputsFromNetwork_ToolStripMenuItem)
            ' Input-only device: the View menu becomes Device Overview, Inputs to Network, Device
            ' Presets.
            Me.View_ToolStripDropDownButton.DropDownItems.Remove(Me.View_InputsAndOutputs_ToolStripMenuItem)

        ElseIf outputCapable Then
            ' Enable the "Outputs From Network" menu selection.
            View_OutputsFromNetwork_ToolStripMenuItem.Visible = True

            ' Since this device doesn't support simultanious viewing of both of its inputs and outputs,
            ' the "To Network" and "Inputs And Outputs" menu items should be removed from the view menu
            Me.View_ToolStripDropDownButton.DropDownItems.Remove(Me.View_InputsToNetwork_ToolStripMenuItem)
            ' Output-only device: the View menu becomes Device Overview, Outputs from Network,
            ' Device Presets. With neither inputs nor outputs no branch runs, and the three
            ' channel items keep their designer Visible=False without being removed.
            Me.View_ToolStripDropDownButton.DropDownItems.Remove(Me.View_InputsAndOutputs_ToolStripMenuItem)

        End If
    End Sub

    '  View_ToolStripDropDownButton_DropDownOpening
    '
    ' Setup the main menu to match the state of the child form
    Private Sub View_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles View_ToolStripDropDownButton.DropDownOpening

        ' Update the view menu to reflect the current state of the device panels. Only one set of device panels should
        ' be active at the same time and the device overview panel is the default.
        Select Case deviceForm.DeviceUserData.PanelView
            ' Maps the form's stored PanelView to its item. This only sets a check and never
            ' clears one; the other items stay as the click handlers or SetupViewMenu last left
            ' them.
            Case PanelViewType.PANELVIEW_INS
                View_InputsToNetwork_ToolStripMenuItem.Checked = True
            Case PanelViewType.PANELVIEW_OUTS
                View_OutputsFromNetwork_ToolStripMenuItem.Checked = True
            Case PanelViewType.PANELVIEW_INS_AND_OUTS
                View_InputsAndOutputs_ToolStripMenuItem.Checked = True
            Case PanelViewType.PANELVIEW_INS_OUTS_AND_PRESETS
                View_Presets_ToolStripMenuItem.Checked = True
            ' PNLVIEW_DEVICEOVERVIEW and any value not listed above both check Device Overview.
            Case Else
                View_DeviceOverview_ToolStripMenuItem.Checked = True
        End Select
    End Sub

    '  View_DeviceOverview_ToolStripMenuItem_Click
    '
    ' Select device overview panel
    Private Sub View_DeviceOverview_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View_DeviceOverview_ToolStripMenuItem.Click

        ' Set the menu items associated with each of the possible panels (including device overview)
        ' to reflect that the device overview panel should be used.
        View_DeviceOverview_ToolStripMenuItem.Checked = True
        ' The View items have CheckOnClick, so the click has already toggled the clicked item.
        ' Setting all five explicitly keeps exactly one checked, including when the user clicks
        ' the item that was already checked, which the toggle alone would uncheck.
        View_InputsToNetwork_ToolStripMenuItem.Checked = False
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = False
        View_InputsAndOutputs_ToolStripMenuItem.Checked = False
        View_Presets_ToolStripMenuItem.Checked = False

        ' Setup the current device panel view
        deviceForm.SetPanelView(PanelViewType.PANELVIEW_OVERVIEW)

        ' If no other device panel view had the focus, set the focus to the device overview control
        If Not deviceForm.DevicePanelList(DEVPANID_OVERVIEW).ContainsFocus Then
            ' The focus moves only when it is not already inside the overview panel, so a control
            ' there that had the focus keeps it.
            deviceForm.DeviceOverviewCtrl.SetInputFocus(True)
        End If
    End Sub

    '  View_InputsToNetwork_ToolStripMenuItem_Click
    '
    ' Select device "inputs to network" panel
    Private Sub View_InputsToNetwork_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View_InputsToNetwork_ToolStripMenuItem.Click

        ' Set the menu items associated with each of the possible panels (including device overview)
        ' to reflect that the "inputs to network" device panel should be used.
        View_DeviceOverview_ToolStripMenuItem.Checked = False
        ' Same five-item reset as the overview handler, with Inputs to Network checked.
        View_InputsToNetwork_ToolStripMenuItem.Checked = True
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = False
        View_InputsAndOutputs_ToolStripMenuItem.Checked = False
        View_Presets_ToolStripMenuItem.Checked = False

        ' Setup the current device panel view
        deviceForm.SetPanelView(PanelViewType.PANELVIEW_INS)

        ' If the previously viewed device panel on this form had the focus (either the presets or outputs),
        ' set the focus to the device overview control.
        If deviceForm.DevicePanelList(DEVPANID_PRESETS).ContainsFocus OrElse _
           deviceForm.DevicePanelList(DEVPANID_CHSET2).ContainsFocus Then

            ' If the focus was in the presets panel or in panel 2, neither of which this view
            ' selects, it moves to the overview control; focus inside panel 1 or the overview
            ' stays where it is.
            deviceForm.DeviceOverviewCtrl.SetInputFocus(True)
        End If
    End Sub

    '  View_OutputsFromNetwork_ToolStripMenuItem_Click
    '
    ' Select device "outputs from network" panel
    Private Sub View_OutputsFromNetwork_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View_OutputsFromNetwork_ToolStripMenuItem.Click

        ' Set the menu items associated with each of the possible panels (including device overview)
        ' to reflect that the "outputs from network" device panel should be used.
        View_DeviceOverview_ToolStripMenuItem.Checked = False
        ' Same five-item reset, with Outputs from Network checked.
        View_InputsToNetwork_ToolStripMenuItem.Checked = False
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = True
        View_InputsAndOutputs_ToolStripMenuItem.Checked = False
        View_Presets_ToolStripMenuItem.Checked = False

        ' Setup the current device panel view
        deviceForm.SetPanelView(PanelViewType.PANELVIEW_OUTS)

        ' If the previously viewed device panel on this form had the focus (either the presets or inputs),
        ' set the focus to the device overview control.
        If deviceForm.DevicePanelList(DEVPANID_PRESETS).ContainsFocus OrElse _
           deviceForm.DevicePanelList(DEVPANID_CHSET1).ContainsFocus Then

            ' Mirror of the inputs case: the presets panel and panel 1 are the ones this view
            ' leaves out.
            deviceForm.DeviceOverviewCtrl.SetInputFocus(True)
        End If
    End Sub

    '  View_InputsAndOutputs_ToolStripMenuItem_Click
    '
    ' Select device "Inputs and outputs" panel
    Private Sub View_InputsAndOutputs_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View_InputsAndOutputs_ToolStripMenuItem.Click

        ' Set the menu items associated with each of the possible panels (including device overview)
        ' to reflect that the "inputs and outputs" device panel should be used.
        View_DeviceOverview_ToolStripMenuItem.Checked = False
        ' Same five-item reset, with Inputs and Outputs checked.
        View_InputsToNetwork_ToolStripMenuItem.Checked = False
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = False
        View_InputsAndOutputs_ToolStripMenuItem.Checked = True
        ' After this line exactly one View item is checked.
        View_Presets_ToolStripMenuItem.Checked = False

        ' Setup the current device panel view
        deviceForm.SetPanelView(PanelViewType.PANELVIEW_INS_AND_OUTS)

        ' If the presets device panel on this form had the focus, set the focus to the device overview control.
        If deviceForm.DevicePanelList(DEVPANID_PRESETS).ContainsFocus Then
            ' Only the presets panel is tested, because this view covers both channel panels.
            deviceForm.DeviceOverviewCtrl.SetInputFocus(True)
        End If

    End Sub

    '  View_Presets_ToolStripMenuItem_Click
    '
    ' Select device "presets"
    Private Sub View_Presets_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles View_Presets_ToolStripMenuItem.Click

        ' Set the menu items associated with each of the possible panels (including device overview)
        ' to reflect that the "presets" device panel should be used.
        View_DeviceOverview_ToolStripMenuItem.Checked = False
        View_InputsToNetwork_ToolStripMenuItem.Checked = False
        View_OutputsFromNetwork_ToolStripMenuItem.Checked = False
        View_InputsAndOutputs_ToolStripMenuItem.Checked = False
        ' Unlike the other views, no focus change follows; SetPanelView alone switches the panels.
        View_Presets_ToolStripMenuItem.Checked = True

        ' Setup the current device panel view
        deviceForm.SetPanelView(PanelViewType.PANELVIEW_INS_OUTS_AND_PRESETS)

    End Sub

    '******************************** Channel Settings Menu Routines ********************************

    '  SetupChannelSettingsMenu
    '
    ' Setup the Channel Settings menu items
    Private Sub SetupChannelSettingsMenu()

        ' Each flag drives one separator at the end: muteStereoFlag to 1, muteInput to 2,
        ' micInpMute to 3, inputMatRouteClear to 4, muteOutFlag to 5, muteOutputClear to 6,
        ' outMatRouteClear to 7. They start False on every call, so the separators follow the
        ' current device state each time the menu opens.
        Dim muteStereoFlag As Boolean = False
        Dim muteInput As Boolean = False
        Dim micInpMute As Boolean = False
        Dim inputMatRouteClear As Boolean = False
        Dim muteOutFlag As Boolean = False
        Dim muteOutputClear As Boolean = False
        Dim outMatRouteClear As Boolean = False

        ' Setup the input related channel setting menu items
        If inputCapable Then
            ' Setup the input channel activation menu option
            deviceForm.DeviceInputsCtrl.EnableMenuItems( _
                ChannelSettings_ActivateInputChannel_ToolStripMenuItem, _
                ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem, _
                ChannelSettings_DeactivateInputChannel_ToolStripMenuItem, _
                ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem, _
                ChannelSettings_ClearInputChannelName_ToolStripMenuItem, _
                ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem, _
                ChannelSettings_StereoLinkOn_ToolStripMenuItem, _
                ChannelSettings_StereoLinkOff_ToolStripMenuItem, _
                ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem, _
                ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem, _
                ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem)

            ' Determine whether or not this device type has specific input channels that are configurable as stereo links.
            If deviceForm.StereoLinksControllable Then
                ' StereoLinksControllable is read from the form on each pass, so separator 1 can
                ' appear or disappear between openings.
                muteStereoFlag = True
            End If

            ' Every input-capable device shows separator 2.
            muteInput = True

            ' Setup the mic pre related channel setting menu items
            If micInputCapable Then
                ' Separator 3 needs both audio inputs and mic inputs.
                micInpMute = True
            End If

            ' Enable clear input matrix slot assignments menu option
            inputMatRouteClear = True
        End If

        ' Setup the output related channel setting menu items
        If outputCapable Then

            ' Enable output channel activation menu options
            If inputCapable Then
                ' Enable output channel activation separator when the outputs are controllable
                If deviceForm.OutputsControllable Then
                    ' Separator 5 needs outputs, inputs and OutputsControllable together, so an
                    ' output-only device never shows it.
                    muteOutFlag = True
                End If
            End If

            ' Update the device's output channel related control settings
            ' Check for a 7Q output case
            If deviceForm.NimDevice.TypeId <> Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                ' Every device type except H2750 hands all seven output items to
                ' DeviceOutputsCtrl, which sets their state from its current selection.
                deviceForm.DeviceOutputsCtrl.EnableMenuItems( _
                    ChannelSettings_ActivateOutputChannel_ToolStripMenuItem, _
                    ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem, _
                    ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem, _
                    ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem, _
                    ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem, _
                    ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem, _
                    ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem)
            Else
                ' H2750 uses DeviceOutputsCtrl_ASI1 and passes Nothing for six slots, so only the
                ' Clear All Output Matrix item is handed over. The six output activation and clear
                ' items keep whatever state they already had, which is disabled and hidden from
                ' the designer.
                deviceForm.DeviceOutputsCtrl_ASI1.EnableMenuItems( _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem)
            End If

            ' Enable reset output gains menu options
            If outGainConfigurableFlag Then
                ' Enable gain reset menus
                muteOutputClear = True
            End If

            ' Enable clear output matrix slot assignments menu option
            If inputCapable Then
                ' With inputs, separator 7 is shown for every device type, H2750 included.
                ' Example: an output-only H2750 gets False here and separator 7 stays hidden.
                outMatRouteClear = True
            ElseIf deviceForm.NimDevice.TypeId <> Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                ' Special case where a 7Q's Input Mat replaces the output mat slot routing menu, so it shouldn't be enabled
                outMatRouteClear = True
            End If

        End If

        ' Setup the input channel activation menu items
        Me.ChannelSettings_ToolStripSeparator1.Visible = muteStereoFlag
        ' Worked case: inputs with stereo links, no mic inputs, and outputs on a non-H2750 device
        ' with OutputsControllable and no adjustable gain. Separators 1, 2, 4, 5 and 7 are shown,
        ' and 3 and 6 are hidden.
        Me.ChannelSettings_ToolStripSeparator2.Visible = muteInput
        Me.ChannelSettings_ToolStripSeparator3.Visible = micInpMute
        Me.ChannelSettings_ToolStripSeparator4.Visible = inputMatRouteClear

        ' Setup the output channel activation menu items
        Me.ChannelSettings_ToolStripSeparator5.Visible = muteOutFlag
        ' Separator 6 follows outGainConfigurableFlag, which OnParentChanged fixes, so it changes
        ' only when the parent changes.
        Me.ChannelSettings_ToolStripSeparator6.Visible = muteOutputClear
        ' Visibility is set on every pass, even when the items around a separator are hidden.
        Me.ChannelSettings_ToolStripSeparator7.Visible = outMatRouteClear

    End Sub

    '  ChannelSettings_ToolStripDropDownButton_DropDownOpening
    '
    ' Setup the main menu to match the state of the child form's selected control if needed
    Private Sub ChannelSettings_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChannelSettings_ToolStripDropDownButton.DropDownOpening

        ' Rebuilt on every opening so the item states follow the channels currently selected in
        ' the input and output panels.
        SetupChannelSettingsMenu()

    End Sub

    '  ChannelSettings_ActivateInputChannel_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ActivateInputChannel_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ActivateInputChannel_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ActivateInputChannel_ToolStripMenuItem.Click
        ' Single-channel actions work on the channel selected in DeviceInputsCtrl; the matching
        ' All actions go through DeviceDetailsUtil instead.
        deviceForm.DeviceInputsCtrl.SetSelectedChanActiveState(True)
    End Sub

    '  ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ActivateAllInputChannels_ToolStripMenuItem.Click
        ' Activate All receives the whole form, while Deactivate All below receives only
        ' NimDevice.
        DeviceDetailsUtil.DeviceDetailsUtil_ActivateAllAudioInputChannels(deviceForm)
    End Sub

    '  ChannelSettings_DeactivateInputChannel_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_DeactivateInputChannel_ToolStripMenuItem" click event
    Private Sub ChannelSettings_DeactivateInputChannel_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_DeactivateInputChannel_ToolStripMenuItem.Click
        ' True and False select activate or deactivate through one method of the inputs control.
        deviceForm.DeviceInputsCtrl.SetSelectedChanActiveState(False)
    End Sub

    '  ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem" click event
    Private Sub ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_DeactivateAllInputChannels_ToolStripMenuItem.Click
        ' Works on the device object directly rather than through the inputs panel.
        DeviceDetailsUtil.DeviceDetailsUtil_DeactivateAllAudioInputChannels(deviceForm.NimDevice)
    End Sub

    '  ChannelSettings_StereoLinkOn_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_StereoLinkOn_ToolStripMenuItem" click event
    Private Sub ChannelSettings_StereoLinkOn_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_StereoLinkOn_ToolStripMenuItem.Click
        ' Applies to the input channel selected in DeviceInputsCtrl.
        deviceForm.DeviceInputsCtrl.SetSelectedChanStereoLinkState(True)
    End Sub

    '  ChannelSettings_StereoLinkOff_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_StereoLinkOff_ToolStripMenuItem" click event
    Private Sub ChannelSettings_StereoLinkOff_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_StereoLinkOff_ToolStripMenuItem.Click
        ' Same method as Stereo Link On, with False.
        deviceForm.DeviceInputsCtrl.SetSelectedChanStereoLinkState(False)
    End Sub

    '  ChannelSettings_ClearInputChannelName_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearInputChannelName_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearInputChannelName_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearInputChannelName_ToolStripMenuItem.Click
        ' Clears only the selected input channel's label; the All variant below goes through
        ' DeviceDetailsUtil with the device.
        deviceForm.DeviceInputsCtrl.ClearSelectedChanLabel()
    End Sub

    '  ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearAllInputChannelNames_ToolStripMenuItem.Click
        ' Works on NimDevice rather than on the inputs panel.
        DeviceDetailsUtil.DeviceDetailsUtil_ClearAllAudioInputChannelNames(deviceForm.NimDevice)
    End Sub

    '  ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearInputChannelSettings_ToolStripMenuItem.Click
        ' Both input clear actions use the mic pre methods of the inputs control.
        deviceForm.DeviceInputsCtrl.MicPreClearSelectedChannelSettings()
    End Sub

    '  ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearAllInputChannelSettings_ToolStripMenuItem.Click
        ' Clears the settings of every input channel through the inputs control.
        deviceForm.DeviceInputsCtrl.MicPreClearAllChannelSettings()
    End Sub

    '  ChannelSettings_ActivateOutputChannel_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ActivateOutputChannel_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ActivateOutputChannel_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ActivateOutputChannel_ToolStripMenuItem.Click
        ' Output single-channel actions use DeviceOutputsCtrl, the control that H2750 devices
        ' never hand these items to.
        deviceForm.DeviceOutputsCtrl.SetSelectedChanActiveState(True)
    End Sub

    '  ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ActivateAllOutputChannels_ToolStripMenuItem.Click
        ' As with the inputs, Activate All receives the form and Deactivate All receives the
        ' device.
        DeviceDetailsUtil.DeviceDetailsUtil_ActivateAllAudioOutputChannels(deviceForm)
    End Sub

    '  ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem" click event
    Private Sub ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_DeactivateOutputChannel_ToolStripMenuItem.Click
        ' Same method as Activate, with False.
        deviceForm.DeviceOutputsCtrl.SetSelectedChanActiveState(False)
    End Sub

    '  ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem" click event
    Private Sub ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_DeactivateAllOutputChannels_ToolStripMenuItem.Click
        ' Works on NimDevice directly.
        DeviceDetailsUtil.DeviceDetailsUtil_DeactivateAllAudioOutputChannels(deviceForm.NimDevice)
    End Sub

    '  ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem_Click_1
    '
    ' Handles menu item click
    Private Sub ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearOutputChannelSettings_ToolStripMenuItem.Click
        ' Clears only the selected output channel's settings.
        deviceForm.DeviceOutputsCtrl.OutputClearSelectedChannelSettings()
    End Sub

    '  ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem_Click_1
    '
    ' Handles menu item click 
    Private Sub ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearAllOutputChannelSettings_ToolStripMenuItem.Click
        ' Clears the settings of every output channel through the outputs control.
        deviceForm.DeviceOutputsCtrl.OutputClearAllChannelSettings()
    End Sub

    '  ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem.Click
        ' Input matrix slots are cleared through the inputs control for every device type.
        deviceForm.DeviceInputsCtrl.ClearAllInputMatrixSlotSettings()
    End Sub

    '  ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem_Click
    '
    ' handle menu item "ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem" click event
    Private Sub ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelSettings_ClearAllOutputMatrixSlotAssignments_ToolStripMenuItem.Click
        ' Same H2750 split as SetupChannelSettingsMenu: the clear goes to whichever outputs
        ' control was given this item.
        If deviceForm.NimDevice.TypeId <> Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
            ' Every device type except H2750 uses DeviceOutputsCtrl.
            deviceForm.DeviceOutputsCtrl.ClearAllOutputMatrixSlotSettings()
        Else
            ' H2750 uses DeviceOutputsCtrl_ASI1.
            deviceForm.DeviceOutputsCtrl_ASI1.ClearAllOutputMatrixSlotSettings()
        End If
    End Sub

    '******************************** Preset Menu Routines ********************************

    '  SetupPresetsMenu
    '
    ' Setup the Preset menu items
    Private Sub SetupPresetsMenu()

        'Disable device preset items that aren't supported by the current version
        Presets_ToolStripDropDownButton.DropDownItems.Remove(Presets_PreviewDevicePreset_ToolStripMenuItem)
        ' Removed once at load, together with the separator after Copy and Paste. The Presets menu
        ' is then Save, Recall, separator 3, Clear, Clear All, and the Preview, Copy and Paste
        ' handlers cannot be reached from the menu.
        Presets_ToolStripDropDownButton.DropDownItems.Remove(Presets_CopyDevicePreset_ToolStripMenuItem)
        ' Paste goes with Copy, so neither appears.
        Presets_ToolStripDropDownButton.DropDownItems.Remove(Presets_PasteDevicePreset_ToolStripMenuItem)
        ' Separator 4 would otherwise sit next to separator 3 with nothing between them.
        Presets_ToolStripDropDownButton.DropDownItems.Remove(ToolStripSeparator4)
    End Sub

    '  Presets_ToolStripDropDownButton_DropDownOpening
    '
    ' Setup the main menu to match the state of the child form's selected control if needed
    Private Sub Presets_ToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles Presets_ToolStripDropDownButton.DropDownOpening
        ' The four remaining items start disabled in the designer; the presets control sets their
        ' state on every opening from its current selection.
        deviceForm.DevicePresetsCtrl.EnableMenuItems(Presets_SaveDevicePreset_ToolStripMenuItem, _
                                                     Presets_RecallDevicePreset_ToolStripMenuItem, _
                                                     Presets_ClearDevicePreset_ToolStripMenuItem, _
                                                     Presets_ClearAllDevicePresets_ToolStripMenuItem)
    End Sub

    '  Presets_SaveDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_SaveDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_SaveDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_SaveDevicePreset_ToolStripMenuItem.Click
        ' Acts on the preset selected in DevicePresetsCtrl.
        deviceForm.DevicePresetsCtrl.SaveSelectedPreset()
    End Sub

    '  Presets_PreviewDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_PreviewDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_PreviewDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_PreviewDevicePreset_ToolStripMenuItem.Click
    End Sub

    '  Presets_RecallDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_RecallDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_RecallDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_RecallDevicePreset_ToolStripMenuItem.Click
        ' Acts on the preset selected in DevicePresetsCtrl.
        deviceForm.DevicePresetsCtrl.RecallSelectedPreset()
    End Sub

    '  Presets_CopyDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_CopyDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_CopyDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_CopyDevicePreset_ToolStripMenuItem.Click
    End Sub

    '  Presets_PasteDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_PasteDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_PasteDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_PasteDevicePreset_ToolStripMenuItem.Click
    End Sub

    '  Presets_ClearDevicePreset_ToolStripMenuItem_Click
    '
    ' Handle menu item "Presets_ClearDevicePreset_ToolStripMenuItem" click event
    Private Sub Presets_ClearDevicePreset_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_ClearDevicePreset_ToolStripMenuItem.Click
        ' Acts on the preset selected in DevicePresetsCtrl.
        deviceForm.DevicePresetsCtrl.ClearSelectedPreset()
    End Sub

    '  Presets_ClearAllDevicePresets_ToolStripMenuItem_Click
    '
    '  Handle menu item "Presets_ClearAllDevicePresets_ToolStripMenuItem" click event
    Private Sub Presets_ClearAllDevicePresets_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Presets_ClearAllDevicePresets_ToolStripMenuItem.Click
        ' Clears every preset through the presets control, whatever is selected.
        deviceForm.DevicePresetsCtrl.ClearAllPresets()
    End Sub

    '  Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem_Click
    '
    ' Reset this device to to its "factory default" state
    Private Sub Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tools_RestoreDefaultHardwareSettings_ToolStripMenuItem.Click

        ' Execute the device factory default network command
        DeviceDetailsUtil.DeviceDetailsUtil_RestoreDeviceFactoryDefault(Me.ParentForm, deviceForm.NimDevice)

    End Sub
End Class
