#Region " Imports "

' framework
Imports System.Collections.ObjectModel
Imports System.ComponentModel

' customized
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager

#End Region

''' <summary>
'''     designer for an ASI device: Pro 16A
''' </summary>
''' <remarks>
'''     The ASI "slot assignments" are configured within the device's overview
'''     panel.  Each output zone can be assigned to a single slot range or be
'''     matrixed.
''' </remarks>
Partial Public Class ASIDeviceOverviewControl
    Inherits IxsaBex.DeviceOverviewControl

#Region " Attributes "


#Region " Constants "

    ''' <summary>
    ''' Index into deviceForm.DevicePanelList; ProcessTabKey reads the CHSET1, CHSET2 and PRESETS
    ''' entries to decide which sibling panel receives focus when tabbing off this panel's first or
    ''' last control.
    ''' </summary>
    Private Const DEVPANID_OVERVIEW As Integer = 0
    Private Const DEVPANID_CHSET1 As Integer = 1
    Private Const DEVPANID_CHSET2 As Integer = 2
    Private Const DEVPANID_PRESETS As Integer = 3

#End Region


#Region " Fields "

    ''' <summary>
    ''' Set in OnParentChanged from ParentForm. Nearly every handler dereferences it, so none of
    ''' them may run before the control has been parented.
    ''' </summary>
    Private deviceForm As DevicePodChildForm

#End Region


#Region " Control Geometry Related "

    ''' <summary>
    '''     collection of combo box controls for each channel zone group
    ''' </summary>
    ''' <remarks>
    '''     each channel zone gets assigned one control from this list
    ''' </remarks>
    Private channelZoneControlList As New List(Of ComboBox)

    ''' <summary>
    '''     list of TextBox controls for the port labels of each channel zone
    ''' </summary>
    ''' <remarks>
    '''     each channel zone gets assigned one control from this list
    ''' </remarks>
    Private channelZoneNameList As New List(Of TextBox)

#End Region


#End Region


#Region " Construction and Setup "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The order of these lists is the contract between UI and data. Position i is zone i (A to
        ' D) and maps to NimDevice.AsiPorts(i). Handlers recover the port with IndexOf(sender).
        Me.channelZoneControlList.Clear()
        Me.channelZoneControlList.Add(outputCH0116ComboBox)
        Me.channelZoneControlList.Add(outputCH1732ComboBox)
        Me.channelZoneControlList.Add(outputCH3348ComboBox)
        Me.channelZoneControlList.Add(outputCH4964ComboBox)

        ' The port label text boxes use the same zone order as the combo boxes. The same index
        ' therefore selects the combo box, the text box and the ASI port of one zone.
        Me.channelZoneNameList.Clear()
        Me.channelZoneNameList.Add(Me.outputCH0116TextBox)
        Me.channelZoneNameList.Add(Me.outputCH1732TextBox)
        Me.channelZoneNameList.Add(Me.outputCH3348TextBox)
        Me.channelZoneNameList.Add(Me.outputCH4964TextBox)

        ' Set after InitializeComponent, so the designer's Font scaling is switched off and the
        ' fixed layout keeps its pixel positions on every system font.
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.None

    End Sub

    ''' <summary>
    '''     Called when parent has initially been assigned (aka the control's 
    '''     presentation process beginning)
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks>
    '''     At this point, the NIM data objects have been instantiated for the
    '''     device which is being presented.  We will assign NIM object event
    '''     handlers for the NIM device, the "related" NMI, and the Audio Output 
    '''     channels, as well as adding organizational and navigational event
    '''     handlers here.
    ''' </remarks>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' proceed if the parent assignment is not a "clearing" operation
        If Me.Parent IsNot Nothing Then

            ' reformat the location and size of the custom control to conform 
            ' to the container, if the container is bigger, else resize the 
            ' container to fit
            If Me.Parent.Width > Me.Width Then

                ' locate and size this control within the container
                Me.Left = (Me.Parent.Width / 2) - (Me.Width / 2)

            Else

                ' locate and size this control within the container
                Me.Parent.Width = Me.Width
                ' When the parent is not wider, it is widened to exactly this control's width, so
                ' the control sits flush at the left instead of being centred.
                Me.Left = 0

            End If

            ' Vertically the parent is only ever grown; when it is already taller, Top is left as
            ' it is.
            If Me.Parent.Height < Me.Height Then

                ' locate and size this control within the container
                Me.Parent.Height = Me.Height
                ' After growing the parent to the control's height, the control is pinned to the
                ' top so nothing is clipped.
                Me.Top = 0

            End If

            ' get a reference to the DevicePodChildForm that this control is 
            ' within
            Me.deviceForm = Me.ParentForm

            ' validate the data object exists in the to be parent before 
            ' applying event handlers
            If Me.deviceForm.NimDevice IsNot Nothing Then

                '
                ' add business logic / data change notifications
                '
                AddHandler Me.deviceForm.NimDevice.PropertyChanged, AddressOf Me.nimDeviceData_PropertyChanged

                ' add organization and navigation processing
                '
                AddHandler Me.deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing

                ' add business logic for the NMI's AutoModeFlag
                '
                AddHandler Me.deviceForm.NimNMI.PropertyChanged, AddressOf Me.nimNMI_PropertyChanged

                ' add business logic for AudioOutChans data
                '
                With Me.deviceForm.NimDevice

                    ' add business logic for overview controls
                    AddHandler CType(.AudioOutChans, BindingList(Of NMIAudioOutputChan)).ListChanged, AddressOf Me.device_AudioOutChans_ListChanged

                End With

                ' add presentation and data interchange processing for 
                ' device label
                AddHandler userLabelTextBox.Enter, AddressOf Me.userLabelTextBox_Enter
                ' The label text box is edited on Enter, committed by the Enter key in KeyPress,
                ' and committed then redisplayed on Leave. All three handlers are needed for that
                ' cycle.
                AddHandler userLabelTextBox.KeyPress, AddressOf Me.userLabelTextBox_KeyPress
                ' Leave writes the edit to the device and then restores the display form of the
                ' label.
                AddHandler userLabelTextBox.Leave, AddressOf Me.userLabelTextBox_Leave

                '
                ' adds event handler for manage slot assignments
                '
                AddHandler Me.ManageSlotAssignmentsCheckBox.Click, AddressOf Me.ManageSlotAssignmentsCheckBox_Click

                '
                ' add presentation and data interchange processing for 
                ' zone labels
                '

                ' ZONE A
                '
                AddHandler Me.outputZoneALabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

                ' add presentation processing for associated channel BASE SLOT
                AddHandler Me.channelZoneControlList(0).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted
                ' assign handlers for UI interaction or state transition
                AddHandler Me.channelZoneControlList(0).KeyDown, AddressOf Me.comboBox_KeyDown
                ' Leave redisplays the combo from the data, so any uncommitted keyboard change to
                ' a slot range is discarded when focus moves away.
                AddHandler Me.channelZoneControlList(0).Leave, AddressOf Me.comboBox_Leave

                ' Each port gets its own wrapper handler because the shared handler needs a fixed
                ' port index. This line and the three like it require AsiPorts to hold at least
                ' four entries.
                AddHandler Me.deviceForm.NimDevice.AsiPorts(0).PropertyChanged, AddressOf Me.asiPort0_PropertyChanged

                ' add presentation and data interchange processing for 
                ' associated channel NAME 
                AddHandler Me.channelZoneNameList(0).Enter, AddressOf Me.portLabelTextBox_Enter
                ' KeyPress commits the port label only on the Enter key; any other key is left to
                ' the text box.
                AddHandler Me.channelZoneNameList(0).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
                ' Leave commits the port label and then shows the display form, which is the
                ' placeholder when the label is empty.
                AddHandler Me.channelZoneNameList(0).Leave, AddressOf Me.portLabelTextBox_Leave

                ' ZONE B
                '
                AddHandler Me.outputZoneBLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

                ' add presentation processing for associated channel BASE SLOT
                AddHandler Me.channelZoneControlList(1).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted
                ' assign handlers for UI interaction or state transition
                AddHandler Me.channelZoneControlList(1).KeyDown, AddressOf Me.comboBox_KeyDown
                ' Zone B repeats zone A's wiring with list index 1, which must match AsiPorts(1)
                ' below.
                AddHandler Me.channelZoneControlList(1).Leave, AddressOf Me.comboBox_Leave

                ' The zone B wrapper always forwards port index 1.
                AddHandler Me.deviceForm.NimDevice.AsiPorts(1).PropertyChanged, AddressOf Me.asiPort1_PropertyChanged

                ' add presentation and data interchange processing for 
                ' associated channel NAME 
                AddHandler Me.channelZoneNameList(1).Enter, AddressOf Me.portLabelTextBox_Enter
                ' Port label handlers for zone B, sharing the same methods as the other zones;
                ' IndexOf(sender) tells them apart.
                AddHandler Me.channelZoneNameList(1).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
                ' Same commit-then-redisplay Leave step as zone A.
                AddHandler Me.channelZoneNameList(1).Leave, AddressOf Me.portLabelTextBox_Leave

                ' ZONE C
                '
                AddHandler Me.outputZoneCLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

                ' add presentation processing for associated channel BASE SLOT
                AddHandler Me.channelZoneControlList(2).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted
                ' assign handlers for UI interaction or state transition
                AddHandler Me.channelZoneControlList(2).KeyDown, AddressOf Me.comboBox_KeyDown
                ' Zone C uses list index 2, which pairs with AsiPorts(2).
                AddHandler Me.channelZoneControlList(2).Leave, AddressOf Me.comboBox_Leave

                ' The zone C wrapper always forwards port index 2.
                AddHandler Me.deviceForm.NimDevice.AsiPorts(2).PropertyChanged, AddressOf Me.asiPort2_PropertyChanged

                ' add presentation and data interchange processing for 
                ' associated channel NAME 
                AddHandler Me.channelZoneNameList(2).Enter, AddressOf Me.portLabelTextBox_Enter
                ' Zone C port label commit on the Enter key.
                AddHandler Me.channelZoneNameList(2).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
                ' Zone C port label commit and redisplay on Leave.
                AddHandler Me.channelZoneNameList(2).Leave, AddressOf Me.portLabelTextBox_Leave

                ' ZONE D
                '
                AddHandler Me.outputZoneDLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

                ' add presentation processing for associated channel BASE SLOT
                AddHandler Me.channelZoneControlList(3).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted
                ' assign handlers for UI interaction or state transition
                AddHandler Me.channelZoneControlList(3).KeyDown, AddressOf Me.comboBox_KeyDown
                ' Zone D uses list index 3, the last zone, which pairs with AsiPorts(3).
                AddHandler Me.channelZoneControlList(3).Leave, AddressOf Me.comboBox_Leave

                ' The zone D wrapper always forwards port index 3.
                AddHandler Me.deviceForm.NimDevice.AsiPorts(3).PropertyChanged, AddressOf Me.asiPort3_PropertyChanged

                ' add presentation and data interchange processing for 
                ' associated channel NAME 
                AddHandler Me.channelZoneNameList(3).Enter, AddressOf Me.portLabelTextBox_Enter
                ' Zone D port label commit on the Enter key.
                AddHandler Me.channelZoneNameList(3).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
                ' Zone D port label commit and redisplay on Leave.
                AddHandler Me.channelZoneNameList(3).Leave, AddressOf Me.portLabelTextBox_Leave

                '
                ' set initial control state
                '

                Dim audioOutChannelCt As Integer = Me.deviceForm.NimDevice.AudioOutChannelCt
                ' The port count is the divisor in the slot label formula below. A count of zero
                ' makes that integer division throw.
                Dim asiPortCt As Integer = Me.deviceForm.NimDevice.AsiPorts.Count

                ' update control appearance and formatting
                Me.UpdateAppearance()

                ' update dynamic elements with model data
                IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(Me.deviceIDLabel, Me.deviceForm.NimDevice)
                ' Fills the user label box with its display form before the user focuses it.
                IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(Me.userLabelTextBox, Me.deviceForm.NimDevice)

                ' initialize control lists with current output channel data (because
                ' they are data source independent)
                Me.outputCH0116ComboBox.Items.Clear()
                ' All four lists are cleared so the designer's fixed labels are replaced by ranges
                ' computed from the device's channel count.
                Me.outputCH1732ComboBox.Items.Clear()
                ' Cleared like the other combos.
                Me.outputCH3348ComboBox.Items.Clear()
                ' Cleared like the other combos.
                Me.outputCH4964ComboBox.Items.Clear()

                ' assemble initial control contents
                For indexZone As Integer = 0 To 3

                    ' VB evaluates * before \, so each bound is (zone × channels) \ ports. With 32
                    ' channels and 4 ports, zone 0 gives "Slot 1-8", zone 1 gives "Slot 9-16" and
                    ' zone 3 gives "Slot 25-32".
                    Dim displayLabel As String = "Slot " & _
                        ((indexZone * audioOutChannelCt \ asiPortCt) + 1).ToString() & _
                        "-" & (((indexZone + 1) * audioOutChannelCt \ asiPortCt)).ToString()

                    ' Every combo gets the same four ranges in the same order, so list index k
                    ' always means base slot k+1 in any zone.
                    Me.outputCH0116ComboBox.Items.Add(displayLabel)
                    ' Same range list as zone A.
                    Me.outputCH1732ComboBox.Items.Add(displayLabel)
                    ' Same range list as zone A.
                    Me.outputCH3348ComboBox.Items.Add(displayLabel)
                    ' Same range list as zone A.
                    Me.outputCH4964ComboBox.Items.Add(displayLabel)

                Next indexZone

                ' Setting DropDownHeight fixes the open list's pixel height instead of sizing it
                ' from MaxDropDownItems.
                Me.outputCH0116ComboBox.DropDownHeight = 90
                ' Same fixed drop-down height as zone A.
                Me.outputCH1732ComboBox.DropDownHeight = 90
                ' Same fixed drop-down height as zone A.
                Me.outputCH3348ComboBox.DropDownHeight = 90
                ' Same fixed drop-down height as zone A.
                Me.outputCH4964ComboBox.DropDownHeight = 90

                ' include the matrixing option
                Me.outputCH0116ComboBox.Items.Add("Matrixed")
                ' "Matrixed" is appended after the four ranges and so sits at index 4. That keeps
                ' indices 0 to 3 aligned with base slots 1 to 4 for the refresh and selection
                ' code.
                Me.outputCH1732ComboBox.Items.Add("Matrixed")
                ' Matrixed option for zone C, also at index 4.
                Me.outputCH3348ComboBox.Items.Add("Matrixed")
                ' Matrixed option for zone D, also at index 4.
                Me.outputCH4964ComboBox.Items.Add("Matrixed")

                ' set initial control state
                Me.RefreshManageSlotAssignmentsAndSlotSelectCtrls(Me.deviceForm.NimDevice)
                ' set the initial port label text
                Me.ASIPortLabelRefreshText(Me.channelZoneNameList(0), Me.deviceForm.NimDevice)
                ' Each call finds its port through the text box's position in channelZoneNameList.
                Me.ASIPortLabelRefreshText(Me.channelZoneNameList(1), Me.deviceForm.NimDevice)
                ' Zone C label refresh, resolving to port 2.
                Me.ASIPortLabelRefreshText(Me.channelZoneNameList(2), Me.deviceForm.NimDevice)
                ' Zone D label refresh, resolving to port 3.
                Me.ASIPortLabelRefreshText(Me.channelZoneNameList(3), Me.deviceForm.NimDevice)

            End If

        End If

        ' proceed with anything else that has already been established by 
        ' the base class
        MyBase.OnParentChanged(e)

    End Sub

