Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO

''' <summary>
''' Base window for one device. Subclasses fill DevicePanelList with four panels in DevicePanelId
''' order, and OnLoad parents the overview, channel and presets controls onto those panels according
''' to the device type. Calls must run in this order: the device constructor (which needs a non-null
''' device and an overview control), then the subclass adding its panels, then OnLoad, which indexes
''' slots 0 to 3. SetPanelView picks the visible panels and lines them up right of the overview. It
''' optionally stacks the presets panel below and sizes the menu and status strips to the result,
''' and AutoSize fits the window around them.
''' </summary>
Public Class DevicePodChildForm
    Implements IPrintDocEventHandler

    ' Form view reference constants
    Friend Enum DevicePanelId
        ''' <summary>
        ''' Names share values so one list slot means different panels per device kind: slot 1 is
        ''' CHANNELSET1, ASIOUTPUT1 and COMMONDEVICEINPUT, slot 2 is CHANNELSET2, ASIOUTPUT2 and
        ''' COMMONDEVICEOUTPUT, slot 3 is presets.
        ''' </summary>
        PANEL_OVERVIEW = 0
        PANEL_CHANNELSET1
        PANEL_CHANNELSET2

        ' ASI Output pods
        PANEL_ASIOUTPUT1 = 1
        PANEL_ASIOUTPUT2

        ' netbridge pods
        PANEL_COMMONDEVICEINPUT = 1
        PANEL_COMMONDEVICEOUTPUT

        ' commondevicepanelid shared overrides
        PANEL_PRESETS = 3
    End Enum

    ''' <summary>
    ''' Sits at the form's top-left; SetPanelView resets its width to the layout's right extent.
    ''' </summary>
    Private devMenuCtrl As New DeviceMenuControl
    ''' <summary>
    ''' Supplied by the device constructor's caller; OnLoad moves it onto the slot 0 panel.
    ''' </summary>
    Friend DeviceOverviewCtrl As DeviceOverviewControl
    ''' <summary>
    ''' Created in OnLoad only for device types other than devTypeAudioGraphicChNetBridge.
    ''' </summary>
    Friend DeviceInputsCtrl As DeviceAudioLineInputsControl
    Friend DeviceOutputsCtrl As DeviceAudioOutputsControl
    ''' <summary>
    ''' Created in OnLoad only for devTypeAudioGraphicChNetBridge devices; otherwise they stay
    ''' Nothing.
    ''' </summary>
    Friend DeviceOutputsCtrl_ASI1, DeviceOutputsCtrl_ASI2 As ASIDeviceAudioOutputsControl
    Friend DevicePresetsCtrl As New DevicePresetsControl
    Private devStatusStripCtrl As New DeviceStatusStripControl

    ''' <summary>
    ''' Filled by subclass constructors in DevicePanelId order; slot 0 is the overview panel.
    ''' </summary>
    Friend DevicePanelList As New List(Of Panel)
    Friend NimNMI As NetworkManagerInterface
    Friend NimDevice As NMIDevice
    Friend DeviceUserData As UI_Device_Entry_Class
    Friend StereoLinksControllable As Boolean = False
    Friend OutputsControllable As Boolean = False
    Friend ClockSourceControllable As Boolean = False

    ''' <summary>
    ''' Leaves NimDevice Nothing, so OnLoad skips the device setup and SetPanelView. The overview
    ''' control is still created, so OnLoad's SetInputFocus call has an object.
    ''' </summary>
    Sub New()
        MyBase.New()

        ' DO NOT USE THIS CONSTRUCTOR - !!!!!!
        ' This constructor is only here to allow the form designer to stop complaining
        ' This constructor should NOT be called at any other time
        DeviceOverviewCtrl = New DeviceOverviewControl
    End Sub

    Sub New(deviceDataSource As NMIDevice, localDeviceOverviewCtrl As DeviceOverviewControl)
        MyBase.New()

        ' Keeps panel sizes and the fixed layout offsets in raw pixels instead of rescaling them.
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.None

        If (deviceDataSource Is Nothing) Then Throw New System.Exception("Device pod reference to NMIDevice object is invalid.")

        ' The network interface comes from the shared MDI parent, not from the device.
        NimNMI = IxsaBexMDIParent.NMI
        NimDevice = deviceDataSource
        ' CType throws InvalidCastException if UserData holds another type; this entry holds the
        ' saved PanelView.
        DeviceUserData = CType(NimDevice.UserData, UI_Device_Entry_Class)
        devMenuCtrl.Location = New Point(0, 0)

        ' Subclass constructors add their panels only after this base constructor returns.
        DevicePanelList.Clear()
        ' The overview control's width is the strips' starting width until SetPanelView widens
        ' them.
        DeviceOverviewCtrl = localDeviceOverviewCtrl

        ' controlled parent scaling for the toolstrip and statusstrip components
        devMenuCtrl.Size = New Size(DeviceOverviewCtrl.Width, devMenuCtrl.Height)
        devStatusStripCtrl.Size = New Size(DeviceOverviewCtrl.Width, devStatusStripCtrl.Height)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' OnLoad needs DevicePanelList to hold at least four panels, because it indexes slots 0 to
        ' 3.
        If Not NimDevice Is Nothing Then
            ' set form parameters
            Me.Text = NimDevice.DeviceLabel

            ' set form object parents
            DeviceOverviewCtrl.Parent = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW)

            'update UI based on device type
            If Not NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                ' Initialize the common device controls
                DeviceInputsCtrl = New DeviceAudioLineInputsControl
                DeviceOutputsCtrl = New DeviceAudioOutputsControl

                ' A zero channel count hides that slot's panel and leaves its control unparented;
                ' otherwise the control moves onto the panel and the panel is shown.
                If (NimDevice.AudioInChannelCt > 0) Then
                    DeviceInputsCtrl.Parent = DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEINPUT)
                    DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEINPUT).Visible = True
                Else
                    DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEINPUT).Visible = False
                    DeviceInputsCtrl.Visible = False
                End If
                If (NimDevice.AudioOutChannelCt > 0) Then
                    DeviceOutputsCtrl.Parent = DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEOUTPUT)
                    DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEOUTPUT).Visible = True
                Else
                    DevicePanelList.Item(DevicePanelId.PANEL_COMMONDEVICEOUTPUT).Visible = False
                    DeviceOutputsCtrl.Visible = False
                End If
            Else
                ' Instantiate and set parent and location for DeviceOutput control for asi device
                DeviceOutputsCtrl_ASI1 = New ASIDeviceAudioOutputsControl
                DeviceOutputsCtrl_ASI2 = New ASIDeviceAudioOutputsControl

                ' Both output panels are shown with no channel count check.
                DeviceOutputsCtrl_ASI1.Parent = DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT1)
                DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT1).Visible = True
                DeviceOutputsCtrl_ASI2.Parent = DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT2)
                DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT2).Visible = True

            End If

            ' The presets panel keeps its designer Visible=False; SetPanelView shows it only for
            ' the presets view.
            DevicePresetsCtrl.Parent = DevicePanelList.Item(DevicePanelId.PANEL_PRESETS)

            LoadDefaultPresetData()

            devMenuCtrl.Parent = Me
            devStatusStripCtrl.Parent = Me

            ' assign event handler for dev object to handle property change events
            AddHandler NimDevice.PropertyChanged, AddressOf device_PropertyChanged
        End If

        ' Device setup is done before the base OnLoad raises the Load event. The AutoSize set
        ' next, with GrowAndShrink, lets the window follow the panel layout.
        MyBase.OnLoad(e)

        ' autoresize the form by the child control contents
        MyBase.AutoSize = True

        ' set control focus in overview control
        DeviceOverviewCtrl.SetInputFocus(True)

        ' update interface from file data
        If Not NimDevice Is Nothing Then SetPanelView(DeviceUserData.PanelView)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Any close reason other than UserClosing is cancelled, so the window stays open and keeps
        ' its device handler.
        If e.CloseReason = CloseReason.UserClosing Then
            RemoveHandler NimDevice.PropertyChanged, AddressOf device_PropertyChanged
        Else
            e.Cancel = True
        End If

        ' Called after Cancel is set, so FormClosing handlers see that decision.
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub device_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        ' Only DeviceLabel is acted on, and the title is read back from the device rather than
        ' from the event.
        Select Case e.PropertyName
            Case "DeviceLabel"
                Me.Text = NimDevice.DeviceLabel
            Case Else
                Exit Sub
        End Select
    End Sub

    Public Sub LoadDefaultPresetData()
        ' OnLoad calls this after the presets control is parented.
        DevicePresetsCtrl.LoadDefaultPresetData()
    End Sub

    Public Sub SetPanelView(viewType As UI_Device_Entry_Class.PanelViewType)
        Dim xtentMax As Integer = 0
        Dim ytentMax As Integer = 0

        ' Stored first so the device entry keeps the last chosen view, which OnLoad restores.
        DeviceUserData.PanelView = viewType

        Select Case viewType
            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_OVERVIEW
                ' hide all
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = False
                ' The overview view hides both channel slots, leaving the overview alone.
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = False

            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS
                ' set visibility of input panel
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = False
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = True

            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_OUTS
                ' set visibility of output panel
                If (Not NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0) Then
                    ' Other devices show only slot 2. For net bridge devices ASIOUTPUT1/2 equal
                    ' slots 1 and 2, and this view shows both.
                    DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = True
                    DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = False
                Else
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT2).Visible = True
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT1).Visible = True
                End If

            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS_AND_OUTS
                ' set visibility to all
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = True
                DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = True

            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS_OUTS_AND_PRESETS
                ' Shows a channel slot only when the device has channels in that direction. Slots
                ' that are already visible are never hidden here.
                If (Not NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0) Then
                    If (NimDevice.AudioOutChannelCt > 0) Then
                        DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = True
                    End If
                    If (NimDevice.AudioInChannelCt > 0) Then
                        DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = True
                    End If
                Else
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT2).Visible = True
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT1).Visible = True
                End If


            Case UI_Device_Entry_Class.PanelViewType.PANELVIEW_PORT_NAMES

                ' Only net bridge devices hide both slots in this view; other types keep their
                ' current slot visibility.
                If NimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT2).Visible = False
                    DevicePanelList.Item(DevicePanelId.PANEL_ASIOUTPUT1).Visible = False
                End If

        End Select

        ' Visible channel slots are packed right of the overview, 3 pixels apart and top-aligned
        ' with it. With the AllFrame sizes the overview ends at 213, slot 1 runs 216 to 548 and
        ' slot 2 runs 551 to 928. That gives xtentMax 928 and ytentMax 28 + 551 = 579.
        If (DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = True AndAlso DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = True) Then
            DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Location = New Point(DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Right + 3, DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Top)
            DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Location = New Point(DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Right + 3, DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Top)
            xtentMax = DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Right
            ytentMax = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Bottom
        ElseIf (DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Visible = True) Then
            DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Location = New Point(DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Right + 3, DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Top)
            xtentMax = DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET1).Right
            ytentMax = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Bottom
        ElseIf (DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Visible = True) Then
            DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Location = New Point(DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Right + 3, DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Top)
            xtentMax = DevicePanelList.Item(DevicePanelId.PANEL_CHANNELSET2).Right
            ytentMax = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Bottom
        Else
            ' With no channel slot visible, the extent is the overview panel alone.
            xtentMax = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Right
            ytentMax = DevicePanelList.Item(DevicePanelId.PANEL_OVERVIEW).Bottom
        End If

        ' show/hide presets panel based on view options
        If viewType = UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS_OUTS_AND_PRESETS Then
            ' set location for presets panel
            DevicePanelList.Item(DevicePanelId.PANEL_PRESETS).Location = New Point(0, ytentMax + 3)
            ' The presets panel spans the wider of the layout and the presets control. If the
            ' control is wider, xtentMax grows so the strips cover it.
            If xtentMax > DevicePresetsCtrl.Width Then
                DevicePanelList.Item(DevicePanelId.PANEL_PRESETS).Width = xtentMax
            Else
                DevicePanelList.Item(DevicePanelId.PANEL_PRESETS).Width = DevicePresetsCtrl.Width
                xtentMax = DevicePresetsCtrl.Width
            End If
            ' The status strip then goes below presets. In the AllFrame example the panel sits at
            ' 582 and is 153 high, so ytentMax becomes 735.
            ytentMax = DevicePanelList.Item(DevicePanelId.PANEL_PRESETS).Bottom
            DevicePanelList.Item(DevicePanelId.PANEL_PRESETS).Visible = True
        Else
            ' For any other view, hiding is left to the presets control's HideControl.
            DevicePresetsCtrl.HideControl()
        End If

        ' controlled parent scaling for the toolstrip and statusstrip components
        devMenuCtrl.Width = xtentMax
        ' Both strips take the final width, and the status strip sits 3 pixels under the lowest
        ' panel so AutoSize includes it.
        devStatusStripCtrl.Width = xtentMax
        devStatusStripCtrl.Location = New Point(0, ytentMax + 3)
    End Sub

    ''' <summary>
    ''' The print interface calls forward to overridable hooks that do nothing here; subclasses
    ''' supply printing by overriding beginPrint and printPage.
    ''' </summary>
    Public Sub BeginPrintEventHandler(sender As Object, e As EventArgs) Implements IPrintDocEventHandler.BeginPrintEventHandler
        beginPrint(sender, e)
    End Sub
    Protected Overridable Sub beginPrint(sender As Object, e As EventArgs)

    End Sub

    Public Sub PrintPageEventHandler(sender As Object, e As Printing.PrintPageEventArgs) Implements IPrintDocEventHandler.PrintPageEventHandler
        printPage(sender, e)
    End Sub
    Protected Overridable Sub printPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

    End Sub

End Class
