''' <summary>
''' Shows one device passed to the constructor, alongside the shared interface object taken from the
''' MDI parent, and keeps the window in step with both through their PropertyChanged events. OnLoad
''' restores the view the user last picked, fills the ID, user label, mode and status controls
''' through DeviceDetailsUtil and DeviceStatusIndicatorUtil, subscribes to both objects, and prunes
''' the menus. After that, each changed property name is routed to the one refresh it affects, and
''' the port lights repaint from ConnectedPortFlags. A close by the user unsubscribes again, while
''' any other close is cancelled. The menus hand printing to the parent's print service, edit
''' commands to EditMenuUtil, and factory reset to DeviceDetailsUtil.
''' </summary>
Public Class MH10DevicePodChildForm
    Implements IPrintDocEventHandler

    ' Defines a Class level referance to the NMI and NMIDevice Data Classes (DataInterface)
    Private myNIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
    ''' <summary>
    ''' The device being shown. Its PropertyChanged events drive every refresh, and its UserData
    ''' carries the saved panel view.
    ''' </summary>
    Private myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
    ''' <summary>
    ''' Cached once from MergerPorts. The grid binds to it, and CellFormatting reads it directly by
    ''' row index.
    ''' </summary>
    Private myNIMDeviceMergerPortListData As Pro64AnetNim.DataInterface.NetworkManager.NMIMergerPortList


    ''' <summary>
    ''' InitializeComponent must run first, because the binding sources assigned below only exist
    ''' after it.
    ''' </summary>
    Public Sub New(ByVal deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)

        ' This call is required by the Windows Form Designer.
        InitializeComponent

        ' Add any initialization after the InitializeComponent() call.
        ' Make sure device data is set to something valid before we initialize
        If (deviceDataSource Is Nothing) Then
            Me.Close()
            Return
        End If

        ' Set up the Network Manager Interface so that we can set up the device observer
        myNIMNetworkManagerInterfaceData = IxsaBexMDIParent.NMI
        ' Only the interface object's PropertyChanged is used later; this binding source has no
        ' controls bound to it in the designer.
        Me.NetworkManagerInterfaceBindingSource.DataSource = myNIMNetworkManagerInterfaceData

        ' Setup this form with the correct device data now that the network interface is established
        myNIMDeviceData = deviceDataSource
        ' The designer binds the form's Text to DeviceLabel through this source, so the caption
        ' follows the device label from here on.
        Me.NMIDeviceBindingSource.DataSource = myNIMDeviceData
        ' Held separately so CellFormatting can index the list without going through the binding
        ' source.
        myNIMDeviceMergerPortListData = myNIMDeviceData.MergerPorts

        'Port / Input Names
        Me.NMIMergerPortListBindingSource.DataSource = myNIMDeviceMergerPortListData
        ' The designer already sets this DataSource; it is set again after the source's own
        ' DataSource changes.
        Me.MH10PortNamesDataGridView.DataSource = Me.NMIMergerPortListBindingSource

    End Sub


    ''' <summary>
    ''' Setup happens before MyBase.OnLoad, so Load subscribers see a fully populated form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        ' Before we do any initialization, we need to first set up the MDI Child 
        ' form to display itself in the correct manner. So Far, this is down
        ' with device information reguarding the last state if it was minimized 
        ' or it's current size (formally minimized size).

        ' Setup the default panel to show on the activation (OnLoad) of this form. This is
        ' necessary because as we cycle through the available devices, the state data for each
        ' device will be saved off. When we re-visit a device, we want to display what
        ' was previously selected by the user.

        ' Initialize detail panel view state machine
        MH10DetailPanelViewInitialization()

        ' Init some items we need to display and we also have the ability to 
        ' update these items for this Device Form
        DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(MH10IDLabel, myNIMDeviceData)
        ' Shows the stored user label rather than the designer's placeholder text.
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(MH10UserLabelTextBox, myNIMDeviceData)
        ' The mode text depends on the interface's AutoModeFlag as well as the device's port
        ' configuration, so both objects are passed in.
        DeviceDetailsUtil.DeviceDetailsUtil_RefreshMergerModeLabelText(MH10PortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)
        ' The status icon depends on the device's beacon and edit-lock flags; the property handler
        ' re-runs this call when either changes.
        DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(MH10ActiveStatusToolStripStatusLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

        ' After this child form is initialized, we now need to wire up 
        ' support for some notification events so that we can update the device 
        ' form according to changes to the device data class.
        AddHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf myNIMNetworkManagerInterfaceData_PropertyChanged
        ' Both subscriptions are removed in OnFormClosing. Adding them without that removal would
        ' leave the shared objects calling into a closed form.
        AddHandler myNIMDeviceData.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged

        ' Set up menu item state based on current device state
        Me.SetupFileMenu()
        ' At load the active control is usually the first focusable one, so the edit items start
        ' in a state that matches it.
        Me.SetupEditMenu()
        Me.SetupViewMenu()
        ' Removes the hidden manual-mode item and its separator before the Tools menu is ever
        ' shown.
        Me.SetupToolsMenu()

        ' Raises the Load event only after all of the form's own setup is done.
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' This is the only place the event handlers are detached.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)

        ' Calling Close from code, as the Close Window item does, also reports UserClosing, so
        ' handlers detach on that path too.
        If (e.CloseReason = CloseReason.UserClosing) Then
            ' Detach to the Network Manager Interface
            RemoveHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf myNIMNetworkManagerInterfaceData_PropertyChanged
            RemoveHandler myNIMDeviceData.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged
        Else
            ' Every other close reason is cancelled, so the form stays open and keeps its
            ' subscriptions.
            e.Cancel = True
        End If

        MyBase.OnFormClosing(e)

    End Sub


    ''' <summary>
    ''' Refresh forces an immediate synchronous repaint of each light, and that repaint runs
    ''' MH10PortStatusLabel_Paint, which recolours the light from the current flags.
    ''' </summary>
    Private Sub Refresh_MH10PortStatusLabel_Indicators()

        Me.MH10PortStatusLabel1.Refresh()
        Me.MH10PortStatusLabel2.Refresh()
        Me.MH10PortStatusLabel3.Refresh()
        Me.MH10PortStatusLabel4.Refresh()
        Me.MH10PortStatusLabel5.Refresh()
        Me.MH10PortStatusLabel6.Refresh()
        Me.MH10PortStatusLabel7.Refresh()
        Me.MH10PortStatusLabel8.Refresh()
        Me.MH10PortStatusLabel9.Refresh()
        Me.MH10PortStatusLabel10.Refresh()

    End Sub


    ''' <summary>
    ''' Uses the control's name to pick its flag, so a renamed port light would no longer map to its
    ''' port.
    ''' </summary>
    Private Sub MH10PortStatusLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MH10PortStatusLabel1.Paint, MH10PortStatusLabel1.Paint, MH10PortStatusLabel1.Paint, MH10PortStatusLabel2.Paint, MH10PortStatusLabel3.Paint, MH10PortStatusLabel4.Paint, MH10PortStatusLabel5.Paint, MH10PortStatusLabel6.Paint, MH10PortStatusLabel7.Paint, MH10PortStatusLabel8.Paint, MH10PortStatusLabel9.Paint, MH10PortStatusLabel10.Paint

        Try

            ' Grab control and determine offset into control collection based on name
            Dim myStatusLabel As Label = CType(sender, Label)
            ' For "MH10PortStatusLabel10", removing the 19-character prefix leaves "10". The
            ' decrement that follows gives index 9, which is the last entry of ConnectedPortFlags.
            Dim myIndex As Integer = CType(myStatusLabel.Name.Remove(0, "MH10PortStatusLabel".Length), Integer)
            myIndex -= 1

            ' Look at ActivePort Status flags to see if we need to hightlight this indicator
            Dim myStatus As Boolean = False
            ' Lights 1 to 10 read flags 0 to 9.
            myStatus = myNIMDeviceData.ConnectedPortFlags(myIndex)
            If myStatus Then
                ' A connected port is lit in the shared active colour.
                myStatusLabel.BackColor = IxsaBexConstants.deviceDetailsAudioInActiveColor
            Else
                ' A disconnected port takes the panel's own background, so the light appears
                ' blank.
                myStatusLabel.BackColor = MH10PortsPanel.BackColor
            End If

        Catch ex As Exception

            ' Post exception as warning and absorb error 
            ' so we don't fall over a bug we uncover at a later date if any.

            ' Post log event - no more action to take on the event
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)


        Finally


        End Try

    End Sub

    ' Handle What happens when Network Manager Interface Property Changed notifications happen
    Private Sub myNIMNetworkManagerInterfaceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' Which property of the Network Manager Interface has changed?
        Select Case e.PropertyName

            ' Auto mode flag has changed
            Case "AutoModeFlag"
                ' Update the port configuration and most recently played port received
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshMergerModeLabelText(MH10PortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

        End Select

    End Sub


    ' Handle What happens when Device Data changesed notifications happen
    Private Sub myNIMDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' Each property name refreshes only the control it affects. Names the form does not use
        ' fall through to Case Else.
        Select Case e.PropertyName

            ' IP address or device location label have changed
            Case "LocationLabel", "DeviceLabel"
                ' The ID label is built from both the location label and the device label, so a
                ' change to either rebuilds it.
                DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(MH10IDLabel, myNIMDeviceData)

                ' User label has changed
            Case "UserLabel"
                ' Keeps the text box in step when the label is changed from elsewhere.
                DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(MH10UserLabelTextBox, myNIMDeviceData)

                ' MBeacon mode flag for this device has changed 
            Case "BeaconModeFlag", "EditLockFlag"
                ' The status icon reflects both the beacon and edit-lock flags, so either change
                ' redraws it.
                DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(MH10ActiveStatusToolStripStatusLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

                ' Port has changed
            Case "MergerPortCfg"
                ' Update the port configuration and most recently played port received
                DeviceDetailsUtil.DeviceDetailsUtil_RefreshMergerModeLabelText(MH10PortLabel, myNIMNetworkManagerInterfaceData, myNIMDeviceData)

                ' Connected input disconnect/connected state changes
            Case "ConnectedPortFlags"
                ' Deal with port connection status changes
                Refresh_MH10PortStatusLabel_Indicators()

            ' Other device properties are deliberately ignored here.
            Case Else

        End Select

    End Sub


    ' Gain initial edit focus
    Private Sub MH10UserLabelTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MH10UserLabelTextBox.Enter

        ' Grab input from NMIDevice Data and display
        Me.MH10UserLabelTextBox.Text = myNIMDeviceData.UserLabel

    End Sub


    ' Enter key - save off user text label
    Private Sub MH10UserLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MH10UserLabelTextBox.KeyPress

        ' Return commits the label at once. ProcessTabKey then moves focus on, which makes Leave
        ' commit and refresh the text again.
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Grab input from UI control and set-up new label data
            DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(MH10UserLabelTextBox, myNIMDeviceData)

            ' Move cursor to another control - a net focus leave event will be generated
            Me.ProcessTabKey(True)
            ' Stops the Return character from reaching the text box.
            e.Handled = True
        End If

    End Sub


    ' User click off of label - save off user text label
    Private Sub MH10UserLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MH10UserLabelTextBox.Leave

        ' Grab input from UI control and set-up new label data
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(MH10UserLabelTextBox, myNIMDeviceData)

        ' Refresh label data 
        ' Clean up any white space charactors the operator may have entered
        DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(MH10UserLabelTextBox, myNIMDeviceData)

    End Sub


    Private Sub MH10PortStatusLabel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MH10PortStatusLabel1.MouseHover, MH10PortStatusLabel2.MouseHover, MH10PortStatusLabel3.MouseHover, MH10PortStatusLabel4.MouseHover, MH10PortStatusLabel5.MouseHover, MH10PortStatusLabel6.MouseHover, MH10PortStatusLabel7.MouseHover, MH10PortStatusLabel8.MouseHover, MH10PortStatusLabel9.MouseHover, MH10PortStatusLabel10.MouseHover


    End Sub

#Region "Detail View Panel State Machine"


    ' Handles initial selected view based on stored user state machine data
    Private Sub MH10DetailPanelViewInitialization()

        ' Replays the menu click handlers so that menu checks, panel visibility and the saved view
        ' are all set in one place. A PanelView matching neither case leaves the designer
        ' defaults: names panel hidden and neither item checked.
        If Not (myNIMDeviceData Is Nothing) Then

            ' Assumes UserData always holds a UI_Device_Entry_Class; any other object makes this
            ' cast throw.
            Dim myDeviceUserData As Pro64_A_Net_File_IO.UI_Device_Entry_Class = CType(myNIMDeviceData.UserData, Pro64_A_Net_File_IO.UI_Device_Entry_Class)
            Select Case (myDeviceUserData.PanelView)
                Case Pro64_A_Net_File_IO.UI_Device_Entry_Class.PanelViewType.PANELVIEW_OVERVIEW
                    Dim e As System.EventArgs = New EventArgs
                    MH10OverviewToolStripMenuItem_Click(Me, e)

                Case Pro64_A_Net_File_IO.UI_Device_Entry_Class.PanelViewType.PANELVIEW_PORT_NAMES
                    Dim e As System.EventArgs = New EventArgs
                    MH10PortNamesToolStripMenuItem_Click(Me, e)

            End Select

        End If


    End Sub

    ''' <summary>
    ''' Overrides the bound values, so the displayed text comes from the cached list rather than
    ''' from the binding.
    ''' </summary>
    Private Sub MH10PortNamesDataGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles MH10PortNamesDataGridView.CellFormatting

        ' Rows beyond the cached list keep the value the binding supplied.
        If e.RowIndex >= myNIMDeviceMergerPortListData.Count Then
            Return
        End If

        Select Case e.ColumnIndex
            ' Port/Input ID
            Case Me.portIDMH10Column.Index
                ' Shows the port number one higher than its Id, so Id 0 appears as 1 and Id 9
                ' appears as 10, matching the port light captions.
                e.Value = myNIMDeviceMergerPortListData.Item(e.RowIndex).Id + 1

                ' Port/Input Name
            Case Me.portNameMH10Column.Index
                ' Shows the port's stored label unchanged.
                e.Value = myNIMDeviceMergerPortListData.Item(e.RowIndex).Label

        End Select

    End Sub

#End Region

#Region "File Menu Specific"

    ''' <summary>
    ''' The Export item is taken out of the menu entirely, not just hidden and disabled as the
    ''' designer leaves it.
    ''' </summary>
    Private Sub SetupFileMenu()

        MH10FileToolStripDropDownButton.DropDownItems.Remove(MH10ExportDeviceInfoToolStripMenuItem)

    End Sub

    Private Sub MH10FileToolStripDropDownButton_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10FileToolStripDropDownButton.DropDownOpening

        ' The print service's availability is checked on every opening, so the print items follow
        ' it without any separate notification.
        If IxsaBexMDIParent.myPrintService.Available Then
            Me.MH10PrintDeviceInfoToolStripMenuItem.Enabled = True
            Me.MH10PrintPreviewToolStripMenuItem.Enabled = True
        Else
            Me.MH10PrintDeviceInfoToolStripMenuItem.Enabled = False
            Me.MH10PrintPreviewToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub MH10PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10PrintPreviewToolStripMenuItem.Click
        ' Passes this form, which implements IPrintDocEventHandler, together with both data
        ' objects.
        IxsaBexMDIParent.myPrintService.PrintPreviewDeviceDocument(Me, myNIMNetworkManagerInterfaceData, myNIMDeviceData, Nothing)
    End Sub

    Private Sub MH10PrintDeviceInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10PrintDeviceInfoToolStripMenuItem.Click
        IxsaBexMDIParent.myPrintService.PrintDeviceDocument(Me, myNIMNetworkManagerInterfaceData, myNIMDeviceData, Nothing)
    End Sub

    Public Sub BeginPrintEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Implements IPrintDocEventHandler.BeginPrintEventHandler
    End Sub

    ''' <summary>
    ''' Page coordinates are in hundredths of an inch. The margins span 70,100 to 770,1000, and the
    ''' footer is drawn at the bottom-left corner of that area.
    ''' </summary>
    Public Sub PrintPageEventHandler(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Implements IPrintDocEventHandler.PrintPageEventHandler
        Dim MyPen As New Pen(Color.Black, 1)
        Dim MyXY As New PointF
        Dim MyFont As New Font("Times New Roman", 10, FontStyle.Bold)

        PrintUtil.prSetPrintInit(MyFont, MyPen, e)
        PrintUtil.prSetMyMargins(70.0, 100.0, 770.0, 1000.0)
        PrintUtil.prSetXYMarginRel(0.0, 0.0)
        PrintUtil.prDeviceDetailHeader()

        ' A fresh pen is set after the header is drawn, so the port-name table draws with a known
        ' black 1-unit pen.
        MyPen.Dispose()
        MyPen = New Pen(Color.Black, 1)
        PrintUtil.prSetPen(MyPen)

        ' The table starts 30 units below the top margin, plus the relative Y offset left after
        ' the header; with an offset of 0 that gives Y = 130.
        MyXY.Y = 100.0F + PrintUtil.prGetYMarginRel() + 30
        MyXY.X = 80.0F

        PrintUtil.prMH10PortNames(MyXY)


        MyXY.X = 70.0F
        MyXY.Y = 1000.0F

        PrintUtil.prDeviceDetailFooter(MyXY)

        MyPen.Dispose()
        MyFont.Dispose()

    End Sub

    Private Sub MH10CloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10CloseWindowToolStripMenuItem.Click
        ' This close reports UserClosing, so OnFormClosing detaches the handlers instead of
        ' cancelling.
        Me.Close()
    End Sub

#End Region

#Region "Edit Menu Specific"


    Private Sub SetupEditMenu()

        With Me
            ' Enables Undo, Copy, Cut and Paste according to the focused control. It runs at load
            ' and again each time the Edit menu opens, so the items follow focus changes.
            EditMenuUtil.EditMenuUtil_EnableSelections(.ActiveControl, .MH10UndoToolStripMenuItem, _
                                                       .MH10CopyToolStripMenuItem, .MH10CutToolStripMenuItem, _
                                                       .MH10PasteToolStripMenuItem)
        End With

    End Sub

    Private Sub MH10EditToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MH10EditToolStripDropDownButton.DropDownOpening

        Me.SetupEditMenu()

    End Sub

    ''' <summary>
    ''' Dispatches by item Name string, so renaming a menu item in the designer silently stops its
    ''' command.
    ''' </summary>
    Private Sub MH10EditToolStripDropDownButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MH10EditToolStripDropDownButton.DropDownItemClicked
        Select Case (e.ClickedItem.Name)
            Case "MH10UndoToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleUndoRequest(Me.ActiveControl)
            Case "MH10CopyToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleCopyRequest(Me.ActiveControl)
            Case "MH10CutToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandleCutRequest(Me.ActiveControl)
            Case "MH10PasteToolStripMenuItem"
                EditMenuUtil.EditMenuUtil_HandlePasteRequest(Me.ActiveControl)

            ' Redo, Fill and Clear Text have no action here.
            Case Else
        End Select
    End Sub


#End Region

#Region "View Menu Specific"

    Private Sub SetupViewMenu()

    End Sub

    Private Sub MH10OverviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10OverviewToolStripMenuItem.Click

        If (myNIMDeviceData Is Nothing) Then
            Return
        End If

        ' Set menu
        MH10PortNamesToolStripMenuItem.Checked = False
        ' The two view items are kept mutually exclusive by hand, even though Port Names has
        ' CheckOnClick set.
        MH10OverviewToolStripMenuItem.Checked = True

        ' Show new detailed view
        MH10PortNamesPanel.Visible = False

        ' Set up device user data panel 
        Dim myDeviceUserData As Pro64_A_Net_File_IO.UI_Device_Entry_Class = CType(myNIMDeviceData.UserData, Pro64_A_Net_File_IO.UI_Device_Entry_Class)
        ' Saving the choice in UserData lets MH10DetailPanelViewInitialization restore it the next
        ' time this device's form loads.
        myDeviceUserData.PanelView = Pro64_A_Net_File_IO.UI_Device_Entry_Class.PanelViewType.PANELVIEW_OVERVIEW

    End Sub

    Private Sub MH10PortNamesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10PortNamesToolStripMenuItem.Click

        If (myNIMDeviceData Is Nothing) Then
            Return
        End If

        ' Set menu
        MH10OverviewToolStripMenuItem.Checked = False
        ' Set explicitly, because CheckOnClick would otherwise toggle the item off when it is
        ' clicked while already checked.
        MH10PortNamesToolStripMenuItem.Checked = True

        ' Show new detailed view
        MH10PortNamesPanel.Visible = True

        ' Set up device user data panel 
        Dim myDeviceUserData As Pro64_A_Net_File_IO.UI_Device_Entry_Class = CType(myNIMDeviceData.UserData, Pro64_A_Net_File_IO.UI_Device_Entry_Class)
        myDeviceUserData.PanelView = Pro64_A_Net_File_IO.UI_Device_Entry_Class.PanelViewType.PANELVIEW_PORT_NAMES


    End Sub

#End Region

#Region "Tools Menu Specific"

    ''' <summary>
    ''' The separator is removed together with the item, so Restore Default Hardware Settings is not
    ''' preceded by a stray separator.
    ''' </summary>
    Private Sub SetupToolsMenu()

        ' Init main menu tools items
        ' This removes the manual mode configuration item
        MH10ToolsToolStripDropDownButton.DropDownItems.Remove(MH10ManualModeConfigurationABCToolStripMenuItem)
        ' This removes the separator ahead of the restore defaults item
        MH10ToolsToolStripDropDownButton.DropDownItems.Remove(ToolStripSeparator3)

    End Sub

    Private Sub MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Click
        ' Passes the MDI parent, not this child, along with the device to be reset.
        DeviceDetailsUtil.DeviceDetailsUtil_RestoreDeviceFactoryDefault(Me.ParentForm, myNIMDeviceData)

    End Sub

    ' Only enable restoring hardware defaults in the matching execution mode
    Private Sub MH10ToolsToolStripDropDownButton_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MH10ToolsToolStripDropDownButton.DropDownOpening

        ' The Restore item has no shortcut key, so this check on each opening covers every way the
        ' item can be reached.
        If myNIMNetworkManagerInterfaceData.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Enabled = True
        Else
            MH10ToolsRestoreDefaultHardwareSettingsToolStripMenuItem.Enabled = False
        End If


    End Sub

#End Region


End Class
