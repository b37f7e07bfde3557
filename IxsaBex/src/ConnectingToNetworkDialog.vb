Imports System.ComponentModel
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

''' <summary>
''' Modal progress dialog whose state machine is driven only by Timer1 ticks. OnLoad opens the port
''' and starts polling, the PropertyChanged handler caches the network status, and each tick reads
''' that cache. Every exit goes through Close, so OnFormClosing decides the DialogResult: OK only
''' after gathering completes, otherwise Abort.
''' </summary>
Public Class ConnectingToNetworkDialog

    ''' <summary>
    ''' Normal order is LOOKING, then GATHERINGDATA, then GATHERINGCOMPLETE. LOOKING can also end in
    ''' NOT_FOUND on timeout, and GATHERINGDATA ends in NOT_FOUND if the network disappears. The two
    ''' final states each close the dialog one tick after they are entered.
    ''' </summary>
    Private Enum State
        STATE_LOOKING
        STATE_GATHERINGDATA
        STATE_GATHERINGCOMPLETE
        STATE_NOT_FOUND
    End Enum

    ''' <summary>
    ''' The timeout is compared in whole seconds from startDateTime. With 100 ms ticks this is about
    ''' 100 polls. It also sets the full progress value, 10 * 10 = 100.
    ''' </summary>
    Private Const NETWORK_SEARCHTIME_SECONDS_MAX_INTEGER As Integer = 10
    Private Const NETWORK_STATUS_CHECK_MILLISECONDS_INTEGER As Integer = 100
    ''' <summary>
    ''' Used as the tick interval right after a result message is shown, so the text stays visible
    ''' for 1.25 s before the next state acts on it.
    ''' </summary>
    Private Const USER_RESULT_DELAY_MILLISECONDS_INTEGER As Integer = 1250

    Private Const USER_MSG_SEARCHING_FOR_NETWORK As String = "Searching for Network"
    Private Const USER_MSG_GATHERING_DEVICE_DATA As String = "Gathering Device Data"
    Private Const USER_MSG_NETWORK_READY As String = "Network Ready"

    ''' <summary>
    ''' Read and written only by OnLoad and Timer1_Tick. OnFormClosing reads it to choose between OK
    ''' and Abort.
    ''' </summary>
    Private searchState As State
    Private startDateTime As Date
    ''' <summary>
    ''' The same object as IxsaBexMDIParent.NMI, fetched in OnLoad. It is Nothing until
    ''' OnLoad runs, and the RemoveHandler in OnFormClosing relies on that assignment.
    ''' </summary>
    Private myNIMNetworkManagerInterfaceData As NetworkManagerInterface
    ''' <summary>
    ''' Written only by the PropertyChanged handler. The tick logic reads this cached copy rather
    ''' than querying the interface.
    ''' </summary>
    Private myNetworkPresentStatus As NetworkPresentId = NetworkPresentId.NO_DEVICE_PRESENT

    ''' <summary>
    ''' Lets only UserClosing closes through; a Close() call made by this class is reported with
    ''' that reason. All other close reasons are cancelled, so the dialog can only leave through its
    ''' own Close or Cancel paths.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' This stops an unintended result such as a click that might happen on a form (a click on the form from a Windows application)
        ' that is going away, but somehow cannot because the Close was not explicit (even though we do it inside).
        If e.CloseReason = CloseReason.UserClosing Then
            ' We are closing explicitly
            ' set the property changed event handler to nothing
            RemoveHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf Me.myNIMNetworkManagerInterfaceData_PropertyChanged
            ' Cleanup conditions.
            If searchState = State.STATE_GATHERINGCOMPLETE Then
                ' ALL's well and we are leaving with success.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                ' We are leaving before the sync is totally complete.  Bail out gracefully
                With IxsaBexMDIParent.NMI
                    ' Releases the port and disables the API for any exit that did not reach
                    ' GATHERINGCOMPLETE, even if Cancel_Button_Click already did the same.
                    .ComPortOpenFlag = False
                    .ExecMode = ApiExecMode.API_EXEC_MODE_NONE
                End With
                ' The status bar is set to Offline on every unsuccessful exit. The Online label is
                ' set only in the gathering-complete branch of Timer1_Tick.
                Call IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem("Offline")
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
            End If
        Else
            ' With the ControlBox hidden and other reasons refused, the dialog cannot be dismissed
            ' while a search is running except through Cancel.
            e.Cancel = True
        End If
        ' Called after e.Cancel may have been set, so FormClosing subscribers see the final
        ' decision.
        MyBase.OnFormClosing(e)

    End Sub
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Dim myComPortString As String

        ' Reinit the timer for use
        Me.Timer1.Enabled = False

        ' Read the port string as we need it to open the com port.
        myComPortString = My.Settings.ComPortString

        ' Grab the current time.
        startDateTime = Date.Now

        ' Start in the looking state
        searchState = State.STATE_LOOKING

        ' get the pointer to nim data
        myNIMNetworkManagerInterfaceData = IxsaBexMDIParent.NMI
        ' add the property changed event handler to track the network present status
        AddHandler myNIMNetworkManagerInterfaceData.PropertyChanged, AddressOf Me.myNIMNetworkManagerInterfaceData_PropertyChanged
        ' ExecMode and ComPortName must be set before ComPortOpenFlag, because setting the flag is
        ' what attempts the connection with these values.
        With myNIMNetworkManagerInterfaceData
            ' Go online so we can find the network from the com port.
            .ExecMode = ApiExecMode.API_EXEC_LIVE_MODE
            .ComPortName = myComPortString

            ' Open the network / com port connection
            ' Exit if successful.
            .ComPortOpenFlag = True
            ' Reading the flag back right after setting it shows whether the open succeeded. A
            ' False value takes the error path.
            If .ComPortOpenFlag Then
                With Me
                    .networkSearchDialogMessageLabel.Text = USER_MSG_SEARCHING_FOR_NETWORK
                    With .networkSearchDialogProgressBar
                        .Style = ProgressBarStyle.Blocks
                        .RightToLeft = RightToLeft.No
                        .Value = 0
                    End With
                    ' Polling starts at 100 ms. The timer is disabled earlier in OnLoad, so a
                    ' failed open never starts it.
                    .Timer1.Interval = NETWORK_STATUS_CHECK_MILLISECONDS_INTEGER
                    .Timer1.Enabled = True
                End With
            Else ' Else - did not open the port, then gracefully close up.
                Dim myString As String

                myString = "Unable to Open Com Port.  "
                myString += "Make sure no other applications are using this port.   "
                ' The warning is modal, so the dialog closes only after the user acknowledges it.
                ' The close then runs through OnFormClosing, which reports Abort and Offline.
                Call NetworkManagerMessageBox.ShowMB(Me, myString, "Port Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning)
                ' Close things up.
                Call Me.Cancel_Button_Click(Me, e)
            End If
        End With

        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Shared shutdown path for the button, the failed open in OnLoad and the NOT_FOUND and
    ''' manual-mode ticks. The sender is never used, so any caller may pass Timer1 or Me.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' A cancel during the "Network Ready" display undoes the success so the dialog reports Abort.
            If searchState = State.STATE_GATHERINGCOMPLETE Then
                searchState = State.STATE_NOT_FOUND
                With IxsaBexMDIParent
                    .appSaveProjectToolStripMenuItem.Enabled = False
                    .appSaveProjectAsToolStripMenuItem.Enabled = False
                End With
            End If
            With myNIMNetworkManagerInterfaceData
                .ComPortOpenFlag = False
                .ExecMode = ApiExecMode.API_EXEC_MODE_NONE
            End With
            With Me
                .Timer1.Enabled = False
                ' Restores the 100 ms interval, which the result-display steps may have raised to
                ' 1250 ms.
                .Timer1.Interval = NETWORK_STATUS_CHECK_MILLISECONDS_INTEGER
                .Close()
            End With
        Catch expError As Exception
            ' A failure while releasing the port or closing is shown and logged instead of being
            ' rethrown, so the dialog may stay open afterwards.
            MessageBox.Show(expError.ToString, "Debug Data", MessageBoxButtons.OK)
            NetworkManagerCatchHandlerUtil_PostExceptionMessage( _
                                NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                expError)
        End Try

    End Sub

    Private Sub myNIMNetworkManagerInterfaceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "NetworkPresent"
                ' Only NetworkPresent changes are cached. Changes to other properties, such as
                ' sync progress, are read directly when a tick needs them.
                myNetworkPresentStatus = myNIMNetworkManagerInterfaceData.NetworkPresent
        End Select
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim curDateTime As Date
        Dim myString As String

        ' Grab the current time.
        curDateTime = Date.Now

        With Me
            Select Case searchState
                Case State.STATE_LOOKING
                    ' Any status other than NETWORK_NOT_PRESENT counts as found, including present
                    ' but not yet synched.
                    If myNetworkPresentStatus <> NetworkPresentId.NO_DEVICE_PRESENT Then
                        ' Network was found
                        searchState = State.STATE_GATHERINGDATA
                        .networkSearchDialogMessageLabel.Text = USER_MSG_GATHERING_DEVICE_DATA
                        With .networkSearchDialogProgressBar
                            ' Advance the progress bar if indications are network is found.
                            .Style = ProgressBarStyle.Blocks
                            .RightToLeft = RightToLeft.No
                            ' The sync progress must fall in the bar's range, which is 0 to 100 by
                            ' default because the designer never sets Maximum.
                            .Value = IxsaBexMDIParent.NMI.NetworkSyncProgress
                        End With
                        ' Give the user time to see
                        .Timer1.Interval = USER_RESULT_DELAY_MILLISECONDS_INTEGER
                        EventLogUtil_WriteToLog(eventlogCategoryEnum.DEBUG_TYPE, "Network Found")
                    Else
                        ' For example, with 9.9 s elapsed the bar keeps bouncing. Once 10 whole
                        ' seconds have passed, the state becomes NOT_FOUND.
                        If DateDiff(DateInterval.Second, startDateTime, curDateTime) >= NETWORK_SEARCHTIME_SECONDS_MAX_INTEGER Then
                            searchState = State.STATE_NOT_FOUND
                            myString = "A Pro64 Network cannot be found." & vbLf & vbCr & _
                                       "Check cables and connections, clear any RS-232/422 VDC on the Control Master, and then try again."
                            .Timer1.Enabled = False
                            Call NetworkManagerMessageBox.ShowMB(Me, myString, "Network Not Found", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning)
                            GoOfflineAfterTemporarilyBeingOnline()
                            ' Calibrate speed
                            .Timer1.Interval = NETWORK_STATUS_CHECK_MILLISECONDS_INTEGER
                            .Timer1.Enabled = True
                            EventLogUtil_WriteToLog(eventlogCategoryEnum.DEBUG_TYPE, "Network not Found")
                        Else
                            ' Spin the progress bar back and forth.
                            With .networkSearchDialogProgressBar
                                .Style = ProgressBarStyle.Blocks
                                ' Reverses direction at the ends. Starting from 0 in steps of 10,
                                ' the bar reaches 100 after 10 ticks (1 s), then counts back down
                                ' to 0.
                                Select Case True
                                    Case .Value = 0
                                        .RightToLeft = RightToLeft.No
                                    Case .Value = 100
                                        .RightToLeft = RightToLeft.Yes
                                End Select
                                If .RightToLeft = RightToLeft.Yes Then
                                    .Value -= 10
                                Else
                                    .Value += 10
                                End If
                            End With
                        End If
                    End If
                Case State.STATE_GATHERINGDATA
                    ' A false AutoModeFlag means the network is in manual mode. In that case
                    ' gathering is abandoned and the manual-mode transition utilities handle the
                    ' change.
                    If myNIMNetworkManagerInterfaceData.AutoModeFlag Then
                        Select Case myNetworkPresentStatus
                            Case NetworkPresentId.NETWORK_INFO_READY
                                searchState = State.STATE_GATHERINGCOMPLETE
                                .networkSearchDialogMessageLabel.Text = USER_MSG_NETWORK_READY
                                With .networkSearchDialogProgressBar
                                    .Style = ProgressBarStyle.Blocks
                                    .RightToLeft = RightToLeft.No
                                    ' 10 * 10 = 100, which fills the default 0–100 bar.
                                    .Value = NETWORK_SEARCHTIME_SECONDS_MAX_INTEGER * 10
                                End With
                                ' Give the user time to see
                                .Timer1.Interval = USER_RESULT_DELAY_MILLISECONDS_INTEGER
                                ' Our final step in figuring out that we are OFFLINE is upon successful gather
                                ' as we put the NIM through this Find step and the Gather step, the match
                                ' condition suggests we were able to talk & gather, thus the comm link is up.
                                Call IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem("Online")
                                ' There is one more item we need to get:  What mode the network is in: Manual vs Auto.
                                Call IxsaBexMDIParentStatusBarUtil_UpdateANetModeLabelItem()
                                ' Make it so we can save the project.
                                With IxsaBexMDIParent
                                    ' Project saving is enabled only here, after a full sync.
                                    .appSaveProjectToolStripMenuItem.Enabled = True
                                    .appSaveProjectAsToolStripMenuItem.Enabled = True
                                End With
                            Case NetworkPresentId.NO_DEVICE_PRESENT
                                searchState = State.STATE_NOT_FOUND
                                ' Reached when the network drops after being found. The next tick
                                ' cancels, so the result is Abort.
                                .networkSearchDialogMessageLabel.Text = "Network No Longer Connected"
                                With .networkSearchDialogProgressBar
                                    .Style = ProgressBarStyle.Blocks
                                    .RightToLeft = RightToLeft.No
                                    .Value = 0
                                End With
                                ' Give the user time to see
                                .Timer1.Interval = USER_RESULT_DELAY_MILLISECONDS_INTEGER
                            Case Else
                                ' The state is left unchanged. Only the label, the bar and the 100
                                ' ms polling interval are refreshed while the sync continues.
                                searchState = State.STATE_GATHERINGDATA
                                .networkSearchDialogMessageLabel.Text = USER_MSG_GATHERING_DEVICE_DATA
                                With .networkSearchDialogProgressBar
                                    ' Advance the progress bar if indications are network is found.
                                    .Style = ProgressBarStyle.Blocks
                                    .RightToLeft = RightToLeft.No
                                    .Value = IxsaBexMDIParent.NMI.NetworkSyncProgress()
                                End With
                                .Timer1.Interval = NETWORK_STATUS_CHECK_MILLISECONDS_INTEGER
                        End Select
                    Else                ' Manual Active mode
                        ' Setup and call the manual off transition utility.
                        Call ManualModeTransitionUtil_HandleManualModeTransition(True)
                        ' The cancel call sits between the two transition calls, so the port is
                        ' released and the dialog closed before the indication is posted.
                        Call Cancel_Button_Click(.Timer1, e)
                        Call ManualModeTransitionUtil_PostManualModeTransitionIndication()
                    End If
                Case State.STATE_GATHERINGCOMPLETE
                    ' If displaying the message of "Network Ready", close the window.
                    ' Stop the timer.
                    .Timer1.Enabled = False
                    ' The timer is stopped first so no further tick runs during closing. Because
                    ' the state is GATHERINGCOMPLETE, OnFormClosing returns OK.
                    .Close()
                Case State.STATE_NOT_FOUND
                    ' NOT_FOUND always ends through the cancel path, which gives DialogResult
                    ' Abort.
                    Call Cancel_Button_Click(.Timer1, e)
            End Select
        End With
    End Sub
End Class
