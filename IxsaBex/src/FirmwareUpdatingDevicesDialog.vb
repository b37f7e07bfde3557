Imports System.ComponentModel

Public Class FirmwareUpdatingDevicesDialog
    ''' <summary>
    ''' Holds the shared network manager interface taken from the parent window. Every handler reads
    ''' its live values, and its PropertyChanged event is subscribed in OnLoad and unsubscribed in
    ''' OnClosing.
    ''' </summary>
    Private _NMI As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first because it creates the binding sources. The lines
        ' that follow replace their design-time type sources with the live collections and objects
        ' of this interface.
        _NMI = IxsaBex.IxsaBexMDIParent.NMI
        Me.CodeUpdateDevicesToUpdateBindingSource.DataSource = _NMI.CodeUpdateDevicesToUpdate
        Me.CodeUpdateDevicesUpdatedBindingSource.DataSource = _NMI.CodeUpdateDevicesUpdated
        Me.CodeUpdateDevicesFailedBindingSource.DataSource = _NMI.CodeUpdateDevicesUpdateFailed
        Me.NetworkManagerInterfaceBindingSource.DataSource = _NMI
        Me.NMIDeviceBindingSource.DataSource = _NMI.CodeUpdateUpdatingDevice
    End Sub

    ''' <summary>
    ''' Fills every label, bar and button from the interface's current values before subscribing to
    ''' changes. The dialog therefore starts in a consistent state even if no change event arrives.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        'Initialize all dialog fields
        enableCancelWaitingButton()
        enableFinishButton()
        handleCodeUpdateStatus()
        handleCodeUpdatePercentComplete()
        handleCodeUpdateEstTimeRemaining()
        handleCodeUpdateTotalPercentComplete()
        handleCodeUpdateTotalEstTimeRemaining()

        'Setup event handlers for NMI property changes
        AddHandler _NMI.PropertyChanged, AddressOf handleNMIChange
    End Sub
    ''' <summary>
    ''' Detaching here means later property changes no longer reach this form's controls, and the
    ''' interface no longer holds a reference to the closed dialog.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        RemoveHandler _NMI.PropertyChanged, AddressOf handleNMIChange
    End Sub
    ''' <summary>
    ''' Dispatches on the exact property name string, so a renamed property on the interface
    ''' silently stops updating its control. Names not listed are ignored.
    ''' </summary>
    Private Sub handleNMIChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        If (e.PropertyName = "CodeUpdateUpdatingDevice") Then
            Me.NMIDeviceBindingSource.DataSource = _NMI.CodeUpdateUpdatingDevice
            ' AndAlso stops the second test from reading TypeId on Nothing. A TypeId of &HFF is
            ' handled the same as no device. For example, label "Stage" with SwVersion "2.10"
            ' shows "Stage to v2.10".
            If (_NMI.CodeUpdateUpdatingDevice IsNot Nothing) AndAlso (_NMI.CodeUpdateUpdatingDevice.TypeId <> &HFF) Then
                _UpdatingDeviceLabel.Text = _NMI.CodeUpdateUpdatingDevice.DeviceLabel & " to v" & _NMI.CodeUpdateUpdatingDevice.UpdateFirmwareFile.SwVersion
            Else
                _UpdatingDeviceLabel.Text = ""    'When no device
            End If

        ElseIf (e.PropertyName = "CodeUpdateStatus") Then
            'Handle code update status
            handleCodeUpdateStatus()

        ElseIf (e.PropertyName = "CodeUpdatePercentComplete") Then
            'Handle code update percent complete
            handleCodeUpdatePercentComplete()

        ElseIf (e.PropertyName = "CodeUpdateEstTimeRemaining") Then
            'Handle code update est. time remaining
            handleCodeUpdateEstTimeRemaining()

        ElseIf (e.PropertyName = "CodeUpdateTotalPercentComplete") Then
            'Handle code update total percent complete
            handleCodeUpdateTotalPercentComplete()

        ElseIf (e.PropertyName = "CodeUpdateTotalEstTimeRemaining") Then
            'Handle code update est. total time remaining
            handleCodeUpdateTotalEstTimeRemaining()

        ElseIf (e.PropertyName = "CodeUpdateDoUpdatesFlag") Then
            'Handle when updates have been canceled
            handleDoUpdatesFlag(_NMI.CodeUpdateDoUpdatesFlag)
        End If
    End Sub
    ''' <summary>
    ''' Enabled only while the waiting list has entries. It is re-evaluated at load and after each
    ''' status change, not when the list itself changes.
    ''' </summary>
    Private Sub enableCancelWaitingButton()
        'If we still have updates waiting to be processed, enable the Cancel Waiting button
        If (_NMI.CodeUpdateDevicesToUpdate.Count <> 0) Then
            'Enable cancel waiting button
            Me._CancelWaiting_Button.Enabled = True
        Else
            Me._CancelWaiting_Button.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The dialog can be closed only in the Idle state, apart from the override in
    ''' handleDoUpdatesFlag.
    ''' </summary>
    Private Sub enableFinishButton()
        'If we are in the idle state, enable the finish button so they can close the dialog
        If (_NMI.CodeUpdateStatus = Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_IDLE) Then
            Me._Finish_Button.Enabled = True
        Else
            Me._Finish_Button.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' When updates are stopped, Finish is enabled even if the status has not yet reached Idle, and
    ''' the per-device display is reset as in the Idle case. A True value changes nothing.
    ''' </summary>
    Private Sub handleDoUpdatesFlag(ByVal enabled As Boolean)
        If (enabled = False) Then
            'Enable finish button
            Me._Finish_Button.Enabled = True

            'Setup labels and progress bars for idle state
            Me._DeviceUpdateStatusLabel.Visible = False
            Me._PercentCompleteLabel.Visible = False
            Me._UpdatingProgressBar.Style = ProgressBarStyle.Blocks
            Me._UpdatingProgressBar.Value = 0
        End If
    End Sub
    ''' <summary>
    ''' Maps the current update state to the per-device display. A state not listed leaves the
    ''' controls as they were. The button rules at the end run for every state.
    ''' </summary>
    Private Sub handleCodeUpdateStatus()
        Dim codeUpdateStatus As Pro64ANetUtil.CodeUpdateStateIdEnum = _NMI.CodeUpdateStatus

        'For each of the different statuses elsewhere
        Select Case codeUpdateStatus
            Case Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_AWAIT_DEVICE_RETURN
                'Waiting for device to restart, setup percent complete and progress bar to marquee
                Me._PercentCompleteLabel.Visible = False
                Me._DeviceUpdateStatusLabel.Text = "Restarting Device..."
                Me._DeviceUpdateStatusLabel.Visible = True
                Me._UpdatingProgressBar.Style = ProgressBarStyle.Marquee

                'According to ControlMaster update team, any firmware version 2.xx will need a pressing of the hardware buttons to come online
                If (_NMI.CodeUpdateUpdatingDevice.CtrlMasterFlag) Then
                    ' The version string is converted to a Single before comparing. For example,
                    ' "2.50" gives 2.5, which prompts the user, while "3.00" does not.
                    Dim swVersion As Single = Pro64ANetUtil.ByteArrayUtil.UnicodeToFloat(_NMI.CodeUpdateUpdatingDevice.UpdateFirmwareFile.SwVersion)
                    If (swVersion < 3) Then
                        ControlMaster2xxPressManagedMessageBox.PromptUser(Me)
                    End If
                End If

            Case Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_FIND_UPDATE_CANDIDATE
                'Waiting to detect device on Pro64 network
                Me._DeviceUpdateStatusLabel.Visible = False
                Me._PercentCompleteLabel.Visible = False
                Me._DeviceUpdateStatusLabel.Text = "Finding Device..."
                Me._DeviceUpdateStatusLabel.Visible = True
                Me._UpdatingProgressBar.Style = ProgressBarStyle.Marquee

            Case Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_IDLE
                'In idle phase, hide labels and reset progress bar
                Me._DeviceUpdateStatusLabel.Visible = False
                Me._PercentCompleteLabel.Visible = False
                Me._UpdatingProgressBar.Style = ProgressBarStyle.Blocks
                Me._UpdatingProgressBar.Value = 0

            Case Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_INIT_DEVICE
                'Any controls we must handle in preperation phase go here
                Me._PercentCompleteLabel.Visible = False
                Me._DeviceUpdateStatusLabel.Text = "Preparing Device..."
                Me._DeviceUpdateStatusLabel.Visible = True
                Me._UpdatingProgressBar.Style = ProgressBarStyle.Marquee

            ' Starts the bar and label at zero so percent updates count up from a clean state. The
            ' status label is emptied and shown so the time remaining can be written into it.
            Case Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE
                'In upload phase, reset progress bar and percent complete 
                Me._DeviceUpdateStatusLabel.Visible = False
                Me._PercentCompleteLabel.Text = "0%"
                Me._PercentCompleteLabel.Visible = True
                Me._UpdatingProgressBar.Value = 0
                Me._UpdatingProgressBar.Style = ProgressBarStyle.Blocks
                Me._DeviceUpdateStatusLabel.Text = ""
                Me._DeviceUpdateStatusLabel.Visible = True
        End Select

        enableCancelWaitingButton()
        enableFinishButton()
    End Sub
    ''' <summary>
    ''' Ignored outside Upload, so percent changes during other phases never move the marquee bar.
    ''' The value must lie within the bar's range, 0 to 100 by default, or ProgressBar throws.
    ''' </summary>
    Private Sub handleCodeUpdatePercentComplete()
        If (_NMI.CodeUpdateStatus = Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE) Then
            Me._PercentCompleteLabel.Text = _NMI.CodeUpdatePercentComplete.ToString & "%"
            Me._UpdatingProgressBar.Value = _NMI.CodeUpdatePercentComplete
        End If
    End Sub
    ''' <summary>
    ''' Uses only the Minutes and Seconds parts, so hours are dropped. For example, 1:05:07 shows
    ''' "5:07 Remaining".
    ''' </summary>
    Private Sub handleCodeUpdateEstTimeRemaining()
        'Setup estimated remaining time
        If (_NMI.CodeUpdateStatus = Pro64ANetUtil.CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE) Then
            Me._DeviceUpdateStatusLabel.Text = _NMI.CodeUpdateEstTimeRemaining.Minutes.ToString & ":" & _NMI.CodeUpdateEstTimeRemaining.Seconds.ToString("D2") & " Remaining"
        End If
    End Sub
    ''' <summary>
    ''' Only the label is set here. The overall progress bar follows the same property through its
    ''' designer data binding.
    ''' </summary>
    Private Sub handleCodeUpdateTotalPercentComplete()
        'Setup percent complete
        Me._OverallPercentCompleteLabel.Text = _NMI.CodeUpdateTotalPercentComplete.ToString & "%"
    End Sub
    ''' <summary>
    ''' Days are dropped. For example, 90 seconds shows "0:01:30 Remaining", and 1 hour 5 minutes 7
    ''' seconds shows "1:05:07 Remaining".
    ''' </summary>
    Private Sub handleCodeUpdateTotalEstTimeRemaining()
        'Setup estimated remaining time
        Me._OverallUpdateStatusLabel.Text = _NMI.CodeUpdateTotalEstTimeRemaining.Hours.ToString & ":" & _NMI.CodeUpdateTotalEstTimeRemaining.Minutes.ToString("D2") & ":" & _NMI.CodeUpdateTotalEstTimeRemaining.Seconds.ToString("D2") & " Remaining"
    End Sub

#Region " Control Event Handlers "
    ''' <summary>
    ''' Closing through here raises OnClosing, which detaches the change handler.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Finish_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' The button is disabled at once so it cannot be pressed twice. It becomes enabled again only
    ''' when a later status change finds the waiting list still non-empty.
    ''' </summary>
    Private Sub CancelWaiting_Button(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _CancelWaiting_Button.Click
        'Tell the NMI to cancel the waiting update
        _NMI.CodeUpdateCancelUpdatesFlag = True

        'Disable the cancel waiting button
        Me._CancelWaiting_Button.Enabled = False
    End Sub

#End Region

End Class