#End Region


#Region " Event Handlers "

#Region " Parent Messaging "

    ''' <summary>
    '''     releases the event handling when the parent form closes; a close
    '''     request that is already cancelled keeps the event handling
    ''' </summary>
    ''' <param name="sender">the DevicePodChildForm instance</param>
    ''' <param name="e">a FormClosingEventArgs instance</param>
    ''' <remarks>
    '''     This hander may addressed before the control is in it's parent
    '''     as it's recognized that the parent form may be opened and closed 
    '''     without a complete show-dispose of the control and all it's 
    '''     children.
    ''' </remarks>
    Private Sub parentForm_FormClosing(ByVal sender As Object, _
                                       ByVal e As FormClosingEventArgs)

        ' Any close that is going ahead detaches the handlers, whatever its reason. A close that
        ' is already cancelled falls to the Else branch, so the form stays open with its handlers
        ' in place.
        If Not e.Cancel Then

            ' release the data object event handling
            '
            RemoveHandler Me.deviceForm.NimDevice.PropertyChanged, AddressOf Me.nimDeviceData_PropertyChanged

            ' The handler removes itself, so a later close cannot run the detach twice.
            RemoveHandler Me.deviceForm.FormClosing, AddressOf Me.parentForm_FormClosing

            ' remove business logic for the NMI's AutoModeFlag
            '
            RemoveHandler Me.deviceForm.NimNMI.PropertyChanged, AddressOf Me.nimNMI_PropertyChanged

            ' remove business logic for overview controls
            '
            RemoveHandler CType(Me.deviceForm.NimDevice.AudioOutChans, BindingList(Of NMIAudioOutputChan)).ListChanged, AddressOf Me.device_AudioOutChans_ListChanged

            ' remove presentation and data interchange processing for 
            ' device label
            '
            RemoveHandler userLabelTextBox.Enter, AddressOf Me.userLabelTextBox_Enter
            ' Detaches the label commit that was added in OnParentChanged.
            RemoveHandler userLabelTextBox.KeyPress, AddressOf Me.userLabelTextBox_KeyPress
            ' Detaches the label Leave commit.
            RemoveHandler userLabelTextBox.Leave, AddressOf Me.userLabelTextBox_Leave

            ' remove the manage slot assignments handler
            RemoveHandler Me.ManageSlotAssignmentsCheckBox.Click, AddressOf Me.ManageSlotAssignmentsCheckBox_Click

            ' remove presentation and data interchange processing for 
            ' zone labels
            '

            ' ZONE A
            '
            RemoveHandler Me.outputZoneALabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

            ' remove presentation control logic
            RemoveHandler Me.channelZoneControlList(0).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted

            ' Each RemoveHandler must name the same method that AddHandler attached, or the
            ' delegate stays subscribed.
            RemoveHandler Me.channelZoneControlList(0).KeyDown, AddressOf Me.comboBox_KeyDown

            ' Detaches the zone A Leave revert.
            RemoveHandler Me.channelZoneControlList(0).Leave, AddressOf Me.comboBox_Leave

            ' remove presentation and data interchange processing for 
            ' associated channel NAME 
            RemoveHandler Me.channelZoneNameList(0).Enter, AddressOf Me.portLabelTextBox_Enter
            ' Detaches the zone A port label commit.
            RemoveHandler Me.channelZoneNameList(0).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
            ' Detaches the zone A port label Leave commit.
            RemoveHandler Me.channelZoneNameList(0).Leave, AddressOf Me.portLabelTextBox_Leave

            ' ZONE B
            '
            RemoveHandler Me.outputZoneBLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

            ' remove presentation control logic
            RemoveHandler Me.channelZoneControlList(1).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted

            ' Zone B key handling detached.
            RemoveHandler Me.channelZoneControlList(1).KeyDown, AddressOf Me.comboBox_KeyDown

            ' Zone B Leave revert detached.
            RemoveHandler Me.channelZoneControlList(1).Leave, AddressOf Me.comboBox_Leave

            ' remove presentation and data interchange processing for 
            ' associated channel NAME 
            RemoveHandler Me.channelZoneNameList(1).Enter, AddressOf Me.portLabelTextBox_Enter
            ' Zone B port label commit detached.
            RemoveHandler Me.channelZoneNameList(1).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
            ' Zone B port label Leave commit detached.
            RemoveHandler Me.channelZoneNameList(1).Leave, AddressOf Me.portLabelTextBox_Leave

            ' ZONE C
            '
            RemoveHandler Me.outputZoneCLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

            ' remove presentation control logic
            RemoveHandler Me.channelZoneControlList(2).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted

            ' Zone C key handling detached.
            RemoveHandler Me.channelZoneControlList(2).KeyDown, AddressOf Me.comboBox_KeyDown

            ' Zone C Leave revert detached.
            RemoveHandler Me.channelZoneControlList(2).Leave, AddressOf Me.comboBox_Leave

            ' remove presentation and data interchange processing for 
            ' associated channel NAME 
            RemoveHandler Me.channelZoneNameList(2).Enter, AddressOf Me.portLabelTextBox_Enter
            ' Zone C port label commit detached.
            RemoveHandler Me.channelZoneNameList(2).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
            ' Zone C port label Leave commit detached.
            RemoveHandler Me.channelZoneNameList(2).Leave, AddressOf Me.portLabelTextBox_Leave

            ' ZONE D
            '
            RemoveHandler Me.outputZoneDLabel.MouseEnter, AddressOf Me.outputZoneLabel_MouseEnter

            ' remove presentation control logic
            RemoveHandler Me.channelZoneControlList(3).DropDownClosed, AddressOf Me.outputSlotRangeComboBox_SelectionChangeCommitted

            ' Zone D key handling detached.
            RemoveHandler Me.channelZoneControlList(3).KeyDown, AddressOf Me.comboBox_KeyDown

            ' Zone D Leave revert detached.
            RemoveHandler Me.channelZoneControlList(3).Leave, AddressOf Me.comboBox_Leave

            ' remove presentation and data interchange processing for 
            ' associated channel NAME 
            RemoveHandler Me.channelZoneNameList(3).Enter, AddressOf Me.portLabelTextBox_Enter
            ' Zone D port label commit detached.
            RemoveHandler Me.channelZoneNameList(3).KeyPress, AddressOf Me.portLabelTextBox_KeyPress
            ' Zone D port label Leave commit detached.
            RemoveHandler Me.channelZoneNameList(3).Leave, AddressOf Me.portLabelTextBox_Leave

            ' make sure the contract has verified data source state
            If Me.deviceForm.NimDevice.AsiPorts.Count > 0 Then

                ' remove asiPort data event handling
                RemoveHandler Me.deviceForm.NimDevice.AsiPorts(0).PropertyChanged, AddressOf Me.asiPort0_PropertyChanged
                ' Detaches the wrapper that forwards port index 1.
                RemoveHandler Me.deviceForm.NimDevice.AsiPorts(1).PropertyChanged, AddressOf Me.asiPort1_PropertyChanged
                ' Detaches the wrapper that forwards port index 2.
                RemoveHandler Me.deviceForm.NimDevice.AsiPorts(2).PropertyChanged, AddressOf Me.asiPort2_PropertyChanged
                ' Detaches the wrapper that forwards port index 3.
                RemoveHandler Me.deviceForm.NimDevice.AsiPorts(3).PropertyChanged, AddressOf Me.asiPort3_PropertyChanged

            End If

        Else

            ' The close is already cancelled; it stays cancelled and the parent form stays open.
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Routes device-level property changes by name. Names not listed are ignored.
    ''' </summary>
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, _
                                              ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' review the property reporting change and apply correct handler
        Select Case e.PropertyName

            ' Either label change rebuilds the combined device ID text, so both names share one
            ' refresh.
            Case "LocationLabel", _
                 "DeviceLabel"

                IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_DeviceIdLabelRefreshText(Me.deviceIDLabel, Me.deviceForm.NimDevice)

            ' The label box is refreshed from the data even while the user may be editing it.
            Case "UserLabel"

                IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(Me.userLabelTextBox, Me.deviceForm.NimDevice)

            ' AudioOutBaseSlot drives the managed-slot checkbox and whether the zone combos are
            ' enabled, so a change re-runs the whole refresh.
            Case "AudioOutBaseSlot"

                ' perform the proper matrixing logic
                Me.RefreshManageSlotAssignmentsAndSlotSelectCtrls(Me.deviceForm.NimDevice)
        End Select

    End Sub

    ''' <summary>
    ''' Only ItemChanged notifications are acted on; adds, removes and resets leave the combos as
    ''' they are.
    ''' </summary>
    Private Sub device_AudioOutChans_ListChanged(ByVal sender As Object, _
                                                 ByVal e As System.ComponentModel.ListChangedEventArgs)

        ' The null check comes first so a missing device never reaches the loop.
        If (Me.deviceForm.NimDevice IsNot Nothing) AndAlso _
           (e.ListChangedType = ListChangedType.ItemChanged) Then

            ' indicates items have changed in the list
            For indexCtrl As Integer = 0 To Me.channelZoneControlList.Count - 1

                ' A change to any output channel refreshes all four zone combos, because the event
                ' does not say which zone it touched.
                Me.RefreshASIOutputSlotRangeComboBoxText(Me.channelZoneControlList(indexCtrl), _
                                                         Me.deviceForm.NimDevice)

            Next indexCtrl

        End If

    End Sub

    ''' <summary>
    ''' Shared by the four per-port wrappers. PortNumber indexes both the control lists and
    ''' AsiPorts.
    ''' </summary>
    Private Sub asiPort_PropertyChanged(ByVal PortNumber As Integer, _
                                        ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' Indices outside 0 to 3 are ignored, because only four combos and text boxes exist.
        If PortNumber >= 0 AndAlso PortNumber <= 3 Then

            ' review the property reporting change and apply correct handler
            Select Case e.PropertyName

                ' A base slot change redisplays only this zone's combo.
                Case "BaseSlot"

                    Me.RefreshASIOutputSlotRangeComboBoxText(Me.channelZoneControlList(PortNumber), _
                                                             Me.deviceForm.NimDevice)

                ' A label change redisplays only this zone's text box.
                Case "Label"

                    Me.ASIPortLabelRefreshText(Me.channelZoneNameList(PortNumber), _
                                               Me.deviceForm.NimDevice)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Fixed index 0 ties this subscription to zone A.
    ''' </summary>
    Private Sub asiPort0_PropertyChanged(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Me.asiPort_PropertyChanged(0, e)

    End Sub
    ''' <summary>
    ''' Fixed index 1 ties this subscription to zone B.
    ''' </summary>
    Private Sub asiPort1_PropertyChanged(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Me.asiPort_PropertyChanged(1, e)

    End Sub
    ''' <summary>
    ''' Fixed index 2 ties this subscription to zone C.
    ''' </summary>
    Private Sub asiPort2_PropertyChanged(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Me.asiPort_PropertyChanged(2, e)

    End Sub
    ''' <summary>
    ''' Fixed index 3 ties this subscription to zone D.
    ''' </summary>
    Private Sub asiPort3_PropertyChanged(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        Me.asiPort_PropertyChanged(3, e)

    End Sub

#End Region

#Region " Editable Control Interaction "

#Region " Device Label Name "

    ''' <summary>
    '''     shows the device's user label for editing when the control gains
    '''     focus
    ''' </summary>
    ''' <param name="sender">The userLabelTextBox instance</param>
    ''' <param name="e">An EventArgs instance</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub userLabelTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Replaces the display form with the raw stored label, so the user edits the real value
        ' rather than any placeholder text.
        Me.userLabelTextBox.Text = Me.deviceForm.NimDevice.UserLabel

    End Sub

    ''' <summary>
    ''' Enter commits the label and moves focus forward, the same result as tabbing out.
    ''' </summary>
    Private Sub userLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' ChrW(13) is the carriage return the Enter key produces in KeyPress.
        If e.KeyChar = ChrW(13) Then

            ' Committing here, before ProcessTabKey moves focus, writes the value once before
            ' Leave commits it again.
            IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(Me.userLabelTextBox, Me.deviceForm.NimDevice)

            ' process this as a tab key operation
            Me.ProcessTabKey(True)

            ' do not allow sound
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Leave commits first and then redisplays, so the box shows the stored result of the commit
    ''' rather than the raw typed text.
    ''' </summary>
    Private Sub userLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Commits whatever is in the box to the device.
        IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_UserLabelUpdateDeviceData(Me.userLabelTextBox, Me.deviceForm.NimDevice)

        ' Redisplays the label in its unfocused form.
        IxsaBex.DeviceDetailsUtil.DeviceDetailsUtil_UserLabelRefreshText(Me.userLabelTextBox, Me.deviceForm.NimDevice)

    End Sub


#End Region

#Region " ASI Port Label "

    ''' <summary>
    '''     assign ASI port name to textbox control
    ''' </summary>
    ''' <param name="textboxControl">the TextBox control</param>
    ''' <param name="deviceDataSource">the Device object that has the data provided</param>
    ''' <remarks>
    '''     sets the display label to the value normally displayed when not 
    '''     focused
    ''' </remarks>
    Friend Sub ASIPortLabelRefreshText(ByVal textboxControl As TextBox, _
                                       ByVal deviceDataSource As NMIDevice)

        ' Any failure, including a text box that is not in channelZoneNameList (IndexOf returns
        ' -1), is posted through the shared catch handler instead of propagating into the UI
        ' event.
        Try

            ' check for a device object reference
            If deviceDataSource IsNot Nothing Then

                ' establish a starting point for the display label
                Dim displayLabel As String = "  - Enter Port Name -  "

                ' The port is found by the text box's position in the zone list, so only the four
                ' registered boxes resolve to a valid port.
                Dim portNum As Integer = Me.channelZoneNameList.IndexOf(textboxControl)

                ' initialize the display label if the data object port has a 
                ' valid value
                If deviceDataSource.AsiPorts(portNum).Label IsNot Nothing AndAlso _
                   deviceDataSource.AsiPorts(portNum).Label.Length > 0 Then

                    ' set the display label text to the control
                    displayLabel = deviceDataSource.AsiPorts(portNum).Label

                End If

                ' send the display label to the control
                textboxControl.Text = displayLabel

            End If

        Catch ex As Exception

            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                ex)

        End Try

    End Sub


    ''' <summary>
    '''     assign text box contents to ASI port name
    ''' </summary>
    ''' <param name="textboxControl">the TextBox control</param>
    ''' <param name="deviceDataSource">the Device object that has the data provided</param>
    ''' <remarks>
    '''     sets the data object from the control contents, and leaves refresh
    '''     operation to the connected property change event handler
    ''' </remarks>
    Friend Sub ASIPortLabelUpdateDeviceData(ByVal textboxControl As TextBox, _
                                            ByVal deviceDataSource As NMIDevice)

        ' Errors are reported through the same catch handler as the refresh method.
        Try

            ' check for a device object reference
            If deviceDataSource IsNot Nothing Then

                ' The text box contents that will be written.
                Dim targetLabel As String
                ' The stored label, read so an unchanged value can be skipped.
                Dim currentLabel As String

                ' Read before the port lookup, so the value comes from the box that raised the
                ' event.
                targetLabel = textboxControl.Text
                ' The position in channelZoneNameList selects the ASI port to update.
                Dim portNum As Integer = Me.channelZoneNameList.IndexOf(textboxControl)
                ' Nothing or an empty label compares equal to an empty box under VB's = operator,
                ' so clearing an empty label writes nothing.
                currentLabel = deviceDataSource.AsiPorts(portNum).Label

                ' verify the data object port has a different value than the 
                ' one in the control
                If Not targetLabel = currentLabel Then

                    ' set the label to the data object
                    deviceDataSource.AsiPorts(portNum).Label = targetLabel

                End If

            End If

        Catch ex As Exception

            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                ex)

        End Try

    End Sub

    ''' <summary>
    '''     Formats the port label textbox 
    ''' </summary>
    ''' <param name="sender">The TextBox instance = portLabelTextBox</param>
    ''' <param name="e">An EventArgs instance</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub portLabelTextBox_Enter(ByVal sender As Object, _
                                       ByVal e As System.EventArgs)

        ' The sender is always one of the four port label boxes, because only they are wired to
        ' this handler.
        Dim tbInst As TextBox = sender

        ' Maps the box back to its ASI port.
        Dim portNum As Integer = Me.channelZoneNameList.IndexOf(tbInst)
        ' Shows the raw label for editing. A Nothing label leaves the box empty rather than
        ' showing the placeholder.
        tbInst.Text = Me.deviceForm.NimDevice.AsiPorts(portNum).Label

    End Sub

    ''' <summary>
    '''     Commits the ASI Port Label when the Enter key is pressed
    ''' </summary>
    ''' <param name="sender">The portLabelTextBox TextBox instance</param>
    ''' <param name="e">A KeyPressEventArgs instance</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub portLabelTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' handle Enter Key situations
        If e.KeyChar = ChrW(13) Then

            ' The sender identifies which zone's label is being committed.
            Dim tbInst As TextBox = sender

            Dim portNum As Integer = Me.channelZoneNameList.IndexOf(tbInst)
            ' Writes the label before ProcessTabKey moves focus. The later Leave then finds no
            ' difference and writes nothing.
            Me.ASIPortLabelUpdateDeviceData(tbInst, Me.deviceForm.NimDevice)

            ' process this as a tab key operation
            Me.ProcessTabKey(True)

            ' do not allow sound
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Commit then redisplay, mirroring userLabelTextBox_Leave for the four port labels.
    ''' </summary>
    Private Sub portLabelTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The sender is the port label box losing focus.
        Dim tbInst As TextBox = sender

        Dim portNum As Integer = Me.channelZoneNameList.IndexOf(tbInst)
        ' Writes the edited text to the port if it differs from the stored label.
        Me.ASIPortLabelUpdateDeviceData(tbInst, Me.deviceForm.NimDevice)
        ' Redisplays, turning an empty label into the placeholder.
        Me.ASIPortLabelRefreshText(tbInst, Me.deviceForm.NimDevice)

    End Sub

#End Region

#Region " ASI Port Base Slot "

    ''' <summary>
    '''     assign ASI Base Slot text to combobox
    ''' </summary>
    ''' <param name="deviceComboBox">the ComboBox control</param>
    ''' <param name="deviceDataSource">the Device object that has the data provided</param>
    ''' <remarks>
    '''     sets the display label to the value normally displayed when not 
    '''     focused
    ''' </remarks>
    Friend Sub RefreshASIOutputSlotRangeComboBoxText(ByVal deviceComboBox As ComboBox, _
                                                     ByVal deviceDataSource As NMIDevice)

        ' A combo that is not in the list (index -1) or a missing device lands in the catch
        ' handler.
        Try

            ' The combo's position in channelZoneControlList is the ASI port index.
            Dim controlIndex As Integer = Me.channelZoneControlList.IndexOf(deviceComboBox)
            ' Base slot values other than Matrixed and slot1 to slot4 match no case, and the combo
            ' keeps whatever it showed.
            Select Case deviceDataSource.AsiPorts(controlIndex).BaseSlot

                ' Matrixed is selected by its item text, because its list position is not derived
                ' from the enum.
                Case AsiPortBaseSlot.ASI_PORT_BASE_SLOT_MATRIX

                    ' Selects the appended Matrixed entry.
                    deviceComboBox.SelectedItem = "Matrixed"
                    ' Text is also set so the visible text matches the selection.
                    deviceComboBox.Text = "Matrixed"

                ' The four slot values map to the four computed range entries in list order.
                Case AsiPortBaseSlot.ASI_PORT_BASE_SLOT_0, _
                     AsiPortBaseSlot.ASI_PORT_BASE_SLOT_16, _
                     AsiPortBaseSlot.ASI_PORT_BASE_SLOT_32, _
                     AsiPortBaseSlot.ASI_PORT_BASE_SLOT_48

                    ' Relies on slot1 to slot4 converting to 1 to 4. For example, slot3 gives 3 −
                    ' 1 = 2, the third range entry, the inverse of the +1 in the selection
                    ' handler.
                    Dim selectedIndex As Integer = CType(deviceDataSource.AsiPorts(controlIndex).BaseSlot, Integer) - 1

                    ' Setting SelectedIndex programmatically does not raise DropDownClosed, so
                    ' this refresh never re-enters the confirmation handler.
                    deviceComboBox.SelectedIndex = selectedIndex
                    ' Text is copied from the selected item so the two stay consistent.
                    deviceComboBox.Text = deviceComboBox.Items(deviceComboBox.SelectedIndex).ToString()

            End Select

        Catch ex As Exception

            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                ex)

        End Try

    End Sub

    ''' <summary>
    '''     The user has accepted the selection in the dropdown combobox by making
    '''     a selection and leaving the combobox control.  This routine will 
    '''     determine if a change is necessary, and if so, will either change 
    '''     the data object or convert the action to a focused text operation
    '''     to restore the existing data. 
    ''' </summary>
    ''' <param name="sender">a ComboBox instance</param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub outputSlotRangeComboBox_SelectionChangeCommitted(ByVal sender As Object, _
                                                                ByVal e As EventArgs)

        ' Stays None unless the confirmation dialog is shown.
        Dim dlgResult As DialogResult = DialogResult.None

        ' ensure the data source is still valid
        If (Me.deviceForm.NimDevice IsNot Nothing) Then

            ' get a reference to the combobox instance
            Dim comboBox As ComboBox = sender

            ' get the interleaved data index, which maps directly to the data
            ' object's ASI port index
            Dim deviceIndex As Integer = Me.channelZoneControlList.IndexOf(comboBox)

            ' capture the data object existing value before modification
            Dim preSetting As AsiPortBaseSlot
            ' Read from the data, not the control, because by now the control already shows the
            ' user's pick.
            preSetting = Me.deviceForm.NimDevice.AsiPorts(deviceIndex).BaseSlot

            ' calculate the new setting from the control value or constant value
            Dim postSetting As AsiPortBaseSlot
            ' The list holds ranges at indices 0 to 3 and "Matrixed" at 4. Picking index 1 yields
            ' base slot 2, and picking Matrixed yields 0.
            If comboBox.SelectedItem IsNot "Matrixed" Then

                ' the post setting of the base slot is calculated here
                postSetting = CType(comboBox.SelectedIndex + 1, AsiPortBaseSlot)

            Else

                ' matrixed setting
                postSetting = 0

            End If

            ' only proceed if the values are different from the committed data
            ' object values
            If postSetting <> preSetting Then

                ' queue up the verification dialog
                dlgResult = NetworkManagerMessageBox.ShowMB( _
                                Me.ParentForm, _
                                "Change the Output Slot Range?", _
                                "Change Slot Range", _
                                NMMessageBoxButtons.YesNo, _
                                NMMessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1)

                ' Only Yes writes the data; any other answer restores the combo from the data.
                Select Case dlgResult

                    ' No branch acts on None, so that result leaves the combo showing the user's
                    ' pick.
                    Case DialogResult.None

                        ' for possible future use ...

                    Case DialogResult.Yes

                        ' sends the new setting to the data object
                        Me.deviceForm.NimDevice.AsiPorts(deviceIndex).BaseSlot = postSetting

                    ' Any answer other than Yes or None is treated as a refusal.
                    Case Else

                        ' refresh the combobox to a value that reflects, well ... the
                        ' contents of the data object ...
                        Me.RefreshASIOutputSlotRangeComboBoxText(comboBox, _
                                                                 Me.deviceForm.NimDevice)

                        ' restore focus
                        comboBox.Focus()

                        ' set focus for text value
                        comboBox.SelectAll()

                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Focus leaving a combo always redisplays the stored base slot, discarding any selection that
    ''' was never confirmed.
    ''' </summary>
    Private Sub comboBox_Leave(ByVal sender As Object, ByVal e As EventArgs)

        ' Always one of the four zone combos, because only they are wired to this handler.
        Dim cmbx As ComboBox = sender

        ' Same refresh as used after data changes, so the display matches the data exactly.
        Me.RefreshASIOutputSlotRangeComboBoxText(cmbx, Me.deviceForm.NimDevice)

    End Sub

    ''' <summary>
    ''' Arrow keys open the list instead of stepping the selection, and Escape abandons the open
    ''' list and restores the stored value.
    ''' </summary>
    Private Sub comboBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' The combo that received the key.
        Dim cmbx As ComboBox = sender

        ' The With block lets the Escape branch call the refresh as
        ' .RefreshASIOutputSlotRangeComboBoxText.
        With Me

            ' Keys other than the arrows and Escape fall through to the combo's default handling.
            Select Case e.KeyCode

                ' When the list is already open, the arrows keep their normal effect of moving
                ' within it.
                Case Keys.Up, Keys.Left, Keys.Down, Keys.Right

                    ' open the drop down list if it is not already open, instead
                    ' of changing the selection
                    If (Not cmbx.DroppedDown) Then

                        ' disallow the original selection set
                        cmbx.DroppedDown = True
                        ' Marking the key handled stops the combo from also changing its selection
                        ' on the same press.
                        e.Handled = True

                    End If

                ' Escape on a closed combo is left unhandled.
                Case Keys.Escape

                    ' release the dropdown list and revert
                    If (cmbx.DroppedDown) Then

                        ' close the drop down list
                        cmbx.DroppedDown = False

                        ' revert to the saved value
                        .RefreshASIOutputSlotRangeComboBoxText(cmbx, Me.deviceForm.NimDevice)

                        ' PROCESSED
                        e.Handled = True

                    End If

            End Select

        End With

    End Sub

