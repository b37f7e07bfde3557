Imports IxsaBex.DeviceOverviewControl
Imports Pro64AnetNim.DataInterface

Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel


Partial Public Class AllFrameDeviceOverviewControl
    Inherits IxsaBex.DeviceOverviewControl


    ' ***************************************************************
    '
    '               PRIVATE DATA
    '
    ' ***************************************************************

    ' ***************************************************************
    '
    '                  COMBOBOX CONTROL
    '
    ' ***************************************************************

    ' ****************************************
    '
    ' INPUT SLOT RANGE
    '
    Private Sub inputSlotRangeComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Handles a committed input slot range. It compares the selection with the device's
        ' current base slot, asks for confirmation, then either writes the new base slot or
        ' restores the box from the device. A numbered entry maps to SelectedIndex times
        ' AudioInChannelCt: index 2 with 8 input channels proposes base slot 16.
        Dim dlgRslt As DialogResult = DialogResult.None
        
        ' --------------------------------------------------
        '   Device object can not be NULL in this method
        ' --------------------------------------------------
        If deviceForm.NimDevice IsNot Nothing Then

            ' -------------------------------------------------------------------------------
            '   No point in doing anything if a new slot range hasn't been selected yet.
            ' -------------------------------------------------------------------------------
            If (inputSlotRangeComboBox.SelectedItem.ToString <> _
                "Matrixed" And (deviceForm.NimDevice.AudioInBaseSlot <> _
                inputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioInChannelCt)) OrElse (inputSlotRangeComboBox.SelectedItem.ToString = "Matrixed" And _
                (deviceForm.NimDevice.AudioInBaseSlotRange <> Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE)) Then

                ' The prompt appears only when the selection really differs. For a numbered entry,
                ' the computed base slot must differ from AudioInBaseSlot. For Matrixed, the
                ' device's range must not already be matrixed. Re-selecting the entry in effect
                ' shows no dialog and writes nothing.
                dlgRslt = NetworkManagerMessageBox.ShowMB(Me.ParentForm(), "Change the Input Slot Range?", "Change Slot Range", 
                                                          NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                ' A None result leaves both the device and the box as they are. Only a Yes
                ' commits, and any other result reverts.
                If dlgRslt <> Windows.Forms.DialogResult.None Then
                    If dlgRslt = Windows.Forms.DialogResult.Yes Then
                         ' if the user input text does not represent a valid base slot option,
                        ' the discard the changes and refresh the input text.
                        '
                        If inputSlotRangeComboBox.Text <> "Matrixed" Then
                            ' Input changes go through DeviceDetailsUtil_Y2InputBaseSlotChange
                            ' with the computed base slot, whereas the output handler assigns
                            ' AudioOutBaseSlot itself.
                            DeviceDetailsUtil.DeviceDetailsUtil_Y2InputBaseSlotChange(deviceForm.NimDevice, inputSlotRangeComboBox.SelectedIndex * _
                                                                                                        deviceForm.NimDevice.AudioInChannelCt)
                        Else
                            ' Matrixed has no index-times-count base slot, so the fixed value 254
                            ' is written to AudioInBaseSlot instead.
                            deviceForm.NimDevice.AudioInBaseSlot = 254
                        End If
                    Else
                        ' On No, the text is reloaded from the device's input settings, so the box
                        ' shows the range actually in effect again.
                        DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
                        ' keep focus on the slot range combo so that the user 
                        ' can try again.
                        inputSlotRangeComboBox.Focus()
                        ' Focus and SelectAll keep the user in this box with its text highlighted.
                        ' If focus moves away instead, comboBox_Leave reloads the text from the
                        ' device again.
                        inputSlotRangeComboBox.SelectAll()
                    End If
                End If
            End If
        End If

    End Sub

    ' ****************************************
    '
    ' OUTPUT SLOT RANGE
    '
    Private Sub outputSlotRangeComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)


        ' Handles a committed output slot range. It follows the same flow as the input handler,
        ' but checks AudioOutBaseSlot, AudioOutChannelCt and AudioOutBaseSlotRange. For example,
        ' index 1 with 8 output channels proposes base slot 8.
        Dim dlgRslt As DialogResult = DialogResult.None
        
        ' --------------------------------------------------
        '   Device object can not be NULL in this method
        ' --------------------------------------------------
        If deviceForm.NimDevice IsNot Nothing Then

            ' -------------------------------------------------------------------------------
            '   No point in doing anything if a new slot range hasn't been selected yet.
            ' -------------------------------------------------------------------------------
            If (outputSlotRangeComboBox.SelectedItem.ToString <> _
                "Matrixed" And (deviceForm.NimDevice.AudioOutBaseSlot <> _
                outputSlotRangeComboBox.SelectedIndex * deviceForm.NimDevice.AudioOutChannelCt)) OrElse (outputSlotRangeComboBox.SelectedItem.ToString = "Matrixed" And _
                (deviceForm.NimDevice.AudioOutBaseSlotRange <> Pro64ANetUtil.BaseSlotRangeId.BASE_SLOT_MATRIX_MODE)) Then

                dlgRslt = NetworkManagerMessageBox.ShowMB(Me.ParentForm, "Change the Output Slot Range?", "Change Slot Range", _
                                        NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                ' A None result neither writes nor reverts, so the new selection stays on screen
                ' until comboBox_Leave reloads it.
                If dlgRslt <> Windows.Forms.DialogResult.None Then
                    If dlgRslt = Windows.Forms.DialogResult.Yes Then
                        ' if the user input text does not represent a valid base slot option,
                        ' the discard the changes and refresh the input text.
                        '
                        If outputSlotRangeComboBox.Text <> "Matrixed" Then
                            ' Numbered ranges start at whole multiples of the output channel
                            ' count, so index 3 with 4 output channels writes base slot 12.
                            deviceForm.NimDevice.AudioOutBaseSlot = outputSlotRangeComboBox.SelectedIndex * _
                                                                                                        deviceForm.NimDevice.AudioOutChannelCt
                        Else
                            ' Uses the same fixed Matrixed value as the input side, here written
                            ' to AudioOutBaseSlot.
                            deviceForm.NimDevice.AudioOutBaseSlot = 254
                        End If
                    Else
                        ' Reverting uses the same DeviceDetailsUtil helper that
                        ' refreshSpecificComboBox calls when the box loses focus.
                        DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
                        ' keep focus on the slot range combo so that the user 
                        ' can try again.
                        outputSlotRangeComboBox.Focus()
                        outputSlotRangeComboBox.SelectAll()
                    End If
                End If
            End If
        End If

    End Sub
    
    ' ****************************************
    '
    ' REMOTE CONTROL GROUP COMBO BOX
    '
    Private Sub remoteControlGroupComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Handles a committed remote control group. The box index is translated into a group ID
        ' for this device's TypeId and compared with the device's current group. A Yes writes the
        ' ID to RemoteCtrlGroup; a No reloads the box from the device.
        Dim newRCGrpId As IxsaBex.MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID
        Dim curRCGrpId As IxsaBex.MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID

        Dim dlgRslt As DialogResult = DialogResult.None


        ' --------------------------------------------------
        '   Device object can not be NULL in this method
        ' --------------------------------------------------
        If deviceForm.NimDevice IsNot Nothing Then


            ' ask the user if really wants to do this
            ' Yes - go ahead and remote control group to our NMI object.
            ' No - reload the combobox with the original remote control group ID from the 
            '      device configuration.

            ' translate the index from the combo box to a remote control ID value
            ' that can be assigned to the device.
            newRCGrpId = IxsaBex.MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupUtil_GetRemoteControlGroupIdFromSelectedIndex( _
                deviceForm.NimDevice.TypeId, (remoteControlGroupComboBox.SelectedIndex))


            ' The current group is read from the device, not the box, so the comparison reflects
            ' what the device holds even after earlier reverts.
            curRCGrpId = deviceForm.NimDevice.RemoteCtrlGroup

            ' -------------------------------------------------------------------------------
            '   No point in doing anything if a new ID hasn't been selected yet.
            ' -------------------------------------------------------------------------------
            If (newRCGrpId < IxsaBex.MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID.REMOTE_CONTROL_GROUP_NONE) And (curRCGrpId <> newRCGrpId) Then

                ' Only a new ID below REMOTE_CONTROL_GROUP_NONE that differs from the current
                ' group reaches this prompt. An ID at or above NONE, or a re-selection of the
                ' current group, returns without any action.
                dlgRslt = NetworkManagerMessageBox.ShowMB(Me.ParentForm, UserText.RemoteCtrlGroupChangeQuery, _
                                        UserText.MicPreCtrlGroupChangeTitle, NMMessageBoxButtons.YesNo, _
                                        NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                If dlgRslt <> Windows.Forms.DialogResult.None Then

                    If dlgRslt = Windows.Forms.DialogResult.Yes Then

                        ' This is the only place the control writes the group to the device. The
                        ' box keeps the selection the user made.
                        deviceForm.NimDevice.RemoteCtrlGroup = newRCGrpId

                    Else

                        ' the Mic Pre has a problem with one of the control attributes.
                        ' Either force the user to fix the problem before the setting can exited from 
                        ' the field, or discard the data change from the control.
                        remoteControlGroupComboBox_Refreshtext()
                        ' the keep focus on the remote control group ID combo so that the user 
                        ' can try again.
                        remoteControlGroupComboBox.Focus()
                        remoteControlGroupComboBox.SelectAll()

                    End If
                End If
            End If
        End If

    End Sub


    ' ***************************************************************
    '
    '                 PUBLIC CONTROL ROUTINES
    '
    ' ***************************************************************

    ' --------------------------------------------
    '  Leave event handler for combo boxes.
    ' --------------------------------------------
    Private Sub comboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Leaving any of the three combo boxes reloads its text from the device. A selection that
        ' was never committed, or was declined, therefore never stays on screen after focus moves.
        Dim sendingComboBox As ComboBox
        sendingComboBox = CType(sender, ComboBox)
        refreshSpecificComboBox(sendingComboBox)


    End Sub

    ' ---------------------------------------------------------
    '  pass this routine a specific combo box to refresh and
    '  that combo box will be set to its currently saved value.
    ' ---------------------------------------------------------
    Private Sub refreshSpecificComboBox(ByRef localComboBox As ComboBox)
        ' Matching is by reference to the three fields. Any other combo box passed in is ignored.
        If localComboBox Is Me.inputSlotRangeComboBox Then
            DeviceDetailsUtil.DeviceDetailsUtil_RefreshInputSlotRangeComboBoxText(inputSlotRangeComboBox, deviceForm.NimDevice)
        ElseIf localComboBox Is Me.outputSlotRangeComboBox Then
            DeviceDetailsUtil.DeviceDetailsUtil_RefreshOutputSlotRangeComboBoxText(outputSlotRangeComboBox, deviceForm.NimDevice)
        ElseIf localComboBox Is Me.remoteControlGroupComboBox Then
            remoteControlGroupComboBox_Refreshtext()
        End If
    End Sub


    ' --------------------------------------------------------------
    '  KEY EVENT HANDLING
    ' --------------------------------------------------------------
    Private Sub comboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Arrow keys open a closed list instead of stepping through entries. Escape on an open
        ' list closes it and reloads the saved value. All other keys pass through untouched.
        Dim sendingComboBox As ComboBox
        sendingComboBox = CType(sender, ComboBox)

        With Me
            Select Case (e.KeyCode)
                Case System.Windows.Forms.Keys.Left, Keys.Up, Keys.Right, Keys.Down

                    ' drop the combo list down if it is not currently visible
                    If sendingComboBox.DroppedDown = False Then
                        sendingComboBox.DroppedDown = True
                        ' Handled is set only when the list was closed, so arrow keys on an open
                        ' list keep their usual movement through the items.
                        e.Handled = True
                    End If
                Case System.Windows.Forms.Keys.Escape

                    ' refresh the combobox if it contains invalid date and exit the selection
                    If sendingComboBox.DroppedDown = True Then
                        sendingComboBox.DroppedDown = False
                        ' The list is closed first and then refreshed, so any item highlighted in
                        ' the list is dropped and the device's value is shown again.
                        refreshSpecificComboBox(sendingComboBox)
                        ' Escape on a closed list is left unhandled, so it reaches the normal key
                        ' processing.
                        e.Handled = True
                    End If
            End Select
        End With

    End Sub


    ' ---------------------------------------------------------
    '  Set the mouse cursor when it hovers over the Device
    '  input status channel.
    ' ---------------------------------------------------------
    Private Sub inputChannelStatusLabel_MouseHover(ByVal sender As Object, ByVal e As EventArgs)

        ' The hand cursor is applied only for configurable devices. For other devices the label's
        ' cursor is left as it was.
        Dim sendingLabel As Label

        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then

            sendingLabel = CType(sender, Label)
            ' set the mouse type to whatever is used for input channels
            ' on this external audio device.
            sendingLabel.Cursor = Cursors.Hand

        End If
    End Sub

    ' ---------------------------------------------------------
    '  Set the mouse cursor when it hovers over the Device
    '  output status channel.
    ' ---------------------------------------------------------
    Private Sub outputChannelStatusLabel_MouseHover(ByVal sender As Object, ByVal e As EventArgs)

        ' Applies the same rule as the input labels, for the output status labels.
        Dim sendingLabel As Label

        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(deviceForm.NimDevice) Then
            sendingLabel = CType(sender, Label)
            ' set the mouse type to whatever is used for output channels
            ' on our audio device.
            sendingLabel.Cursor = Cursors.Hand
        End If
    End Sub

    ' --------------------------------------------------------------
    '  NIM Update notification events
    ' --------------------------------------------------------------
    Private Sub nimNMI_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Dim localPropName As String
        localPropName = e.PropertyName

    End Sub

    Private Sub UpdateAppearance()

    End Sub

    ' --------------------------------------------------------
    '  Set the ouput to the first faulty control, if any has 
    ' been detected, else the last control with focus.
    ' --------------------------------------------------------
    Public Overrides Sub SetInputFocus(ByVal firstCtrl As Boolean)

        ' this control overrides the base class control that sets input focus.

        If (firstCtrl) Then

            ' give the focus to the first control of this panel.
            userLabelTextBox.Select()

        Else

            ' give the focus to the first visible control in the Slot controls subpanel
            ' going in priority order from left (first) to right.
            If (remoteControlGroupComboBox.Visible) Then

                ' With firstCtrl False, the stop chosen is the rightmost visible slot control:
                ' remote group first, then output range, then input range. If none is visible, it
                ' falls back to the label text box.
                remoteControlGroupComboBox.Select()

            ElseIf (outputSlotRangeComboBox.Visible) Then

                outputSlotRangeComboBox.Select()

            ElseIf (inputSlotRangeComboBox.Visible) Then

                inputSlotRangeComboBox.Select()

            Else
                ' Purser text box will be last control to get input focus.
                userLabelTextBox.Select()

            End If
        End If
    End Sub
                                                                  
    ' --------------------------------------------------------------
    '  Handle the input router for every control that can have the 
    '  input focus.
    ' --------------------------------------------------------------
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        ' Calculate the current (inital) field and group position relative
        ' to tabbing order.
        Dim processKeySuccess As Boolean
        ' True when focus is on the last visible stop of this panel. It is found with the same
        ' priority order that SetInputFocus uses.
        Dim calcCurrentPos As Boolean

        ' Stays True on every path that moves focus itself. It is replaced only when the base
        ' class handles the key.
        processKeySuccess = True

        ' Shift+Tab from the text box, the first stop here, jumps to the last stop of the furthest
        ' visible later panel. DevicePanelList index 3 (presets) is tried first, then 2 (outputs),
        ' then 1 (inputs). With none visible, focus wraps to this panel's own last stop.
        If (forward = False) AndAlso userLabelTextBox.Focused Then
            ' Textbox entry is always the lalst control to have the focus, therefore
            ' if the text box has the focus and the user pressed shift+tab, send the focus
            ' to the Presets control list which is the last control group in the last box to
            ' have the focus before the text box.
            If (deviceForm.DevicePanelList(DEVPANID_PRESETS).Visible) Then
                ' The presets control is asked for its last stop (False) to match the reverse
                ' direction.
                deviceForm.DevicePresetsCtrl.SetInputFocus(False)

            ElseIf (deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible) Then
                ' Set focus to the last visible control in the Output subpanel going in
                ' reverse priority order from right (last) to left.
                deviceForm.DeviceOutputsCtrl.SetInputFocus(False)

            ElseIf (deviceForm.DevicePanelList(DEVPANID_CHSET1).Visible) Then
                ' Set focus to the last visible control in the Input subpanel going in
                ' reverse priority order from right (last) to left.
                deviceForm.DeviceInputsCtrl.SetInputFocus(False)

            Else

                ' In the BASE sub panel so there are no lower level sub panels
                ' to shift the focus to. Let base class find focus.
                SetInputFocus(False)

            End If

        ElseIf (forward = True) Then

            ' Set focus to the next visible control in the BASE subpanel going in
            ' forward priority order from left (first) to right.
            ' Note: so if an alternate command led the control focus to initially
            '       be set on the last control, we should shift to that last
            '       control before doing any 'forward' tab stuff.
            If (remoteControlGroupComboBox.Visible) Then
                ' For a forward Tab, only the rightmost visible stop is tested for focus. Focus on
                ' any earlier stop leaves the move to the base class.
                calcCurrentPos = remoteControlGroupComboBox.Focused

            ElseIf (outputSlotRangeComboBox.Visible) Then
                calcCurrentPos = outputSlotRangeComboBox.Focused

            ElseIf (inputSlotRangeComboBox.Visible) Then

                calcCurrentPos = inputSlotRangeComboBox.Focused

            Else
                calcCurrentPos = userLabelTextBox.Focused

            End If

            ' A forward Tab from the last stop goes to panel 1 (inputs), or else panel 2
            ' (outputs). Panel 3 (presets) is never chosen here. With neither visible, focus wraps
            ' to this panel's text box.
            If calcCurrentPos = True Then

                ' already at the last control in the FIRST panel of this device form.
                ' if there is another panel set the focus to its first control.
                ' example, if but the user presses tab to shift the focus to the last 
                ' control in the last panel. As long as there are more panels, move focus 
                ' forward to the first control in the next panel.
                If (deviceForm.DevicePanelList(DEVPANID_CHSET1).Visible) Then

                    deviceForm.DeviceInputsCtrl.SetInputFocus(True)

                ElseIf (deviceForm.DevicePanelList(DEVPANID_CHSET2).Visible) Then

                    deviceForm.DeviceOutputsCtrl.SetInputFocus(True)

                Else

                    ' continue the tabbing by letting the base class take control
                    ' to shift the tabbing to the next device form, or back to the top
                    ' whichever is appropriate.
                    SetInputFocus(True)

                End If

            Else

                ' no more controls in THIS panel so drop down to base object code.
                ' to shift the tabbing to the next device form, or back to the top
                ' whichever is appropriate.
                processKeySuccess = MyBase.ProcessTabKey(forward)


            End If
        Else
            ' no more controls in THIS panel so drop down to base object code.
            ' to shift the tabbing to the next device form, or back to the top
            ' whichever is appropriate.
            processKeySuccess = MyBase.ProcessTabKey(forward)

        End If

        ' Paths that moved focus directly report True. Only the base-class paths can return
        ' another value.
        Return processKeySuccess

    End Function

    
    ' *****************************************************************
    '
    '                 PRIVATE METHODS AND MEMBERS
    '
    ' *****************************************************************

    ' -------------------------------------------------------------------
    '  Handle module slot configuration change eventsfrom the device
    ' -------------------------------------------------------------------
    Private Sub deviceModuleSlotListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)

        ' only pay attention to items in the module slot list that have been changed
        ' by the NMI layer.
        If (e.ListChangedType = ListChangedType.ItemChanged) Then

            ' Only ItemChanged events reach here, so added, removed or reset slots are ignored.
            ' Module labels are refreshed before channels, and the channel pass rereads module
            ' types to decide which channels are live.
            updateModuleTypesDisplay()

            updateChannelOverviewDisplay()

            UpdateAppearance()

        End If

    End Sub


    Private Sub allFrameModuleTypeLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub allFrameModuleTypeLabel_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub allFrameModuleTypeLabel_MouseHover(ByVal sender As System.Object, ByVal e As EventArgs)

    End Sub

    ' --------------------------------------------------------------------------------------
    '   This function will determine if a channel in the AllFrame devices audio input 
    '   matrix maps to an active analog or digital input module in the device
    ' --------------------------------------------------------------------------------------
    Private Function isAllframeAudioInputChan(ByVal chanIdx As Integer) As Boolean

        ' Four channels per module: chanIdx \ 4 picks the slot, so channels 8 to 11 map to slot 2.
        ' Mic pre, analog input and digital I/O modules count as inputs. chanIdx must stay below
        ' four times the slot count.
        Dim modIdx As Integer
        Dim modType As ModuleTypeId
        Dim isInput As Boolean

        modIdx = chanIdx \ CHANS_PER_MODULE
        isInput = False

        modType = deviceForm.NimDevice.AllFrameModuleSlots(modIdx).ModuleType
            
        Select Case modType

            Case ModuleTypeId.MODULE_MIC_INPUT
                isInput = True
            Case ModuleTypeId.MODULE_ANALOG_INPUT
                isInput = True
            Case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT
                isInput = True
            Case Else
                isInput = False

        End Select

        Return isInput

    End Function

    ' --------------------------------------------------------------------------------------
    '   This function will determine if a channel in the AllFrame devices audio output 
    '   matrix maps to an active analog or digital output module in the device
    ' --------------------------------------------------------------------------------------
    Private Function isAllframeAudioOutputChan(ByVal chanIdx As Integer) As Boolean

        ' Uses the same four-channel grouping as the input check, so channel 5 maps to slot 1.
        ' Analog output and digital I/O modules count as outputs. A digital I/O slot therefore
        ' lights its four channels in both the input and output grids.
        Dim modIdx As Integer
        Dim modType As ModuleTypeId
        Dim isOutput As Boolean

        modIdx = chanIdx \ CHANS_PER_MODULE
        isOutput = False

        modType = deviceForm.NimDevice.AllFrameModuleSlots(modIdx).ModuleType
            
        Select Case modType

            Case ModuleTypeId.MODULE_ANALOG_OUTPUT
                isOutput = True
            Case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT
                isOutput = True
            Case Else
                isOutput = False

        End Select

        Return isOutput

    End Function

    ' --------------------------------------------------------------------------------------
    '   This function will determine if the device has a mic pre in it. If it does
    '   the mic ctrl configure button will be visible and allow the user to set
    '   controls to the Mic Pre Ctrl screen.
    ' --------------------------------------------------------------------------------------
    Public Function isAllframeMicCtrlCapable() As Boolean

        ' Scans the fixed slots 0 to 5 and stops at the first mic input module. It needs at least
        ' six slots and returns False when none holds a mic input.
        Dim moduleIdx As Integer
        Dim modType As ModuleTypeId
        Dim hasControllableMicPre As Boolean

        hasControllableMicPre = False


        For moduleIdx = 0 To 5

            modType = deviceForm.NimDevice.AllFrameModuleSlots(moduleIdx).ModuleType
            ' if the current module type is the MIC PRE, then the device has a mic 
            ' pre in it and the Mic Ctrl button should be visible.
            If modType = ModuleTypeId.MODULE_MIC_INPUT Then
                hasControllableMicPre = True
                Exit For
            End If

        Next moduleIdx

        Return hasControllableMicPre

    End Function

    ' --------------------------------------------------------------------------------------
    '   This function will determine if the device has a Dio in it. If it does
    '   the clk source drop down will be visible and allow the user to set
    '   controls. 
    ' --------------------------------------------------------------------------------------
    Public Function isAllframeClkSourceControllable() As Boolean

        ' Scans the same fixed six slots for the first digital I/O module and returns False when
        ' none is present.
        Dim moduleIdx As Integer
        Dim modType As ModuleTypeId
        Dim hasControllableDio As Boolean

        hasControllableDio = False


        For moduleIdx = 0 To 5

            modType = deviceForm.NimDevice.AllFrameModuleSlots(moduleIdx).ModuleType
            ' if the current module type is the Dio, then the device has a dio 
            ' in it and the clk source control should be visible.
            If modType = ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT Then
                hasControllableDio = True
                Exit For
            End If

        Next moduleIdx

        Return hasControllableDio

    End Function

    Public Sub updateModuleTypesDisplay()

        ' For each slot, this sets the label style by module type and the text from the module
        ' type dictionary. It adds a clock warning image on a digital I/O slot that is the desired
        ' clock source but not the actual one.
        Dim moduleIdx As Integer
        Dim modType As ModuleTypeId
        Dim modStr As String

        Dim okToAssignBadClkSource As Boolean

        ' The loop follows the slot collection's count, unlike the fixed 0 to 5 scans. An empty
        ' collection gives -1, and the loop does nothing.
        Dim maxModuleIdx As Integer = deviceForm.NimDevice.AllFrameModuleSlots.Count - 1

        For moduleIdx = 0 To maxModuleIdx

            modType = deviceForm.NimDevice.AllFrameModuleSlots(moduleIdx).ModuleType

            If modType = ModuleTypeId.MODULE_EMPTY_SLOT Then
                ' Empty slots are shown in the disabled color and in italic. Unrecognized or
                ' unresponsive modules are black italic, and real modules are black regular.
                moduleTypeLabelList(moduleIdx).ForeColor = IxsaBexConstants.deviceDetailsDisabledFontColor
                ' The second Font assignment is built from the first, keeping Arial 8 and changing
                ' only the style.
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font("Arial", 8)
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font(moduleTypeLabelList(moduleIdx).Font, System.Drawing.FontStyle.Italic)

            ElseIf (modType = ModuleTypeId.MODULE_UNRECOGNIZED) Or (modType = ModuleTypeId.MODULE_UNRESPONSIVE) Then
                moduleTypeLabelList(moduleIdx).ForeColor = System.Drawing.Color.Black
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font("Arial", 8)
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font(moduleTypeLabelList(moduleIdx).Font, System.Drawing.FontStyle.Italic)

            Else
                moduleTypeLabelList(moduleIdx).ForeColor = System.Drawing.Color.Black
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font("Arial", 8)
                moduleTypeLabelList(moduleIdx).Font = New System.Drawing.Font(moduleTypeLabelList(moduleIdx).Font, System.Drawing.FontStyle.Regular)

            End If

            ' The text comes from GetModuleTypeDisplayStringFromID. For a type missing from its
            ' dictionary, that function logs an error and returns Nothing; this includes every
            ' type before AllFrameModuleTypeUtil_Init has run.
            modStr = AllFrameModuleTypeUtil.GetModuleTypeDisplayStringFromID(modType)
            moduleTypeLabelList(moduleIdx).Text = modStr

            ' Reset for each slot, so a warning from one slot never carries over to the next.
            okToAssignBadClkSource = False

            If modType = ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT Then

                With deviceForm.NimDevice

                    ' the clock sources for dio modules are set in two byte sets of bits.
                    ' so the lower 4 bits represent the 4 channels on the primary and 
                    ' the upper 4 bits represent the channels on the secondary.
                    If .DesiredClkSource <> Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64 Then

                        ' A slot matches when DesiredClkSource minus 32, or minus 16, equals its
                        ' index. For slot 2 that is a desired source of 34 or 18. The warning then
                        ' depends only on the desired and actual sources differing.
                        If (moduleIdx = (.DesiredClkSource - 32)) Or (moduleIdx = (.DesiredClkSource - 16)) Then

                            If .DesiredClkSource <> .ActualClkSource Then
                                okToAssignBadClkSource = True
                            End If

                        End If

                    End If

                End With

            End If

            ' The image is assigned on every pass. The icon therefore clears once the sources
            ' agree or the slot stops holding a digital I/O module.
            If okToAssignBadClkSource = True Then
                ' leave the warning icon as visible.
                moduleTypeLabelList(moduleIdx).Image = My.Resources.Bad_Local_Clock
            Else
                ' when an icon is not needed, assign it a NULL object which has the side effect of turning it off
                moduleTypeLabelList(moduleIdx).Image = Nothing

            End If

        Next moduleIdx

    End Sub

    Public Sub updateChannelOverviewDisplay()

        ' Enables the input and output status labels for channels 0 to 23. A channel is live only
        ' if it is below the device's channel count and its slot holds a suitable module. All
        ' other channels are disabled and greyed, and their labels are tagged with byte 255.
        Dim chanIdx As Integer

        ' And evaluates both sides, so the module check runs for every channel, even beyond the
        ' channel count. AllFrameModuleSlots therefore needs at least six entries.
        For chanIdx = 0 To 23

            ' check from an audio chanengelty perspective
            ' then verify that channel from the module type perspective.
            If (chanIdx < deviceForm.NimDevice.AudioInChannelCt) And isAllframeAudioInputChan(chanIdx) Then
                ' Live labels get the Integer channel number as Tag, while disabled ones get the
                ' Byte 255. Code reading Tag sees either type.
                inputStatusLabelList(chanIdx).Tag = chanIdx
                inputStatusLabelList(chanIdx).Enabled = True
                inputStatusLabelList(chanIdx).BorderStyle = BorderStyle.FixedSingle
                inputIDLabelList(chanIdx).Tag = chanIdx
                inputIDLabelList(chanIdx).ForeColor = Color.White
                inputIDLabelList(chanIdx).Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
            Else
                inputStatusLabelList(chanIdx).Tag = CByte(255)
                inputStatusLabelList(chanIdx).Enabled = False
                inputStatusLabelList(chanIdx).BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
                inputStatusLabelList(chanIdx).BorderStyle = BorderStyle.None
                inputIDLabelList(chanIdx).Tag = CByte(255)
                inputIDLabelList(chanIdx).ForeColor = Color.Gray
                inputIDLabelList(chanIdx).Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
            End If

            ' check from an audio chanengelty perspective
            ' then verify that channel from the module type perspective.
            If (chanIdx < deviceForm.NimDevice.AudioOutChannelCt) And isAllframeAudioOutputChan(chanIdx) Then
                ' With AudioOutChannelCt 8 and an analog output card in slot 1, channels 4 to 7
                ' are enabled. Channels 8 and above stay disabled whatever module their slot
                ' holds.
                outputStatusLabelList(chanIdx).Tag = chanIdx
                outputStatusLabelList(chanIdx).Enabled = True
                outputStatusLabelList(chanIdx).BorderStyle = BorderStyle.FixedSingle
                outputIDLabelList(chanIdx).Tag = chanIdx
                outputIDLabelList(chanIdx).ForeColor = Color.White
                outputIDLabelList(chanIdx).Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
            Else
                outputStatusLabelList(chanIdx).Tag = CByte(255)
                outputStatusLabelList(chanIdx).Enabled = False
                outputStatusLabelList(chanIdx).BackColor = IxsaBexConstants.deviceDetailsAudioInOutDisabledColor
                outputStatusLabelList(chanIdx).BorderStyle = BorderStyle.None
                outputIDLabelList(chanIdx).Tag = CByte(255)
                outputIDLabelList(chanIdx).ForeColor = Color.Gray
                outputIDLabelList(chanIdx).Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
            End If
        Next chanIdx

    End Sub
        
End Class
