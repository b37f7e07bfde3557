Imports Pro64ANetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil.ByteArrayUtil
Imports IxsaBex.DeviceCapabilitiesUtil
''' <summary>
''' Shows a device's Y2 card flags in the dialog's controls and writes the user's choices back to
''' the same device when OK is clicked. Flags are read when the form loads and again whenever the
''' device raises PropertyChanged.
''' </summary>
Public Class Y2CardConfigDialog
    Private nimNMI As NetworkManagerInterface
    ''' <summary>
    ''' The device every control reads from and every OK write goes to. When it is Nothing, every
    ''' refresh method does nothing.
    ''' </summary>
    Private nimDevice As NMIDevice
    ''' <summary>
    ''' Firmware version parsed in OnLoad. It stays 0 when there is no device, so in Rci mode pad
    ''' mode is then treated as unsupported.
    ''' </summary>
    Private devSwVer As Double = 0
    ''' <summary>
    ''' Computed once in OnLoad and never recomputed. It decides whether the pad radio buttons
    ''' mirror the device and whether OK writes Y2PadDefeatFlag.
    ''' </summary>
    Private padDefeatCapableFlag As Boolean = False

    Public Sub New(ByVal nimNMIDataSource As NetworkManagerInterface, ByVal deviceDataSource As NMIDevice)
        InitializeComponent()
        Me.nimNMI = nimNMIDataSource
        If Not (deviceDataSource Is Nothing) Then
            Me.nimDevice = deviceDataSource
            ' This subscription is paired with the RemoveHandler in OnFormClosing. Without that
            ' removal, the device's event would keep calling into a closed form.
            AddHandler Me.nimDevice.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged
        End If
    End Sub
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        ' RemoveHandler must name the same method passed to AddHandler, or the handler stays
        ' attached.
        If Not (Me.nimDevice Is Nothing) Then
            RemoveHandler Me.nimDevice.PropertyChanged, AddressOf myNIMDeviceData_PropertyChanged
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        If Not (Me.nimDevice Is Nothing) Then
            devSwVer = Pro64ANetUtil.ByteArrayUtil.UnicodeToFloat(Me.nimDevice.AppFirmwareRev)
        End If
        ' Examples: Rci mode with firmware 4.31 gives False, and Rci with 4.32 gives True. Any
        ' mode other than Rci gives True whatever the version.
        If (Me.nimNMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE) OrElse (devSwVer >= 4.32) Then
            'Set the padDefeatCapable Flag for firmware 4.32+ devices or any MCS device.
            padDefeatCapableFlag = True
        End If

        ' padDefeatCapableFlag must already be set here, because the pad refresh below reads it.
        myModeSettingsLabel_Refresh()
        mControlSettingsLabel_Refresh()
        mControlPadDefeatSettingsRadioButton_RefreshDisplay()
        mControlSettingsRadioButton_RefreshDisplay()
        mControlSettingsCheckBox_RefreshDisplay()
        ' OK is clickable only for a configurable device. The individual controls apply the same
        ' test again.
        Me.cardConfigurationSettingsOKButton.Enabled = DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.nimDevice)
    End Sub
    ''' <summary>
    ''' Exactly one MY indicator is lit: MY16 in green when Y2My16ModeFlag is True, otherwise MY8 in
    ''' yellow.
    ''' </summary>
    Private Sub myModeSettingsLabel_Refresh()
        If (Not Me.nimDevice Is Nothing) Then
            If (Me.nimDevice.Y2My16ModeFlag = True) Then
                'The MY16 label should be lit, the MY8 should not be lit.
                Me.my16Label.BackColor = Color.Lime
                Me.my8Label.BackColor = Color.Transparent
            Else
                Me.my16Label.BackColor = Color.Transparent
                Me.my8Label.BackColor = Color.Yellow
            End If
        End If
    End Sub
    ''' <summary>
    ''' The on/off indicator depends only on the device type, not on any device flag.
    ''' </summary>
    Private Sub mControlSettingsLabel_Refresh()
        If Not (Me.nimDevice Is Nothing) Then
            If (Me.nimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Then
                'The Head6460 will always be in "on" mode.
                Me.mControlSettingsOnLabel.BackColor = Color.Lime
                Me.mControlSettingsOffLabel.BackColor = Color.Transparent
            Else
                'The Y2 card is in off mode.
                Me.mControlSettingsOnLabel.BackColor = Color.Transparent
                Me.mControlSettingsOffLabel.BackColor = Color.Yellow
            End If
        End If
    End Sub
    ''' <summary>
    ''' When pad mode is supported, the radio buttons mirror Y2PadDefeatFlag, with True selecting
    ''' Manual. Otherwise Auto is forced. The buttons and their labels are enabled only when pad
    ''' mode is supported and the device is configurable.
    ''' </summary>
    Private Sub mControlPadDefeatSettingsRadioButton_RefreshDisplay()
        Dim isCapable As Boolean = False
        If Not (Me.nimDevice Is Nothing) Then
            If (padDefeatCapableFlag = True) Then
                Dim isPadDefeat As Boolean = Me.nimDevice.Y2PadDefeatFlag
                Me.padModeSettingAutoRadioButton.Checked = Not isPadDefeat
                Me.padModeSettingManualRadioButton.Checked = isPadDefeat
                If (DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.nimDevice) = True) Then
                    isCapable = True
                End If
            Else
                'Set to pad auto and disable.
                Me.padModeSettingAutoRadioButton.Checked = True
                Me.padModeSettingManualRadioButton.Checked = False
            End If

            If (isCapable = True) Then
                'Enable the pad mode controls.
                Me.padModeSettingAutoRadioButton.Enabled = True
                Me.Label5.Enabled = True
                Me.Label9.Enabled = True
                Me.padModeSettingManualRadioButton.Enabled = True
                Me.Label7.Enabled = True
            Else
                'Disable the pad mode controls.
                Me.padModeSettingAutoRadioButton.Enabled = False
                Me.Label5.Enabled = False
                Me.Label9.Enabled = False
                Me.padModeSettingManualRadioButton.Enabled = False
                Me.Label7.Enabled = False
            End If

        End If
    End Sub
    ''' <summary>
    ''' Y2DB9CtrlFlag True selects Rear Panel and False selects Backplane. Other device types still
    ''' show the state, but their buttons stay disabled.
    ''' </summary>
    Private Sub mControlSettingsRadioButton_RefreshDisplay()
        Dim isCapable As Boolean = False
        If Not (Me.nimDevice Is Nothing) Then
            Dim isRearPanel As Boolean = Me.nimDevice.Y2DB9CtrlFlag
            'Set Rear Panel or Backplane based on the flag's state.
            Me.mControlSettingsRadioButton1.Checked = isRearPanel
            Me.mControlSettingsRadioButton2.Checked = Not isRearPanel
            ' Only a configurable Head6460 enables the serial interface buttons. The OK handler
            ' checks that enabled state before it writes Y2DB9CtrlFlag.
            If (Me.nimDevice.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Then
                'Check to see if the device is configurable.
                If (DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.nimDevice) = True) Then
                    isCapable = True
                End If
            End If
            If (isCapable = True) Then
                'Enable the MControl radio buttons.
                Me.mControlSettingsRadioButton1.Enabled = True
                Me.mControlSettingsRadioButton2.Enabled = True
            Else
                'Disable the MControl radio buttons.
                Me.mControlSettingsRadioButton1.Enabled = False
                Me.mControlSettingsRadioButton2.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets one checkbox's state and enables it only for a configurable device. A Nothing checkbox
    ''' is skipped. This method does not check nimDevice itself, so callers do that first.
    ''' </summary>
    Private Sub mControlCCSSettingCheckBox_RefreshDisplay(ByVal CCSCheckBox As CheckBox, ByVal flagState As Boolean)
        Dim isCapable As Boolean = False
        If Not (CCSCheckBox Is Nothing) Then
            CCSCheckBox.Checked = flagState
            If (DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.nimDevice) = True) Then
                isCapable = True
            End If
            If (isCapable = True) Then
                'Enable the check box.
                CCSCheckBox.Enabled = True
            Else
                'Disable the check box.
                CCSCheckBox.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each checkbox maps to one 16-channel block flag, in order: 1-16, 17-32, 33-48 and 49-64.
    ''' </summary>
    Private Sub mControlSettingsCheckBox_RefreshDisplay()
        If Not (Me.nimDevice Is Nothing) Then
            Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox1, Me.nimDevice.Y2Ctrl01To16Flag)
            Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox2, Me.nimDevice.Y2Ctrl17To32Flag)
            Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox3, Me.nimDevice.Y2Ctrl33To48Flag)
            Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox4, Me.nimDevice.Y2Ctrl49To64Flag)
        End If
    End Sub
    ''' <summary>
    ''' Matches on exact property name strings. Names not listed are ignored, so a renamed device
    ''' property would silently stop refreshing its control.
    ''' </summary>
    Private Sub myNIMDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        If Not (Me.nimDevice Is Nothing) Then
            Select Case e.PropertyName
                Case "Y2DB9CtrlFlag"
                    'Update the display.
                    Me.mControlSettingsRadioButton_RefreshDisplay()
                Case "Y2Ctrl01To16Flag"
                    Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox1, Me.nimDevice.Y2Ctrl01To16Flag)
                Case "Y2Ctrl17To32Flag"
                    Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox2, Me.nimDevice.Y2Ctrl17To32Flag)
                Case "Y2Ctrl33To48Flag"
                    Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox3, Me.nimDevice.Y2Ctrl33To48Flag)
                Case "Y2Ctrl49To64Flag"
                    Me.mControlCCSSettingCheckBox_RefreshDisplay(Me.mControlSettingsCheckBox4, Me.nimDevice.Y2Ctrl49To64Flag)
                Case "Y2PadDefeatFlag"
                    'Update the display.
                    Me.mControlPadDefeatSettingsRadioButton_RefreshDisplay()
                ' A change to this flag refreshes every section except the pad controls. It also
                ' re-evaluates whether OK is enabled.
                Case "Y2SwitchBypassFlag"
                    Me.myModeSettingsLabel_Refresh()
                    Me.mControlSettingsLabel_Refresh()
                    Me.mControlSettingsRadioButton_RefreshDisplay()
                    Me.mControlSettingsCheckBox_RefreshDisplay()
                    Me.cardConfigurationSettingsOKButton.Enabled = DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(Me.nimDevice)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes the dialog's choices to the device and then always closes, even when there is no
    ''' device.
    ''' </summary>
    Private Sub mControlSettingsOKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cardConfigurationSettingsOKButton.Click
        'Apply the settings.
        If Not (Me.nimDevice Is Nothing) Then
            ' The rear panel button is enabled only for a configurable Head6460, so other devices
            ' never receive Y2DB9CtrlFlag.
            If (Me.mControlSettingsRadioButton1.Enabled = True) Then
                Me.nimDevice.Y2DB9CtrlFlag = Me.mControlSettingsRadioButton1.Checked
            End If
            ' Pad mode is written only when it is supported, so the forced Auto selection is never
            ' sent to devices without it.
            If (padDefeatCapableFlag = True) Then
                Me.nimDevice.Y2PadDefeatFlag = Me.padModeSettingManualRadioButton.Checked
            End If
            ' The channel block flags are written unconditionally. A disabled checkbox still holds
            ' the value its last refresh loaded, so the device receives that value back.
            Me.nimDevice.Y2Ctrl01To16Flag() = Me.mControlSettingsCheckBox1.Checked
            Me.nimDevice.Y2Ctrl17To32Flag() = Me.mControlSettingsCheckBox2.Checked
            Me.nimDevice.Y2Ctrl33To48Flag() = Me.mControlSettingsCheckBox3.Checked
            Me.nimDevice.Y2Ctrl49To64Flag() = Me.mControlSettingsCheckBox4.Checked
        End If
        ' Closing runs OnFormClosing, which detaches the PropertyChanged handler.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes nothing. The designer also makes this the form's CancelButton, so pressing Escape
    ''' closes the dialog the same way.
    ''' </summary>
    Private Sub mControlSettingsCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cardConfigurationSettingsCancelButton.Click
        Me.Close()
    End Sub
End Class
