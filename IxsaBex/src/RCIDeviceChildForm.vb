''' <summary>
''' Child form for one device record; both data objects are bound to the designer's binding sources
''' so the window title follows DeviceLabel, while the other controls are filled by the refresh
''' methods below and kept current through PropertyChanged handlers that live from OnLoad until a
''' user close.
''' </summary>
Public Class RCIDeviceChildForm
    Implements IPrintDocEventHandler
    ''' <summary>
    ''' Network-wide data shared by every device window (taken from
    ''' IxsaBexMDIParent.NMI); supplies SampleRate, AutoModeFlag and ExecMode.
    ''' </summary>
    Private myNIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
    ''' <summary>
    ''' The single device this window shows and edits; every user change in this form is written
    ''' straight into its properties.
    ''' </summary>
    Private myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice

    ''' <summary>
    ''' Builds the controls first so the binding sources exist, then attaches both data objects to
    ''' them; a Nothing device returns early and leaves both fields unset.
    ''' </summary>
    Public Sub New(ByVal deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        InitializeComponent()

        ' With no device the fields stay Nothing, which is why the refresh and selection methods
        ' each check myNIMDeviceData before use.
        If (deviceDataSource Is Nothing) Then
            Me.Close()
            Return
        End If

        'Assign a reference to the NetworkManagerInterface object
        '   that is common for all DeviceDetail classes
        myNIMNetworkManagerInterfaceData = IxsaBexMDIParent.NMI
        'Attach the Network Manager Data source object with the binding source
        NetworkManagerInterfaceBindingSource.DataSource = myNIMNetworkManagerInterfaceData

        myNIMDeviceData = deviceDataSource
        NMIDeviceBindingSource.DataSource = myNIMDeviceData

        Return
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'Sets up the Screen by initialize any screen and data
        '   information.

        'Set up Overview Labels
        DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(RCIIDLabel, myNIMDeviceData)
        ' Fills the label box from the device; the Leave handler later writes it back through the
        ' matching update helper.
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(RCIUserLabelTextBox, myNIMDeviceData)

        ' The slot list must be built before RefreshText runs, because RefreshText selects an
        ' entry by its text and needs that entry to exist.
        RCIOutputChannelsComboBox_InitializeItemsCollection()
        RCIOutputChannelsComboBox_RefreshText()

        ' Runs after the slot list is filled because it also enables or disables the slot box from
        ' the sync flag.
        RCIMCSyncRadioButton_Refresh()

        RCIControlGroupComboBox_RefreshText()

        DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(RCIPortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

        DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(RCIActiveStatusToolStripStatusLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

        'Link the NetworkManagerInterface Object to the on screen NIM objects
        AddHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf myNIMNetworkManagerInterfaceData_PropertyChanged
        ' Handlers are added only here and removed only in OnFormClosing; the two must stay
        ' paired, or a closed form would keep receiving change events from the shared objects.
        AddHandler myNIMDeviceData.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged

        'Setup Parent Menus
        '   Note:: This function should always be executed last as it sets up all parent menus "Enable" status and any
        '       other properties for the parent menu's.
        'Note:: Form Menu's should not be modified by the form itself it should only modify the children menu's
        'Setup File Menu
        SetupFileMenu()

        'Setup Edit Menu
        SetupEditMenu()

        'Setup Tools Menu
        SetupToolsMenu()

        ' The base call, which raises Load, comes after all setup so Load subscribers see fully
        ' filled controls.
        MyBase.OnLoad(e)
        Return
    End Sub

    ''' <summary>
    ''' A user close detaches the data handlers; every other close reason is cancelled, so this
    ''' window only goes away through a user close.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' Form.Close, as called by the Close Window item, also arrives here with UserClosing.
        If (e.CloseReason = CloseReason.UserClosing) Then
            'Remove all Event Handlers on close.. This form will no longer receive and events
            RemoveHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf myNIMNetworkManagerInterfaceData_PropertyChanged
            RemoveHandler myNIMDeviceData.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged
        Else
            e.Cancel = True
        End If

        MyBase.OnFormClosing(e)
        Return
    End Sub

    ''' <summary>
    ''' Rebuilds the monitor slot list from the shared sample rate: index 0 is always "Mute",
    ''' followed by two-digit slot numbers from "01" up to the highest slot for that rate.
    ''' </summary>
    Private Sub RCIOutputChannelsComboBox_InitializeItemsCollection()
        Dim highestOutputNumber As New Integer
        Dim highestOutput As Integer = 0

        ' 1X allows 64 slots, 2X 32 and 4X 16; e.g. at 2X the list holds 33 entries, "Mute" then
        ' "01" to "32". Any other mode leaves highestOutput at 0, so only "Mute" is listed.
        Select Case (SampleRateUtil.SampleRateUtil_GetSampleRateModeFromSampleRate(myNIMNetworkManagerInterfaceData.SampleRate))
            Case SampleRateUtil.SampleRateModeId.SAMPLE_RATE_MODE_1X
                highestOutput = 64
            Case SampleRateUtil.SampleRateModeId.SAMPLE_RATE_MODE_2X
                highestOutput = 32
            Case SampleRateUtil.SampleRateModeId.SAMPLE_RATE_MODE_4X
                highestOutput = 16
        End Select

        ' Clearing drops the current selection, so callers must follow with
        ' RCIOutputChannelsComboBox_RefreshText.
        RCIOutputChannelsComboBox.Items.Clear()
        RCIOutputChannelsComboBox.Items.Add("Mute")
        For highestOutputNumber = 1 To highestOutput
            RCIOutputChannelsComboBox.Items.Add(highestOutputNumber.ToString("D2"))
        Next

        Return
    End Sub

    ''' <summary>
    ''' Shows the device's 0-based slot as the list's 1-based text; 255 is the mute value.
    ''' </summary>
    Private Sub RCIOutputChannelsComboBox_RefreshText()
        Dim outputSlot As Byte
        Dim outputName As String
        If Not (myNIMDeviceData Is Nothing) Then
            outputSlot = myNIMDeviceData.RciMonitorOutputSlot
            If (outputSlot = 255) Then
                outputName = "Mute"
            Else
                ' Byte plus an Integer literal widens to Integer, so the sum does not overflow;
                ' e.g. slot 4 displays as "05".
                outputName = (outputSlot + 1).ToString("D2")
            End If

            RCIOutputChannelsComboBox.Text = outputName
        End If

        Return
    End Sub

    ''' <summary>
    ''' Mirrors McsSyncModeFlag onto the On/Off pair; while sync is on, the monitor slot box is
    ''' disabled so no slot can be picked.
    ''' </summary>
    Private Sub RCIMCSyncRadioButton_Refresh()
        Dim mcsSyncEnabledflag As Boolean

        If Not (myNIMDeviceData Is Nothing) Then
            mcsSyncEnabledflag = myNIMDeviceData.McsSyncModeFlag

            Me.RCIMCSyncOnRadioButton.Checked = mcsSyncEnabledflag
            Me.RCIMCSSyncOffRadioButton.Checked = Not (mcsSyncEnabledflag)
            Me.RCIOutputChannelsComboBox.Enabled = Not (mcsSyncEnabledflag)
        End If

        Return
    End Sub

    ''' <summary>
    ''' Selects the combo entry for the device's RemoteCtrlGroup; ids outside 1 to 4 leave the box
    ''' unchanged.
    ''' </summary>
    Private Sub RCIControlGroupComboBox_RefreshText()
        Dim controlGroupId As MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID
        Dim controlGroupName As String

        If Not (myNIMDeviceData Is Nothing) Then
            controlGroupId = myNIMDeviceData.RemoteCtrlGroup
            With Me
                If ((controlGroupId >= 1) AndAlso (controlGroupId <= 4)) Then
                    With .RCIControlGroupComboBox
                        ' Id 4 maps to the last entry ("Control Group Off"); the other ids use the
                        ' entry at id - 1, e.g. id 2 shows "Control Group 2".
                        If (controlGroupId = 4) Then
                            controlGroupName = .Items.Item(.Items.Count - 1).ToString
                        Else
                            controlGroupName = .Items.Item(controlGroupId - 1).ToString
                        End If
                        .Text = controlGroupName
                    End With
                End If
            End With
        End If

        Return
    End Sub

    ''' <summary>
    ''' Puts a combo box back to the device's stored value, picked by the control's Name; only the
    ''' control group box is handled, so any other name does nothing.
    ''' </summary>
    Private Sub RCIRefreshSpecificComboBox(ByRef localComboBox As ComboBox)
        Dim comboBoxName As String

        comboBoxName = localComboBox.Name
        Select Case (comboBoxName)
            Case "RCIControlGroupComboBox"
                RCIControlGroupComboBox_RefreshText()
        End Select

        Return
    End Sub

    ''' <summary>
    ''' Reacts to changes in the shared network data: AutoModeFlag affects the RX mode label, and
    ''' SampleRate changes how many monitor slots exist.
    ''' </summary>
    Private Sub myNIMNetworkManagerInterfaceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        'Handles property change events sent by the networkManagerInterface object
        Select Case (e.PropertyName)
            Case "AutoModeFlag"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(RCIPortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)
            ' The list is rebuilt first, then the device slot is selected again, since the clear
            ' inside the rebuild removes the selection.
            Case "SampleRate"
                RCIOutputChannelsComboBox_InitializeItemsCollection()
                RCIOutputChannelsComboBox_RefreshText()
        End Select
    End Sub

    ''' <summary>
    ''' Sends each device property change to the one refresh that shows it; properties not listed
    ''' here are ignored by this form.
    ''' </summary>
    Private Sub myNIMDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        'Handles property change events sent by the myDeviceDetailNIMdevice object
        Select Case e.PropertyName
            Case "LocationLabel", "DeviceLabel"
                DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(RCIIDLabel, myNIMDeviceData)
            Case "UserLabel"
                DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(RCIUserLabelTextBox, myNIMDeviceData)
            Case "RciMonitorOutputSlot"
                RCIOutputChannelsComboBox_RefreshText()
            Case "McsSyncModeFlag"
                RCIMCSyncRadioButton_Refresh()
            Case "RemoteCtrlGroup"
                RCIControlGroupComboBox_RefreshText()
            ' The status icon depends on the beacon and edit-lock flags as well as the shared
            ' data, so either change redraws it.
            Case "BeaconModeFlag", "EditLockFlag"
                DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(RCIActiveStatusToolStripStatusLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)
            Case "AudioOutManualAnetRxCfg"
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshANetRXModeLabelText(RCIPortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)
        End Select
        Return

    End Sub

    ''' <summary>
    ''' Arrow keys open a closed list instead of stepping the selection, so a choice is only applied
    ''' through SelectionChangeCommitted; Escape closes an open list and restores the device value.
    ''' </summary>
    Private Sub RCIHandleComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RCIControlGroupComboBox.KeyDown
        'This function deals with user input from key events for the combobox
        '   Note:: this event is triggered only if the dropdown is closed....
        Dim localComboBox As ComboBox
        ' Handles is only wired to the control group box, so the cast to ComboBox holds for every
        ' call.
        localComboBox = DirectCast(sender, ComboBox)
        With Me
            Select Case e.KeyCode
                Case Keys.Up, Keys.Left, Keys.Right, Keys.Down
                    If Not (localComboBox.DroppedDown) Then
                        localComboBox.DroppedDown = True
                        e.Handled = True
                    End If
                Case Keys.Escape
                    If (localComboBox.DroppedDown) Then
                        localComboBox.DroppedDown = False
                        ' Restoring the device value here drops any entry the user highlighted but
                        ' did not commit.
                        .RCIRefreshSpecificComboBox(localComboBox)
                        e.Handled = True
                    End If
            End Select
        End With
        Return
    End Sub

    ''' <summary>
    ''' Reads the device without a Nothing check, so it relies on the constructor having stored a
    ''' device.
    ''' </summary>
    Private Sub RCIUserLabelTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIUserLabelTextBox.Enter
        'Ensure that if there is a name it gets displayed fully
        RCIUserLabelTextBox.Text = myNIMDeviceData.UserLabel
        Return
    End Sub

    ''' <summary>
    ''' Enter commits the label and moves focus to the next control; Handled stops the Enter
    ''' character from reaching the text box.
    ''' </summary>
    Private Sub RCIUserLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RCIUserLabelTextBox.KeyPress
        If (e.KeyChar = Chr(Keys.Enter)) Then
            DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(RCIUserLabelTextBox, myNIMDeviceData)
            ' Moving focus raises the Leave handler, so the update helper runs a second time with
            ' the same text.
            ProcessTabKey(True)
            e.Handled = True
        End If

        Return
    End Sub

    ''' <summary>
    ''' Writes the typed label into the device, then redisplays it from the device, so the box shows
    ''' whatever the update helper stored.
    ''' </summary>
    Private Sub RCIUserLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIUserLabelTextBox.Leave
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(RCIUserLabelTextBox, myNIMDeviceData)

        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(RCIUserLabelTextBox, myNIMDeviceData)
        Return
    End Sub

    ''' <summary>
    ''' Maps the chosen index to a control group id for this device's TypeId and applies it only
    ''' after the user confirms.
    ''' </summary>
    Private Sub RCIControlGroupComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIControlGroupComboBox.SelectionChangeCommitted
        Dim msgboxResult As System.Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
        Dim localControlGroupId As MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID
        Dim currentControlGroupId As MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID

        If Not (myNIMDeviceData Is Nothing) Then
            With Me
                localControlGroupId = MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupUtil_GetRemoteControlGroupIdFromSelectedIndex(myNIMDeviceData.TypeId, _
                                                                                                                              .RCIControlGroupComboBox.SelectedIndex)
                currentControlGroupId = myNIMDeviceData.RemoteCtrlGroup

                ' Ids at or above NumOfMicPreRemoteControlGroupIDs are ignored: nothing is written
                ' and the box keeps the user's pick until it loses focus.
                If (localControlGroupId < MicPreRemoteControlGroupUtil.NumOfMicPreRemoteControlGroupIDs) Then
                    If (currentControlGroupId <> localControlGroupId) Then
                        'Display a prompt to the user only if the control group value selected is different then what is currently
                        '   set on the device.
                        msgboxResult = IxsaBex.NetworkManagerMessageBox.ShowMB(Me, _
                                                  "Change the Remote Control Group?", _
                                                  "Control Group", _
                                                  NMMessageBoxButtons.YesNo, _
                                                  NMMessageBoxIcon.Question, _
                                                  MessageBoxDefaultButton.Button1)
                        ' A result of None changes nothing and does not revert the box; only an
                        ' explicit No restores the device's value.
                        If Not (msgboxResult = Windows.Forms.DialogResult.None) Then
                            If Not (msgboxResult = Windows.Forms.DialogResult.Yes) Then
                                'User selected NO, do not apply prompted changes...reset...
                                .RCIControlGroupComboBox_RefreshText()
                                ' Focus goes back to the box with its contents selected so the
                                ' user can choose again.
                                .RCIControlGroupComboBox.Focus()
                                .RCIControlGroupComboBox.SelectAll()
                            Else
                                'User selected YES
                                myNIMDeviceData.RemoteCtrlGroup = localControlGroupId
                            End If
                        End If
                    End If
                End If
            End With
        End If

        Return
    End Sub

    ''' <summary>
    ''' When focus leaves the control group box, the device value is redisplayed, dropping any
    ''' choice that was not confirmed.
    ''' </summary>
    Private Sub RCIHandleComboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIControlGroupComboBox.Leave
        Dim localComboBox As ComboBox
        localComboBox = DirectCast(sender, ComboBox)

        RCIRefreshSpecificComboBox(localComboBox)
        Return
    End Sub

    Private Sub RCIDeviceChildForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    ''' <summary>
    ''' Turns the chosen entry into a slot value: "Mute" becomes 255, and a number becomes that
    ''' number minus 1, e.g. "05" becomes 4. The value is written only when it differs from the
    ''' device's.
    ''' </summary>
    Private Sub RCIOutputChannelsComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIOutputChannelsComboBox.SelectionChangeCommitted
        Dim resultAsString As String
        Dim localOutputSlot As Byte
        Dim currentOutputSlot As Byte
        Dim invalidValue As Boolean

        If Not (myNIMDeviceData Is Nothing) Then
            With Me.RCIOutputChannelsComboBox
                currentOutputSlot = myNIMDeviceData.RciMonitorOutputSlot
                localOutputSlot = 0
                invalidValue = False

                ' The text comes from the list entry at SelectedIndex, which the rebuild method
                ' guarantees is "Mute" or a two-digit number.
                resultAsString = .Items.Item(.SelectedIndex).ToString

                If (resultAsString = "Mute") Then
                    localOutputSlot = 255
                ElseIf (Byte.TryParse(resultAsString, localOutputSlot)) Then
                    '"Audio Out Slot" is 0-based with the user interface being 1-based
                    localOutputSlot = localOutputSlot - 1
                Else
                    'Can not convert the value, invalid, revert back to given information and return
                    invalidValue = True
                    ' Text that does not parse falls back to the device's current slot.
                    localOutputSlot = currentOutputSlot
                End If

                'Check to see if there is a reason to update the underlying system value.
                If Not (invalidValue) Then
                    'Validate that the value selected actually needs to be written to the underlying object
                    If (localOutputSlot <> currentOutputSlot) Then
                        ' From here the flag means that a write to the device is needed.
                        invalidValue = True
                    End If
                End If

                'Check to see if there is a reason to update the underlying system value.
                If (invalidValue) Then
                    'Write the value to the underlying object
                    myNIMDeviceData.RciMonitorOutputSlot = localOutputSlot
                End If
            End With
        End If

        Return

    End Sub

    ''' <summary>
    ''' Shared by both radio buttons: the clicked one is checked explicitly, then the On button's
    ''' state becomes the flag, e.g. clicking Off writes False. The value is written even when it
    ''' matches the device.
    ''' </summary>
    Private Sub RCIMCSyncRadioButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIMCSSyncOffRadioButton.Click, RCIMCSyncOnRadioButton.Click
        Dim localRadioButton As RadioButton
        Dim currentMcsSyncModeFlag As Boolean

        If Not (myNIMDeviceData Is Nothing) Then
            localRadioButton = DirectCast(sender, RadioButton)
            localRadioButton.Checked = True
            currentMcsSyncModeFlag = RCIMCSyncOnRadioButton.Checked
            myNIMDeviceData.McsSyncModeFlag = currentMcsSyncModeFlag
        End If

        Return
    End Sub

    ''' <summary>
    ''' Takes the Export item out of the File drop-down completely, so it is never shown.
    ''' </summary>
    Private Sub SetupFileMenu()
        Me.RCIFileToolStripDropDownButton.DropDownItems.Remove(RCIExportDeviceInfoToolStripMenuItem)
    End Sub

    ''' <summary>
    ''' Print and Print Preview are enabled or disabled again each time the menu opens, following
    ''' the print service's Available state at that moment.
    ''' </summary>
    Private Sub RCIFileToolStripDropDownButton_DropDownOpening(sender As Object, e As EventArgs) Handles RCIFileToolStripDropDownButton.DropDownOpening
        'Always set a var equal to the current Printer Service Object contained within the MDIParent Form
        Dim localPrintServiceObj As PrintService = IxsaBexMDIParent.myPrintService
        If (localPrintServiceObj.Available) Then
            RCIPrintDeviceInfoToolStripMenuItem.Enabled = True
            RCIPrintPreviewToolStripMenuItem.Enabled = True
        Else
            RCIPrintDeviceInfoToolStripMenuItem.Enabled = False
            RCIPrintPreviewToolStripMenuItem.Enabled = False
        End If
        Return
    End Sub

    Private Sub RCIPrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RCIPrintPreviewToolStripMenuItem.Click
        'Always set a var equal to the current Print Service Object contained within the MDIPArent Form
        Dim localPrintServiceObj As PrintService = IxsaBexMDIParent.myPrintService
        ' Passes this form together with both data objects; the last argument is Nothing.
        localPrintServiceObj.PrintPreviewDeviceDocument(Me, myNIMNetworkManagerInterfaceData, myNIMDeviceData, Nothing)
    End Sub

    Private Sub RCIPrintDeviceInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RCIPrintDeviceInfoToolStripMenuItem.Click
        'Always set a var equal to the current Print Service Object contained within the MDIPArent Form
        Dim localPrintServiceObj As PrintService = IxsaBexMDIParent.myPrintService
        localPrintServiceObj.PrintDeviceDocument(Me, myNIMNetworkManagerInterfaceData, myNIMDeviceData, Nothing)
    End Sub

    Public Sub BeginPrintEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Implements IPrintDocEventHandler.BeginPrintEventHandler

    End Sub

    ''' <summary>
    ''' Draws one page: the helper is initialised with the font and pen, then margins and position
    ''' are set, then the header and footer are drawn, in that order.
    ''' </summary>
    Public Sub PrintPageEventHandler(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Implements IPrintDocEventHandler.PrintPageEventHandler
        Dim myPen As Pen
        Dim myFooterPoint As PointF
        Dim myFont As Font


        myPen = New Pen(System.Drawing.Color.Black, 1)
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)

        'Establish the default size/margins for the print page
        '   This default system is based on a "PixelsPerInch" and the MediaBox (page size).
        '   If not changed it defaults to 8.5x11 media box
        '   72 pixels defines a total of 1 inch on a page. The upper left corner is 0,0 for x,y 
        '       cordinates. If a media box size is set then this x,y valve should reflect the 
        '       upper left corner on that page.
        'Basically a 8.5x11 page (based on 72 pixels==1 inch) would mean that the upper left
        '   corner would be 0, 792 and the bottom right corner would be 612, 0. 
        'xLeftMargin, yTopMargin, xRightMargin, yBottomMargin

        PrintUtil.prSetPrintInit(myFont, myPen, e)
        ' Left, top, right and bottom margins in the units described above; the footer below
        ' reuses the left and bottom values.
        PrintUtil.prSetMyMargins(70, _
                                 100, _
                                 770, _
                                 1000)

        PrintUtil.prSetXYMarginRel(0, 0)


        PrintUtil.prDeviceDetailHeader()

        ' Footer anchor (70, 1000) is the left margin and bottom margin set above.
        myFooterPoint.X = 70
        myFooterPoint.Y = 1000
        PrintUtil.prDeviceDetailFooter(myFooterPoint)

        myFont.Dispose()
        myPen.Dispose()


        Return
    End Sub

    ''' <summary>
    ''' This close is a user close, so OnFormClosing detaches the data handlers.
    ''' </summary>
    Private Sub RCICloseWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RCICloseWindowToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the Undo, Copy, Cut and Paste items from the control that currently has focus; it runs
    ''' at load and again each time the Edit menu opens.
    ''' </summary>
    Private Sub SetupEditMenu()
        'Rules for the Edit Menu selections enable/disabled
        '   1. Undo and Redo are based on whatever the last object in the undo/redo stack was.
        '       Initial release will include a single level undo/redo functionality only. Which means
        '       the system needs to store its "temp copy" state vs current device state.
        '   2. Cut, copy are base on the active selection property of the activecontrol
        '   3. Paste is enabled based on something having been added to the clipboard (not realated to the 
        '       general clipboard, but the softwares "copybuffer")

        With Me
            EditMenuUtil.EditMenuUtil_EnableSelections(.ActiveControl, _
                                                       .RCIUndoToolStripMenuItem, _
                                                       .RCICopyToolStripMenuItem, _
                                                       .RCICutToolStripMenuItem, _
                                                       .RCIPasteToolStripMenuItem)
        End With

        Return
    End Sub

    Private Sub RCIEditToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIEditToolStripDropDownButton.DropDownOpening
        'Parent menu item is dropping down, prior to displaying the items by the user setup/enable disabled selections
        SetupEditMenu()
        Return
    End Sub

    ''' <summary>
    ''' Dispatches by the clicked item's Name to the helper for the focused control; Redo, Fill and
    ''' Clear Text have no case and do nothing here.
    ''' </summary>
    Private Sub RCIEditToolStripDropDownButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles RCIEditToolStripDropDownButton.DropDownItemClicked
        Dim selectedMenu As String
        selectedMenu = e.ClickedItem.Name
        Select Case selectedMenu
            Case "RCIUndoToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleUndoRequest(Me.ActiveControl)
            Case "RCICopyToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleCopyRequest(Me.ActiveControl)
            Case "RCICutToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleCutRequest(Me.ActiveControl)
            Case "RCIPasteToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandlePasteRequest(Me.ActiveControl)
        End Select

        Return
    End Sub

    Private Sub SetupToolsMenu()
    End Sub

    ''' <summary>
    ''' Restore Default Hardware Settings is enabled only while the shared ExecMode is
    ''' ANETCMD_MODE_RCI_PRIVATE, checked each time the menu opens.
    ''' </summary>
    Private Sub RCIToolsToolStripDropDownButton_DropDownOpening(sender As Object, e As EventArgs) Handles RCIToolsToolStripDropDownButton.DropDownOpening
        If (myNIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE) Then
            RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Enabled = True
        Else
            RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RCIToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Click
        ' Passes ParentForm, not this child form, along with the device to reset.
        DeviceDetailsUtil.DeviceDetailsUtil_RestoreDeviceFactoryDefault(Me.ParentForm, myNIMDeviceData)
    End Sub
End Class
