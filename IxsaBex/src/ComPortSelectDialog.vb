Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

''' <summary>
''' Lets the user choose the serial port for going online and keeps that choice in sync with the
''' ports that exist right now. OnLoad reads the saved port and builds the list. It then starts a
''' one-second timer whose callback calls InitComPortList again and rearms itself, so the list
''' follows ports as they appear and disappear. _currentSelection holds the last non-empty combo
''' text, and the OK handler saves it to settings before showing the connection dialog. An Abort
''' result from that dialog goes back offline, and OnFormClosing then keeps this dialog open.
''' </summary>
Public Class ComPortSelectDialog
    Private _myNMI As NetworkManagerInterface
    Private _1SecTimer As OneShotTimer
    Private _currentSelection As String

    ''' <summary>
    ''' Overrides the OnLoad method.  Called when the form loads
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' Set my instance NMI pointer to the global instance NMI pointer
        _myNMI = IxsaBexMDIParent.NMI

        ' Capture the existing current selection
        _currentSelection = My.Settings.ComPortString

        ' Clear the existing combo box text and item list
        comportIDComboBox.Text = ""
        ' Clearing here means the list is always rebuilt from the port list alone when the dialog
        ' loads.
        comportIDComboBox.Items.Clear()

        ' Build the available com port list
        InitComPortList()

        '
        ' Set the Dialog timer to run every 1000ms
        '
        _1SecTimer = New OneShotTimer(1000, AddressOf ProcessOneShotTimerExpired)
        ' Passing Me makes this dialog the handle that ProcessOneShotTimerExpired casts back to
        ' call InitComPortList.
        _1SecTimer.Start(Me) ' Start the timer

        ' Make this dialog a child of the MDI Parent
        Me.Owner = IxsaBexMDIParent
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' An Abort result comes from a failed connection attempt, so the close is cancelled and
        ' the result reset, letting the user pick again. The timer is disposed only when the close
        ' really goes ahead.
        If (Me.DialogResult = Windows.Forms.DialogResult.Abort) Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            e.Cancel = True
        Else
            ' Dispose the 1 second timer
            _1SecTimer.Dispose()
        End If

        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' Brings the combo items into line with the current ports in two passes: first add what is
    ''' new, then drop what is gone. For example, items {COM1, COM3} and ports {COM3, COM4} become
    ''' {COM1, COM3, COM4} and then {COM3, COM4}.
    ''' </summary>
    Public Sub InitComPortList()
        Dim prevSelectionAvailable As Boolean = False
        Dim computerComPortList As List(Of String)
        Dim com As String
        Dim i As Integer

        ' Gets the available com ports.
        computerComPortList = _myNMI.PotentialDeviceConnectionPorts

        If (computerComPortList.Count > 0) Then
            OK_Button.Enabled = True
            Me.comportIDComboBox.Visible = True
            connectToGarvavikNetworkLabel.Location = New Point(60, 64)
            connectToGarvavikNetworkLabel.Text = "Port"

            ' If current list does not contain an item then add it to the list
            For Each com In computerComPortList
                If Not comportIDComboBox.Items.Contains(com) Then
                    comportIDComboBox.Items.Add(com)
                End If
                ' If the previously selected port is available
                If (com = _currentSelection) Then
                    prevSelectionAvailable = True
                End If
            Next

            ' If list contains an item that is not in the current list then remove it from the list
            For i = comportIDComboBox.Items.Count - 1 To 0 Step -1
                ' The loop walks backwards so that RemoveAt does not shift the items still waiting
                ' to be checked.
                If Not computerComPortList.Contains(CStr(comportIDComboBox.Items.Item(i))) Then
                    comportIDComboBox.Items.RemoveAt(i)
                End If
            Next

            ' If the previous selection is available and there is not a current selection then
            '   set the combox box text box to that com port
            If (prevSelectionAvailable AndAlso comportIDComboBox.Text = "") Then
                comportIDComboBox.Text = _currentSelection
                comportIDComboBox.SelectAll()
            Else
                If (prevSelectionAvailable = False) Then
                    ' Clearing the text does not touch _currentSelection, because the TextChanged
                    ' handler ignores empty text. If the port comes back later, it is restored.
                    comportIDComboBox.Text = ""
                End If
            End If
        Else
            'There are no Comport available, change the strings on the screen and dim the OK button
            OK_Button.Enabled = False
            Me.comportIDComboBox.Visible = False
            connectToGarvavikNetworkLabel.Location = New Point(10, 25)
            connectToGarvavikNetworkLabel.Text = "No Communications Port Found!" & vbCrLf & vbCrLf & _
                                              "There are no Communications Ports available for the" & vbCrLf & _
                                              "IxsaBex.  Online communication with" & vbCrLf & _
                                              "the Garvavik network is not possible." & vbCrLf & vbCrLf & _
                                              "Note that computers not containing an RS-232 Port" & vbCrLf & _
                                              "must use a USB to RS-232 converter cable." & vbCrLf & vbCrLf & _
                                              "Check your hardware configuration and try again."
        End If ' com port list > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If a com port has been selected
        If (comportIDComboBox.Text <> "") Then
            ' Persist the com port selection in my databinding variable
            My.Settings.ComPortString = _currentSelection

            ' The connection dialog's result becomes this dialog's result. Any result other than
            ' Abort lets this dialog close.
            Me.DialogResult = ConnectingToNetworkDialog.ShowDialog()

            If (Me.DialogResult = Windows.Forms.DialogResult.Abort) Then
                '
                ' Abort comm
                '
                OfflineOnlineTransitionUtil.GoOfflineAfterTemporarilyBeingOnline()
            End If
        Else
            ' If no port is selected, show an error
            NetworkManagerMessageBox.ShowMB(Me, "Please select Com Port")
            ' None keeps the dialog open for another choice.
            Me.DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Process the expiration of the one second timer.  When the timer expires, call InitComPortList to 
    '''  update the list of available com ports.  After processing, re-arm the timer.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ProcessOneShotTimerExpired(ByVal timerObj As OneShotTimer, ByVal handle As Object)
        Dim mydialog As ComPortSelectDialog
        ' handle is the object given to Start in OnLoad, which is always this dialog.
        mydialog = DirectCast(handle, ComPortSelectDialog)

        '
        ' 1 second timer has expired.  Update Com Port List
        '
        mydialog.InitComPortList()
        timerObj.ReArmTimer()
    End Sub

    Private Sub comportIDComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comportIDComboBox.TextChanged
        If (comportIDComboBox.Text <> "") Then
            ' Empty text is skipped so that clears made by the code, or by the user, keep the last
            ' real choice.
            _currentSelection = comportIDComboBox.Text
        End If
    End Sub
End Class
