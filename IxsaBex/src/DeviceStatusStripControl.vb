Imports System.ComponentModel
Imports Pro64AnetNim.DataInterface

Partial Public Class DeviceStatusStripControl

    ''' <summary>
    ''' The form hosting this strip, cached when the control gets a parent. Both event handlers read
    ''' NimDevice and NimNMI from it.
    ''' </summary>
    Private deviceForm As DevicePodChildForm

#Region " Overridden UserControl Functions "

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)
        If (Not IsNothing(Me.Parent)) Then
            ' The parent must be a DevicePodChildForm, since CType throws InvalidCastException for
            ' any other parent type.
            deviceForm = CType(Me.Parent, DevicePodChildForm)
            If (Not (IsNothing(deviceForm.NimDevice))) Then
                ' Subscribes through NMIBase's PropertyChanged and hooks FormClosing, so the
                ' subscription is removed when the user closes the form.
                AddHandler CType(deviceForm.NimDevice, Pro64AnetNim.DataInterface.NetworkManager.NMIBase).PropertyChanged, New System.ComponentModel.PropertyChangedEventHandler(AddressOf nimDeviceData_PropertyChanged)
                AddHandler deviceForm.FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf parentForm_FormClosing)
                ' VB writes label Image properties passed ByRef back after the call, so the helper
                ' sets the label images directly. These two calls draw the initial state before
                ' any property change arrives.
                DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_ControlClockMasterStatusIndicator(controlMasterToolStripStatusLabel.Image, clockMasterToolStripStatusLabel.Image, deviceForm.NimDevice)
                DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(activeStatusToolStripStatusLabel, deviceForm.NimNMI, deviceForm.NimDevice)
            End If
        End If
    End Sub

#End Region  'Overridden UserControl Functions


#Region " Event Handlers "

    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If (e.CloseReason = CloseReason.UserClosing) Then
            ' RemoveHandler with a new delegate removes the handler added in OnParentChanged,
            ' because delegates compare by target and method.
            RemoveHandler CType(deviceForm.NimDevice, Pro64AnetNim.DataInterface.NetworkManager.NMIBase).PropertyChanged, New System.ComponentModel.PropertyChangedEventHandler(AddressOf nimDeviceData_PropertyChanged)
            RemoveHandler deviceForm.FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf parentForm_FormClosing)
        Else
            ' Any other CloseReason cancels the close, so the form stays open and the
            ' subscriptions remain.
            e.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Handles updating the associated control's contents and visibility when
    '''     changes occur in the underlying device data object
    ''' </summary>
    ''' <param name="sender">The structure containing the parameters passed when the event is raised.</param>
    ''' <param name="e">The structure containing the parameters passed when the event is raised.</param>
    ''' <remarks></remarks>
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)

        ' Only these property names cause a redraw. The master icons refresh on ClkMasterFlag. The
        ' status icon and tooltip refresh on BeaconModeFlag, EditLockFlag or Y2SwitchBypassFlag.
        ' All other names are ignored.
        Dim associatedPropertyDataMemberName As String = e.PropertyName
        If (associatedPropertyDataMemberName = "ClkMasterFlag") Then
            DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_ControlClockMasterStatusIndicator(controlMasterToolStripStatusLabel.Image, clockMasterToolStripStatusLabel.Image, deviceForm.NimDevice)
        ElseIf (associatedPropertyDataMemberName = "BeaconModeFlag") OrElse (associatedPropertyDataMemberName = "EditLockFlag") Then
            DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(activeStatusToolStripStatusLabel, deviceForm.NimNMI, deviceForm.NimDevice)
        ElseIf (associatedPropertyDataMemberName = "Y2SwitchBypassFlag") Then
            DeviceStatusIndicatorUtil.DeviceStatusIndicatorUtil_DisplayStatusIndicator(activeStatusToolStripStatusLabel, deviceForm.NimNMI, deviceForm.NimDevice)
        End If

    End Sub

#End Region  'Event Handlers

End Class
