Imports System.Windows.Forms

Public Class EditNumericIDDialog
    ''' <summary>
    ''' This is the device whose AppId is shown and edited. It stays Nothing when the constructor
    ''' receives Nothing, and every handler checks for that before touching it.
    ''' </summary>
    Private myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice

#Region " Constructor "

    Public Sub New(ByVal deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        Me.InitializeComponent()
        If deviceDataSource Is Nothing Then
            Me.Close()
            Return
        Else
            myNIMDeviceData = deviceDataSource
        End If
    End Sub

#End Region

#Region " Protected Overrides Methods "

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' Refresh invalidates both controls and so fires their Invalidated handlers below. Those
        ' handlers fill the label and text box from the device, which is how the current values
        ' are loaded.
        deviceTypeLabel.Refresh()
        numericIDTextBox.Refresh()

        ' Focus the box and select all of its text, so typing replaces the shown ID.
        numericIDTextBox.Focus()
        numericIDTextBox.SelectAll()
    End Sub

#End Region

#Region " Ok Button "

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If myNIMDeviceData Is Nothing = False Then
            Dim tempStr As String = numericIDTextBox.Text.Trim
            ' An empty or blank entry stores 65535 as the AppId, the same value stored for
            ' out-of-range input.
            If tempStr = String.Empty Then
                myNIMDeviceData.AppId = 65535US
            Else
                Dim newID As UShort
                ' If parsing fails, AppId is left unchanged, yet the dialog still closes with OK.
                ' Example: "007" stores 7, while "0" stores 65535.
                If UInt16.TryParse(numericIDTextBox.Text, newID) Then
                    If newID >= 1 AndAlso newID <= 999 Then
                        myNIMDeviceData.AppId = newID
                    Else
                        myNIMDeviceData.AppId = 65535US
                    End If
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region " Cancel Button "

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " DeviceType Label "

    Private Sub deviceTypeLabel_Invalidated(ByVal sender As System.Object, _
                                            ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles deviceTypeLabel.Invalidated
        Dim headerStr As String = String.Empty
        If myNIMDeviceData Is Nothing = False Then
            ' The label shows the type's display text followed by " #". If the lookup returns an
            ' empty string, the label keeps its previous text.
            headerStr = DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(myNIMDeviceData.TypeId)
            If headerStr <> String.Empty Then
                headerStr &= " #"
                deviceTypeLabel.Text = headerStr
            End If
        End If
    End Sub

#End Region

#Region " Numeric ID TextBox "

    Private Sub numericIDTextBox_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles numericIDTextBox.Invalidated
        Dim retStr As String = String.Empty
        ' The box is filled once: setting its Text invalidates it again, and so does every repaint
        ' while the user types, which must not put the stored ID back.
        RemoveHandler numericIDTextBox.Invalidated, AddressOf numericIDTextBox_Invalidated
        If myNIMDeviceData Is Nothing = False Then
            Dim appId As UShort = myNIMDeviceData.AppId
            ' Only IDs 1 to 999 are shown. Any other value, such as the 65535 stored for a blank
            ' entry, shows as an empty box.
            If appId >= 1 AndAlso appId <= 999 Then
                numericIDTextBox.Text = appId.ToString
            Else
                numericIDTextBox.Text = ""
            End If
        End If
    End Sub

    Private Sub numericIDTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numericIDTextBox.KeyDown
        ' KeyData includes modifier bits, so Shift+1 or Ctrl+V fall outside the digit ranges and
        ' are blocked like letters. Only plain top-row or keypad digits, Enter, Escape, Backspace,
        ' Delete and the Left/Right arrows get through.
        Dim kCode As Integer = e.KeyData
        If kCode < Keys.D0 OrElse kCode > Keys.D9 Then
            If kCode < Keys.NumPad0 OrElse kCode > Keys.NumPad9 Then
                Select Case kCode
                    Case Keys.Enter, Keys.Escape
                        Return
                End Select
                Select Case kCode
                    Case Keys.Back, Keys.Delete
                        Return
                End Select
                Select Case kCode
                    Case Keys.Left, Keys.Right
                        Return
                End Select
                ' SuppressKeyPress stops the character from ever reaching the text box.
                e.SuppressKeyPress = True
                e.Handled = True
            End If
        End If
    End Sub

#End Region

End Class
