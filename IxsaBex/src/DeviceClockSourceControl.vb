Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel

''' <summary>
''' Shows a device's audio clock source as three custom-painted round indicators and lets the
''' operator request a new one. When the control is placed on a form, it takes that form as its
''' DevicePodChildForm and subscribes to the device's PropertyChanged and the form's FormClosing
''' events. Both subscriptions are removed together when the user closes the form. A click works out
''' the requested source, asks for confirmation and, on Yes, writes DesiredClkSource to the device.
''' The paint handlers read DesiredClkSource and ActualClkSource from the device each time they
''' draw, so a change in either property only needs the indicators and labels to be refreshed.
''' </summary>
Public Class DeviceClockSourceControl
    Private deviceForm As DevicePodChildForm

    '#####################################################################################################
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        ' The base call runs first so the ParentChanged event still fires; a cleared parent
        ' (Nothing) skips the subscriptions.
        MyBase.OnParentChanged(e)
        If Me.Parent IsNot Nothing Then
            deviceForm = Me.ParentForm
            ' Subscribing here lets changes to the device's clock properties repaint the
            ' indicators; the handler must be removed before the form goes away, which
            ' parentForm_FormClosing does.
            AddHandler DirectCast(deviceForm.NimDevice, NMIBase).PropertyChanged, _
                            New PropertyChangedEventHandler(AddressOf nimDeviceData_PropertyChanged)

            AddHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
        End If
    End Sub

    '#####################################################################################################
    'Memory management is VERY important...
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Only a user-initiated close releases both handlers; a close for any other reason is
        ' cancelled, so the form stays open and the subscriptions stay in place.
        If e.CloseReason = CloseReason.UserClosing Then
            RemoveHandler DirectCast(deviceForm.NimDevice, NMIBase).PropertyChanged, AddressOf nimDeviceData_PropertyChanged

            RemoveHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing
        Else
            e.Cancel = True
        End If
    End Sub

    '#####################################################################################################
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        ' Only the two clock properties matter because the paint handlers draw from nothing else.
        ' The network label is not refreshed because clockSourceLabel_Paint does not handle it, so
        ' its look never changes.
        Select Case e.PropertyName
            Case "ActualClkSource", "DesiredClkSource"
                networkClockSourceRadioButton.Refresh()
                wordClockSourceLabel.Refresh()
                aesClockSourceLabel.Refresh()
                wordClockSourceRadioButton.Refresh()
                AES3ClockSourceRadioButton.Refresh()
        End Select
    End Sub

    '#####################################################################################################
    Private Sub clockSourceRadioButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
                                            networkClockSourceRadioButton.Click, _
                                            wordClockSourceRadioButton.Click, _
                                            AES3ClockSourceRadioButton.Click

        ' Without a device there is nothing to change; the paint handlers below use the same
        ' guard.
        If deviceForm.NimDevice Is Nothing Then
            Exit Sub
        End If
        Dim clockSourceRB As RadioButton = DirectCast(sender, RadioButton)
        ' &H40 acts as a no-change marker: it stays in place when the clicked button already
        ' matches the desired source, and the check before the dialog then skips it. The buttons
        ' have AutoCheck off, so a click never changes their Checked state by itself.
        Dim desiredClockSource As Pro64ANetUtil.DeviceClkSource = &H40
        Dim desiredClockSourceString As String = ""

        Select Case True
            Case clockSourceRB Is networkClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64 Then
                    'Nothing to do...
                Else
                    desiredClockSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64
                    desiredClockSourceString = "Network"
                End If

            Case clockSourceRB Is wordClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_WCLK Then
                    'Nothing to do...
                Else
                    desiredClockSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_WCLK
                    desiredClockSourceString = "Word"
                End If

            Case clockSourceRB Is AES3ClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_DCLK0 Then
                    'Nothing to do...
                Else
                    desiredClockSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_DCLK0
                    desiredClockSourceString = "AES"
                End If

        End Select

        ' For example, clicking Word while the desired source is Network sets desiredClockSource
        ' to the word value and the string to "Word", so the question ends "Clock Source to
        ' Word?".
        If desiredClockSource <> &H40 Then
            Dim result As DialogResult = DialogResult.None
            Dim msg As String = ""
            Dim caption As String = "Clock Source Change"

            msg = "Are you sure you want to change the  "
            msg &= Environment.NewLine
            msg &= "Clock Source to " + desiredClockSourceString + "?"
            msg &= Environment.NewLine

            result = NetworkManagerMessageBox.ShowMB _
                            (Me.ParentForm, msg, caption, NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, _
                             MessageBoxDefaultButton.Button2)

            ' A None result leaves the device untouched and moves no focus.
            If result <> DialogResult.None Then
                If result = System.Windows.Forms.DialogResult.Yes Then
                    deviceForm.NimDevice.DesiredClkSource = desiredClockSource
                Else
                    ' On No, focus goes back to the button of the source that is still desired;
                    ' any value other than word or AES, network included, lands on the network
                    ' button.
                    Select Case deviceForm.NimDevice.DesiredClkSource
                        Case Pro64ANetUtil.DeviceClkSource.CLK_SRC_WCLK
                            wordClockSourceRadioButton.Select()
                        Case Pro64ANetUtil.DeviceClkSource.CLK_SRC_DCLK0
                            AES3ClockSourceRadioButton.Select()
                        Case Else
                            networkClockSourceRadioButton.Select()
                    End Select
                End If
            End If
        End If
    End Sub

    '#####################################################################################################
    Private Sub clockSourceRadioButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
                                            networkClockSourceRadioButton.Paint, _
                                            wordClockSourceRadioButton.Paint, _
                                            AES3ClockSourceRadioButton.Paint
        If deviceForm.NimDevice Is Nothing Then
            Exit Sub
        End If
        ' For a 15x15 button, the outer ring is drawn at (1,1) sized 13x13, and the inner fill is
        ' inset by 3 on each side to (4,4) sized 7x7. Only the type of e.ClipRectangle is used,
        ' since all four of its fields are replaced.
        Const POSITION_FILL_BORDER As Integer = 1
        Const POSITION_FILL_INNER As Integer = 3
        Dim clockSourceRB As RadioButton = DirectCast(sender, RadioButton)
        Dim buttonOuterBrush As Brush = Brushes.White
        Dim buttonFillBrush As Brush = Brushes.White
        'Button Outer Fill
        Dim buttonOuterRectangle As RectangleF = e.ClipRectangle
        buttonOuterRectangle.X = POSITION_FILL_BORDER
        buttonOuterRectangle.Y = POSITION_FILL_BORDER
        buttonOuterRectangle.Width = clockSourceRB.Width - 2
        buttonOuterRectangle.Height = clockSourceRB.Height - 2
        'Button Inner Fill
        Dim buttonFillRectangle As RectangleF = buttonOuterRectangle
        buttonFillRectangle.X += POSITION_FILL_INNER
        buttonFillRectangle.Y += POSITION_FILL_INNER
        buttonFillRectangle.Width -= POSITION_FILL_INNER * 2
        buttonFillRectangle.Height -= POSITION_FILL_INNER * 2

        ' A dark green centre marks a source that is both desired and actual. A light gray centre
        ' in a red ring marks a desired word or AES source the device is not yet running on, and
        ' white means neither. For example, desired word with actual network paints word gray in
        ' red, network dark green and AES white. The network button never gets the red ring.
        Select Case True
            Case clockSourceRB Is networkClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64 Then
                    If deviceForm.NimDevice.ActualClkSource = deviceForm.NimDevice.DesiredClkSource Then
                        buttonFillBrush = Brushes.DarkGreen
                    End If
                ElseIf deviceForm.NimDevice.ActualClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64 Then
                    buttonFillBrush = Brushes.DarkGreen
                End If

            Case clockSourceRB Is wordClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_WCLK Then
                    If deviceForm.NimDevice.ActualClkSource = deviceForm.NimDevice.DesiredClkSource Then
                        buttonFillBrush = Brushes.DarkGreen
                    Else
                        buttonFillBrush = Brushes.LightGray
                        buttonOuterBrush = Brushes.Red
                    End If
                End If

            Case clockSourceRB Is AES3ClockSourceRadioButton
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_DCLK0 Then
                    If deviceForm.NimDevice.ActualClkSource = deviceForm.NimDevice.DesiredClkSource Then
                        buttonFillBrush = Brushes.DarkGreen
                    Else
                        buttonFillBrush = Brushes.LightGray
                        buttonOuterBrush = Brushes.Red
                    End If
                End If
        End Select

        ' The background is cleared before the ellipses are drawn, so the stock radio-button glyph
        ' and its Checked state never show.
        With e.Graphics
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            .Clear(clockSourceRB.BackColor)
            .FillEllipse(buttonOuterBrush, buttonOuterRectangle)
            .FillEllipse(buttonFillBrush, buttonFillRectangle)
            .DrawEllipse(Pens.Black, buttonOuterRectangle)
        End With
    End Sub

    '#####################################################################################################
    Private Sub clockSourceLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
                          wordClockSourceLabel.Paint, _
                          aesClockSourceLabel.Paint
        If deviceForm.NimDevice Is Nothing Then
            Exit Sub
        End If
        Dim clockSourceLabel As Label = DirectCast(sender, Label)
        Dim doItalic As Boolean = False

        ' A label is drawn in italic when its source is the desired one but the device is not yet
        ' running on it. For example, desired AES with actual word italicises "AES".
        Select Case True
            Case clockSourceLabel Is wordClockSourceLabel
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_WCLK Then
                    doItalic = True
                End If
            Case clockSourceLabel Is aesClockSourceLabel
                If deviceForm.NimDevice.DesiredClkSource = Pro64ANetUtil.DeviceClkSource.CLK_SRC_DCLK0 Then
                    doItalic = True
                End If
        End Select

        ' When the condition fails nothing is drawn here, so the label keeps its normal rendering.
        ' The italic font is created for this one draw and disposed right after it.
        If doItalic AndAlso _
           deviceForm.NimDevice.DesiredClkSource <> deviceForm.NimDevice.ActualClkSource Then
            Dim font As New Font(clockSourceLabel.Font, FontStyle.Italic)
            Dim brush As Brush = Brushes.Black
            e.Graphics.Clear(clockSourceLabel.BackColor)
            e.Graphics.DrawString(clockSourceLabel.Text, font, brush, e.ClipRectangle.Left, e.ClipRectangle.Top)
            font.Dispose()
        End If
    End Sub

End Class
