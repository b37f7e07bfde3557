Option Explicit On
Option Strict On

Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.Windows.Forms
Imports System.ComponentModel


Partial Public Class FirmwareUpdateChildForm
    Inherits System.Windows.Forms.Form
    Implements IPrintDocEventHandler


    'Firmware update tester vars

    ''' <summary>
    ''' In virtual mode the grid pushes edited cell values here, and the row index picks the
    ''' device in nimDevList.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles firmwareUpdateDataGridView.CellValuePushed
        Try
            ' Skips row indices past the end of the list, such as the grid's new-row line.
            If e.RowIndex < nimDevList.Count Then
                Select Case e.ColumnIndex
                    Case firmwareUpdateSelectColumn.Index
                        nimDevList(e.RowIndex).UpdateFirmwareFlag = CBool(e.Value)
                End Select
            End If
        Catch ex As Exception
            ' Exceptions are logged with verbose detail and are not rethrown to the grid.
            Call NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub


    'Firmware update tester menu item
    Private Sub LaunchAutoUpdaterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchAutoUpdaterToolStripMenuItem.Click
        ' One menu item toggles the tester: when idle it starts after a Yes answer, and when
        ' running it stops without asking.
        If isAutoUpdaterTestRunning = False Then
            If NetworkManagerMessageBox.ShowMB(Me, "Start Firmware Update Testing?" & vbCrLf & "(View Event Log for results...)", "Start?", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question) = DialogResult.Yes Then
                startAutoUpdateTest()
            End If
        Else
            If isAutoUpdaterTestRunning = True Then
                stopAutoUpdateTest()
            End If
        End If
    End Sub

    'Firmware update tester
    Private Sub nimNMI_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' Each CurrentTime change counts as one tick of the tester; other property changes are
        ' ignored.
        Select Case e.PropertyName
            Case "CurrentTime"
                serviceAutoUpdateTest()
        End Select
    End Sub

    'Firmware update tester
    Private Sub startAutoUpdateTest()
        If isAutoUpdaterTestRunning = False Then
            isAutoUpdaterTestRunning = True

            ' With a delay of 1, the first live tick brings it to 0 and the second tick queues
            ' the first round.
            autoUpdaterRestartDelaySecRemaining = 1

            autoUpdaterSuccessfulIterationCt = 0

            lastWaitingMsgPostedToLog = DateTime.Now

            ' Cleared so that only failures from this run can stop the test.
            nimNmi.CodeUpdateDevicesUpdateFailed.Clear()

            nimNmi.SystemEventLog.LogDebugEvent("FUT - Started firmware update tester...")
        End If
    End Sub

    'Firmware update tester
    Private Sub stopAutoUpdateTest()
        If isAutoUpdaterTestRunning = True Then
            isAutoUpdaterTestRunning = False

            nimNmi.SystemEventLog.LogDebugEvent("FUT - Firmware update test successful iterations = " & autoUpdaterSuccessfulIterationCt.ToString)

            nimNmi.SystemEventLog.LogDebugEvent("FUT - Stopped firmware update tester...")
        End If
    End Sub

    'Firmware update tester
    Private Sub serviceAutoUpdateTest()
        If isAutoUpdaterTestRunning = True Then
            ' This branch runs when no update round is in progress.
            If nimNmi.CodeUpdateDoUpdatesFlag = False Then
                ' A finished round that left failed devices ends the test.
                If nimNmi.CodeUpdateDevicesUpdateFailed.Count > 0 Then
                    nimNmi.SystemEventLog.LogDebugEvent("FUT - Firmware update test failed - " & nimNmi.CodeUpdateDevicesUpdateFailed.Count.ToString & " device(s) failed to update...")
                    stopAutoUpdateTest()
                Else
                    If nimNmi.NetworkPresent <> NetworkPresentId.NETWORK_INFO_READY Then
                        ' TimeSpan.Minutes is at least 1 only after a minute or more has
                        ' passed, so this message repeats at most once a minute.
                        If (DateTime.Now - lastWaitingMsgPostedToLog).Minutes > 0 Then
                            nimNmi.SystemEventLog.LogDebugEvent("FUT - Waiting to sync to network data...")
                            lastWaitingMsgPostedToLog = DateTime.Now
                        End If
                        ' Re-arming the delay here means the next round waits five live ticks
                        ' after the network comes back.
                        autoUpdaterRestartDelaySecRemaining = AUTO_UPDATER_RESTART_DELAY_SEC
                    Else
                        If autoUpdaterRestartDelaySecRemaining = 0 Then
                            Dim updateRecordSet As Boolean = False

                            Dim i As Integer
                            Dim ii As Integer

                            Dim maxMajorRevAvailableCurrFw As Single
                            Dim maxMajorRevAvailableCurrFwInt As Integer
                            Dim majorRevToUpd As Integer
                            Dim nmiDev As NMIDevice
                            Dim updFile As UpdFileInfo

                            ' Seeds are chosen so that the first file scanned lowers the
                            ' minimum and raises the maximum.
                            minMajorRevAvailable = MAX_MAJOR_REV
                            maxMajorRevAvailable = 0
                            majorRevAvailableCt = 0

                            For i = 0 To isMajorRevAvailableArray.Length - 1
                                isMajorRevAvailableArray(i) = False
                            Next

                            ' Scans CodeUpdateDeviceList, which is a different list from the
                            ' nimDevList devices that are updated below.
                            For Each nmiDev In nimNmi.CodeUpdateDeviceList
                                For Each updFile In nmiDev.AvailableFirmwareUpdateFiles
                                    ' CInt rounds to the nearest integer with ties to even, so
                                    ' 3.4 gives 3, 3.6 gives 4 and 2.5 gives 2.
                                    i = CInt(updFile.SwVersionFloat)
                                    If minMajorRevAvailable > i Then
                                        minMajorRevAvailable = i
                                    End If
                                    If maxMajorRevAvailable < i Then
                                        maxMajorRevAvailable = i
                                    End If
                                    ' Majors above 5 still widen the maximum but are not
                                    ' flagged or counted.
                                    If i <= MAX_MAJOR_REV Then
                                        If isMajorRevAvailableArray(i) = False Then
                                            isMajorRevAvailableArray(i) = True
                                            majorRevAvailableCt += 1
                                        End If
                                    End If
                                Next updFile
                            Next nmiDev

                            ' Finds the lowest positive firmware revision among the devices,
                            ' ignoring revisions of 0 or below; if there are none, 6.1 stays
                            ' and rounds to 6.
                            maxMajorRevAvailableCurrFw = 6.1F

                            For Each nmiDev In nimDevList
                                If maxMajorRevAvailableCurrFw > nmiDev.AppFirmwareRevFloat Then
                                    If nmiDev.AppFirmwareRevFloat > 0.0 Then
                                        maxMajorRevAvailableCurrFw = nmiDev.AppFirmwareRevFloat
                                    End If
                                End If
                            Next nmiDev

                            maxMajorRevAvailableCurrFwInt = CInt(maxMajorRevAvailableCurrFw)

                            ' Steps to the next flagged major after the current one, wrapping
                            ' to the minimum when it is at or above the maximum, with at most
                            ' six tries. For example, with {2,3,5} flagged and a current major
                            ' of 3, it goes 3 to 4 (not flagged) to 5 (flagged), so the round
                            ' targets 5; the next round, with devices at 5, wraps from 5 to 2.
                            If majorRevAvailableCt > 1 Then
                                ii = 0
                                Do
                                    If maxMajorRevAvailableCurrFwInt >= maxMajorRevAvailable Then
                                        maxMajorRevAvailableCurrFwInt = minMajorRevAvailable
                                    Else
                                        maxMajorRevAvailableCurrFwInt += 1
                                    End If
                                    If isMajorRevAvailableArray(maxMajorRevAvailableCurrFwInt) Then
                                        Exit Do
                                    End If
                                    ii += 1
                                Loop While ii <= 5
                            End If

                            ' With one or no available major, the target stays at the devices'
                            ' current rounded major.
                            majorRevToUpd = maxMajorRevAvailableCurrFwInt

                            ' For each device, picks the highest-version file whose rounded
                            ' major matches the target; clearing the path first keeps a device
                            ' with no match from being queued with an old path.
                            For Each nmiDev In nimDevList
                                maxMajorRevAvailableCurrFw = 0.0F
                                nmiDev.UpdateFirmwarePath = ""
                                For Each updFile In nmiDev.AvailableFirmwareUpdateFiles
                                    If CInt(updFile.SwVersionFloat) = majorRevToUpd Then
                                        If updFile.SwVersionFloat > maxMajorRevAvailableCurrFw Then
                                            nmiDev.UpdateFirmwarePath = updFile.Path
                                            maxMajorRevAvailableCurrFw = updFile.SwVersionFloat
                                        End If
                                    End If
                                Next updFile
                                If nmiDev.UpdateFirmwarePath <> "" Then
                                    ' The flag is only ever set here; devices with no matching
                                    ' file keep whatever flag they already had.
                                    nmiDev.UpdateFirmwareFlag = True
                                    updateRecordSet = True
                                    nimNmi.SystemEventLog.LogDebugEvent("FUT - Queueing device update - " & nmiDev.DeviceLabel & " to v" & nmiDev.UpdateFirmwareFile.SwVersion)
                                End If
                            Next nmiDev

                            If updateRecordSet Then
                                ' If the control master lacks the minimum compatible software
                                ' revision, an update of all devices is requested.
                                If nimNmi.ControlMasterDev.ContainsMinCompatibleSoftwareRev = False Then
                                    nimNmi.CodeUpdateUpdateAllDevicesFlag = True
                                End If
                                ' Both paths count the round; the first round goes through the
                                ' dialog, and later rounds raise the update flag directly.
                                If updatingDevicesDlg Is Nothing Then
                                    autoUpdaterSuccessfulIterationCt += 1
                                    Call LaunchUpdatingDialog(True)
                                Else
                                    autoUpdaterSuccessfulIterationCt += 1
                                    nimNmi.SystemEventLog.LogDebugEvent("FUT - Start firmware update test iteration #" & autoUpdaterSuccessfulIterationCt.ToString)
                                    nimNmi.CodeUpdateDoUpdatesFlag = True
                                End If
                            Else
                                ' When no device has a file for the target major, the test
                                ' ends instead of retrying.
                                nimNmi.SystemEventLog.LogDebugEvent("FUT - No Firmware updates were able to be queued.")
                                stopAutoUpdateTest()
                            End If
                        Else
                            ' One tick of the restart countdown.
                            autoUpdaterRestartDelaySecRemaining -= 1
                        End If
                    End If
                End If
            Else
                ' While a round runs the delay is held at 5, so the next round waits five
                ' ticks after the update flag drops.
                autoUpdaterRestartDelaySecRemaining = AUTO_UPDATER_RESTART_DELAY_SEC ' Delay 5 secs

                If nimNmi.CodeUpdateDevicesUpdateFailed.Count > 0 Then
                    nimNmi.SystemEventLog.LogDebugEvent("FUT - Firmware update failure observed...")
                    stopAutoUpdateTest()
                    ' After the tester stops, clearing the flag and idling the exec mode end
                    ' the round that is still running.
                    nimNmi.CodeUpdateDoUpdatesFlag = False
                    nimNmi.ExecMode = ApiExecMode.API_EXEC_MODE_NONE
                End If
            End If
        End If
    End Sub

End Class