#End Region

#Region " Auto Mode Flag "

    ''' <summary>
    '''     handles property changes of the NMI
    ''' </summary>
    ''' <param name="sender">the source of the change event</param>
    ''' <param name="e">standard PropertyChangedEventArgs object</param>
    ''' <remarks>
    ''' </remarks>
    Private Sub nimNMI_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)

        ' review the property reporting change and apply correct handler
        Select Case e.PropertyName

            ' AutoModeFlag is recognised but triggers no action.
            Case "AutoModeFlag"

                ' do nothing now.  

        End Select

    End Sub

#End Region


    ''' <summary>
    '''     Sets the appearance of designated control(s) based on current MVC 
    '''     state
    ''' </summary>
    ''' <remarks>
    '''     this method should be called whenever a change in MVC state occurs
    ''' </remarks>
    Private Sub UpdateAppearance()


        ' Reused below for the not-controllable label and cleared at the end.
        Dim ctrl As Label

        '
        ' set up control references and determine appropriate alterations
        '
        Dim overviewCtrlsEnabled As Boolean

        ' The warning label is shown or hidden according to whether the device can be configured.
        ctrl = Me.deviceNotControllableLabel
        ' the user can control this device if it is configurable
        overviewCtrlsEnabled = DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.deviceForm.NimDevice)

        '
        ' apply changes to control list
        '
        If overviewCtrlsEnabled Then

            ' A configurable device hides the warning.
            ctrl.Visible = False

            ' Re-enables the whole control, which in turn enables every child.
            Me.Enabled = True

        Else

            ' inform the user why they cannot manipulate the controls in this panel
            ctrl.Visible = True

            ' disable the overview controls in this panel
            Me.Enabled = False

        End If

        ' Drops the local reference; the label itself stays in the control.
        ctrl = Nothing

    End Sub


