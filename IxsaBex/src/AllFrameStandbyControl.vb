Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Mirrors the parent form's device standby flags on the radio buttons and images, and writes the
''' soft standby flag when the operator clicks On or Off, so the device object holds the state and
''' this control only reflects it.
''' </summary>
Public Class AllFrameStandbyControl
    ''' <summary>
    ''' Assigned only in OnLoad; the other methods read it without a null check.
    ''' </summary>
    Dim deviceForm As DevicePodChildForm

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'get a reference to the form we're in. This is used to register for NIM events and get a reference to the Device object
        If Me.ParentForm IsNot Nothing Then
            ' CType throws InvalidCastException if the hosting form is not a DevicePodChildForm.
            deviceForm = CType(Me.ParentForm, DevicePodChildForm)

            ' With no device at load time no handlers are attached and the designer defaults stay:
            ' both images visible and neither button checked.
            If deviceForm.NimDevice IsNot Nothing Then
                'Add and event handlers
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged
                ' Subscribing to the form's closing lets the control detach its handler from the
                ' device event, whose delegate refers to this control.
                AddHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing

                'Set initial appearance of the custom control
                UpdateAppearance()
            End If
        End If
        ' The base call comes last so Load subscribers already see the updated appearance.
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Remove event handlers
    ''' </summary>
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' Handlers are detached only when the user closes the form.
        If e.CloseReason = CloseReason.UserClosing Then
            'Remove the event handler to handle PropertyChanged() events
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged
            RemoveHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Property Changed event handler
    ''' </summary>
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            ' Any other property change is ignored.
            Case "StandbySoftFlag", "StandbyHardFlag"
                UpdateAppearance()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Set up the appearance of the buttons based on the scaled down properties
    ''' </summary>
    Private Sub UpdateAppearance()

        ' Both objects are needed: the device supplies the flags and the interface supplies
        ' ExecMode.
        If deviceForm.NimNMI IsNot Nothing AndAlso deviceForm.NimDevice IsNot Nothing Then

            'Cache local copies to avoid race condition
            With deviceForm.NimDevice
                Dim standbySoftFlag As Boolean = .StandbySoftFlag
                Dim standbyHardFlag As Boolean = .StandbyHardFlag

                'We can only perform controls when mode is manual
                Dim manualMode As Boolean = (Not standbyHardFlag AndAlso deviceForm.NimNMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_MODE_NONE)


                'set the hardware standby mode indicator image
                PictureBox1.Visible = standbyHardFlag

                'Set the on/off container index        
                OnRadioButton.Checked = standbySoftFlag

                'Set off container index
                OffRadioButton.Checked = Not (standbySoftFlag)

                'The warning image is visible when either the standby soft flag or the standby hard flag is On
                warningPictureBox.Visible = standbySoftFlag OrElse standbyHardFlag

                'only activate control in Manual mode
                OnRadioButton.Enabled = manualMode
                OffRadioButton.Enabled = manualMode
            End With
        End If
    End Sub

    ''' <summary>
    ''' When the user clicks on the button, enter standby
    ''' </summary>
    Private Sub RadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffRadioButton.Click, OnRadioButton.Click
        ' The designer sets AutoCheck False, yet Mono's click still flips Checked, so the buttons
        ' are set back from the device flag below; they change only after PropertyChanged.
        Dim rdoBtn As RadioButton = CType(sender, RadioButton)

        If deviceForm.NimNMI IsNot Nothing AndAlso deviceForm.NimDevice IsNot Nothing Then

            If deviceForm.NimNMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_MODE_NONE Then
                'User can't perform controls when the ExecMode is different from ManualMode
                Return
            End If

            ' Clicking the button that matches the device's state writes nothing, and neither does
            ' any mode other than ManualMode; a hard standby also blocks this path because disabled
            ' buttons raise no Click. The device's flag is compared, not Checked, because Mono's
            ' click flips Checked of a button with AutoCheck off before this handler runs.
            If deviceForm.NimNMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_MODE_NONE AndAlso (rdoBtn Is OnRadioButton) <> deviceForm.NimDevice.StandbySoftFlag Then

                Dim newstate = True

                'set on/off state for std mode.
                If rdoBtn Is OffRadioButton Then
                    newstate = False
                End If

                ' The radio buttons change only if the device then raises PropertyChanged for
                ' StandbySoftFlag.
                deviceForm.NimDevice.StandbySoftFlag = newstate
            End If
            UpdateAppearance()
        End If
    End Sub
End Class