#End Region

#End Region

    ''' <summary>
    ''' The containing form calls this to put focus on this panel's first or last control when focus
    ''' moves in from a neighbouring panel.
    ''' </summary>
    Public Overrides Sub SetInputFocus(ByVal firstCtrl As Boolean)

        ' True selects the first control; False selects the zone D port label, the last control in
        ' the tab order.
        If firstCtrl Then
            ' The device user label box is the first stop in this panel.
            Me.userLabelTextBox.Select()
        Else
            ' Focus lands on the zone D port label when entering backwards.
            Me.outputCH4964TextBox.Select()
        End If

    End Sub

    ''' <summary>
    '''     controls tab order
    ''' </summary>
    ''' <param name="forward">True when moving in the forward direction
    ''' through the buddy control chain</param>
    ''' <returns>True when processing from within has succeeded</returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean

        ' Defaults to True for the cross-panel branches, which handle navigation themselves.
        Dim onwardNavStatus As Boolean = True

        ' non-combobox
        If (Not forward) AndAlso Me.userLabelTextBox.Focused Then

            ' Shift+Tab from the first control jumps to the last control of the nearest visible
            ' panel before this one, checked from PRESETS down to CHSET2.
            With Me.deviceForm

                ' The presets panel is preferred when it is visible.
                If .DevicePanelList(DEVPANID_PRESETS).Visible Then

                    .DevicePresetsCtrl.SetInputFocus(False)

                ' Falls back to the second channel set panel.
                ElseIf .DevicePanelList(DEVPANID_CHSET2).Visible Then

                    ' Gives focus to the last control of the CHSET2 panel.
                    .DeviceOutputsCtrl_ASI2.SetInputFocus(False)

                Else

                    ' With neither panel visible, focus wraps to this panel's own last control.
                    Me.SetInputFocus(False)

                End If

            End With

            ' pass this to the parent/container once the condition is met, and 
            ' let them deal with where to send the request.  In this control, 
            ' forward or back within the autoscrollable container used for device
            ' panels.
        ElseIf forward Then

            ' Tab from the zone D port label leaves this panel; any other control uses the normal
            ' tab order.
            If Me.outputCH4964TextBox.Focused Then

                With Me.deviceForm

                    ' Only the first channel set panel is checked going forward.
                    If .DevicePanelList(DEVPANID_CHSET1).Visible Then

                        ' Moves focus to the first control of the CHSET1 panel.
                        .DeviceOutputsCtrl_ASI1.SetInputFocus(True)

                    Else

                        ' With CHSET1 hidden, focus wraps back to this panel's user label.
                        Me.SetInputFocus(True)

                    End If

                End With

            Else

                ' Normal tab order within the panel, also reached after the Enter key commits a
                ' label.
                onwardNavStatus = MyBase.ProcessTabKey(forward)

            End If

        Else

            ' Backward tabbing from any control other than the user label uses the base behaviour.
            onwardNavStatus = MyBase.ProcessTabKey(forward)

        End If

        ' True for the cross-panel branches; otherwise the base class result.
        Return onwardNavStatus

    End Function

    ''' <summary>
    ''' The checkbox has AutoCheck off, so a click never toggles it directly. This handler writes
    ''' AudioOutBaseSlot, and the checkbox follows once the device raises PropertyChanged for it.
    ''' </summary>
    Private Sub ManageSlotAssignmentsCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' FIRMWARE VERSION ALERT
        ' devices with older firmware version will show a NMMessageBox when
        ' this UI control is clicked, and the control will not change form
        ' until the firmware is updated
        With Me

            ' Compares the device's AppFirmwareRevFloat with 4.42. The alert is shown
            ' only while the NMI is in Connected mode; in any other mode the check is skipped.
            If (Me.deviceForm.NimDevice.AppFirmwareRevFloat < 4.42F) AndAlso _
               (Me.deviceForm.NimNMI.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE) Then

                ' warn the user of necessary retrofit and return to entry point 
                NetworkManagerMessageBox.ShowMB( _
                    Me.ParentForm, _
                    "This ASI device contains older firmware that does not support Managed Slot Assignments." & vbNewLine & "To use this feature, the ASI device must be updated to the latest firmware.", _
                    "Device Firmware Alert", _
                    NMMessageBoxButtons.OK, _
                    NMMessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button1)

                ' Leaves both the data and the checkbox unchanged.
                Exit Sub

            End If

            ' process the demands of the dialog within an internal state
            Dim dlgResult As DialogResult = DialogResult.None
            ' The checkbox state as currently displayed, which mirrors the data.
            Dim uiChkState As Boolean
            ' The state to be written.
            Dim model As Boolean
            ' Built only on the turn-off path.
            Dim message As String

            ' Because AutoCheck is off, Checked still shows the pre-click state.
            uiChkState = .ManageSlotAssignmentsCheckBox.Checked

            ' Turning management off asks for confirmation; turning it on does not.
            If uiChkState Then

                ' queue up the verification dialog since control is being disabled
                message = ""
                ' The text warns that turning management off returns slot mapping to the factory
                ' default.
                message &= "Turning off the ASI Manage Slot Assignments setting                "
                message &= vbNewLine
                message &= "will return the audio slot mapping to its factory default state.   "
                message &= vbNewLine
                message &= vbNewLine

                ' Button2, Cancel, is the default, so pressing Enter keeps management on.
                dlgResult = NetworkManagerMessageBox.ShowMB( _
                                    Me.ParentForm, _
                                    message, _
                                    "Disable Manage Slot Assignments", _
                                    NMMessageBoxButtons.OK_Cancel, _
                                    NMMessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button2)

                ' OK flips the state to off.
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    ' The target becomes unchecked.
                    model = Not uiChkState
                Else
                    ' Cancel keeps the current state, which makes the write below a no-op.
                    model = uiChkState
                End If

            Else

                ' An unchecked box always asks for managed mode, with no dialog.
                model = Not uiChkState

            End If

            ' Writes only when the target differs, so a cancelled dialog changes nothing.
            If model <> uiChkState Then

                ' set the data object state based on the NEW UI CHECKBOX state
                Dim setting As Byte

                ' The two written values match the test in
                ' RefreshManageSlotAssignmentsAndSlotSelectCtrls, which reads &HFE as managed and
                ' any other value as not managed.
                If model = True Then
                    ' The value the refresh treats as managed.
                    setting = &HFE
                Else
                    ' Zero is written for the unmanaged state.
                    setting = 0
                End If

                ' The device's PropertyChanged for AudioOutBaseSlot then calls the refresh, which
                ' updates the checkbox and the combos.
                Me.deviceForm.NimDevice.AudioOutBaseSlot = setting

                ' Returns straight after the write.
                Exit Sub
            End If

        End With

    End Sub

    ''' <summary>
    '''     refreshes the SlotAssignments checkbox and slot selection comboboxes
    '''     enabled state
    ''' </summary>
    ''' <param name="deviceDataSource">Device Object holding NMI data</param>
    ''' <remarks>
    '''     called by:
    '''     OnParentChanged()
    '''                     -and-
    '''     nimDeviceData_PropertyChanged()
    ''' </remarks>
    Private Sub RefreshManageSlotAssignmentsAndSlotSelectCtrls(ByVal deviceDataSource As NMIDevice)

        ' True only when the device reports managed slot assignment.
        Dim setting As Boolean

        ' Reads the device through deviceForm rather than the deviceDataSource parameter. Any
        ' value other than &HFE counts as unmanaged.
        setting = (Me.deviceForm.NimDevice.AudioOutBaseSlot = &HFE)

        With Me
            ' Setting Checked in code does not raise Click, so this does not re-run the
            ' confirmation handler.
            .ManageSlotAssignmentsCheckBox.Checked = setting

            ' Slot ranges can be chosen only in managed mode; otherwise the combos are disabled
            ' but still show the data.
            .outputCH0116ComboBox.Enabled = setting
            .outputCH1732ComboBox.Enabled = setting
            .outputCH3348ComboBox.Enabled = setting
            .outputCH4964ComboBox.Enabled = setting

            ' The combos are refreshed in either mode so their text always reflects each port's
            ' BaseSlot.
            RefreshASIOutputSlotRangeComboBoxText(.outputCH0116ComboBox, deviceDataSource)
            RefreshASIOutputSlotRangeComboBoxText(.outputCH1732ComboBox, deviceDataSource)
            RefreshASIOutputSlotRangeComboBoxText(.outputCH3348ComboBox, deviceDataSource)
            RefreshASIOutputSlotRangeComboBoxText(.outputCH4964ComboBox, deviceDataSource)

        End With

    End Sub

    ''' <summary>
    ''' Shows which of the device's 64 outputs a zone covers, chosen by the label's text.
    ''' </summary>
    Private Sub outputZoneLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' show a tool tip naming the outputs that the zone corresponds to
        Dim lblInst As Windows.Forms.Label = sender
        ' The label's Location is relative to overviewControlsPanel, which sits at (0,0), so the
        ' point also holds relative to this control.
        Dim locn As Point = lblInst.Location
        ' The tip is placed 20 pixels below the label's top edge.
        locn = New Point(locn.X, locn.Y + 20)

        ' The tip starts with the zone name, for example "Zone B corresponds to Pro16 Outputs
        ' 17-32."
        Dim displayLabel As String = lblInst.Text
        displayLabel &= " corresponds to Pro16 Outputs "
        ' Each zone covers 16 outputs. Label text other than the four zone names leaves the
        ' sentence without a range.
        Select Case lblInst.Text

            ' Zone A covers outputs 1 to 16.
            Case "Zone A"
                displayLabel &= "1-16."
            Case "Zone B"
                displayLabel &= "17-32."
            Case "Zone C"
                displayLabel &= "33-48."
            Case "Zone D"
                displayLabel &= "49-64."

        End Select

        ' The tip is shown for 1650 milliseconds, independent of the ToolTip's AutoPopDelay.
        Me.ToolTip.Show(displayLabel, Me, locn, 1650)


    End Sub

End Class
