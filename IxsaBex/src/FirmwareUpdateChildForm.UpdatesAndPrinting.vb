Option Explicit On
Option Strict On
Imports IxsaBex.NetworkManagerCatchHandlerUtil
Imports IxsaBex.PrintUtil

Partial Public Class FirmwareUpdateChildForm
    Inherits System.Windows.Forms.Form
    Implements IPrintDocEventHandler

    ' ========= Print Section


    ''' <summary>
    ''' Keeps the grid in step with the device list. An ItemChanged notification refreshes only that
    ''' row. An ItemAdded notification rebuilds the version drop-down for the new row. A Reset
    ''' notification rebuilds every row. The checks for AppFirmwareCRC and UpdateFirmwareFlag also
    ''' recompute the buttons, because both change whether a device can be updated.
    ''' </summary>
    Private Sub firmwareNIMDeviceListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        Const methodName As String = "firmwareNIMDeviceListData_ListChanged"

        ' Listen for added devices and versions
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            Dim changedIndex As Integer = e.NewIndex
            ' The index must be valid for both the list and the grid, since the grid's row count
            ' can differ from the list count while rows are being added or removed.
            If changedIndex >= 0 AndAlso changedIndex < Me.nimDevList.Count AndAlso changedIndex < firmwareUpdateDataGridView.RowCount Then
                If e.PropertyDescriptor IsNot Nothing Then
                    Select Case e.PropertyDescriptor.Name
                        Case "AppFirmwareRev"
                            'it is the column being edited, ignore
                        Case "AppFirmwareCRC"
                            ' A new CRC means the device now reports different firmware, so the
                            ' current version, the CRC and the Available cell (whose red highlight
                            ' depends on the current version) are all reread through
                            ' CellValueNeeded.
                            firmwareUpdateDataGridView.UpdateCellValue(firmwareUpdateCurrentFirmwareVersionColumn.Index, changedIndex)
                            firmwareUpdateDataGridView.UpdateCellValue(firmwareUpdateCRCColumn.Index, changedIndex)
                            firmwareUpdateDataGridView.UpdateCellValue(firmwareUpdateAvailableColumn.Index, changedIndex)
                            Me.ResetUpdateButtonMenuItemStatus()
                        Case "UpdateFirmwareFlag"
                            Me.ResetUpdateButtonMenuItemStatus()
                        Case Else
                            'all other properties handled elsewhere
                    End Select
                End If
                ' Repaints the whole row for every in-range change, including the properties the
                ' Select Case ignores, so their cells still show the new values.
                Me.firmwareUpdateDataGridView.InvalidateRow(changedIndex)
            End If

        ElseIf e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded Then
            ' A newly added device has an empty combo box, so its list of available versions has
            ' to be built before the row can offer a choice.
            Me.populateDgvAvailableVersionsEntry(e.NewIndex)
            Me.ResetUpdateButtonMenuItemStatus()
        ElseIf e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then
            Me.populateDgvAvailableVersions()
        End If
        ' The Available column's sort glyph is cleared after every list change unless the grid is
        ' sorted by the hidden file column. This keeps the header from showing a sort order that
        ' the refreshed rows may no longer follow.
        If Me.firmwareUpdateDataGridView.SortedColumn IsNot Me.updateFirmwareFileColumn Then
            Me.firmwareUpdateAvailableColumn.Sorted = False
            Me.firmwareUpdateAvailableColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        End If
    End Sub

    Private Sub firmwareUpdateCloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles firmwareUpdateCloseWindowToolStripMenuItem.Click
        ' Goes through the same OnFormClosing path as the Done button, so goOffline stays False
        ' and the form switches offline only if incompatible devices remain.
        Me.Close()
    End Sub

    Private Sub _WorkOfflineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _WorkOfflineButton.Click
        ' The flag must be set before Close, because OnFormClosing reads it to decide whether to
        ' leave online mode.
        Me.goOffline = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close started by the user goes through. Any other CloseReason, such as the MDI parent
    ''' closing, is cancelled, so this form stays open. On a user close the system goes offline if
    ''' the user asked for it or if any device still runs incompatible software. It uses the
    ''' temporary-online exit when the transition to online has not finished. The notification
    ''' handlers are then detached, and the update folder is restored to the default.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If (e.CloseReason = CloseReason.UserClosing) Then
            If (Me.goOffline OrElse (IxsaBexMDIParent.GetIncompatibleSwDeviceCount() > 0)) Then
                If IxsaBexMDIParent.TransitioningOnline Then
                    OfflineOnlineTransitionUtil.GoOfflineAfterTemporarilyBeingOnline()
                Else
                    OfflineOnlineTransitionUtil.SwitchToOfflineMode()
                End If
            End If
            RemoveHandler Me.nimNmi.PropertyChanged, AddressOf DeviceUpdate_RefreshUIFeatures
            RemoveHandler Me.nimDevList.ListChanged, AddressOf firmwareNIMDeviceListData_ListChanged
            ' Puts the folder back to the default so that a folder picked in this window does not
            ' carry over to later update lookups.
            Me.nimNmi.CodeUpdateUpdDirPath = IxsaBexConstants.DefaultCodeUpdateDirectory
        Else
            ' Cancelling here means the form outlives closes it did not start itself. The base
            ' handler still runs below and sees e.Cancel already set.
            e.Cancel = True
        End If
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub _DoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _DoneButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reacts to network manager property changes. A change in network presence or in the
    ''' update-in-progress flag alters which buttons may be used. Any exception is logged and not
    ''' rethrown, so the code that raised the notification is not interrupted.
    ''' </summary>
    Private Sub DeviceUpdate_RefreshUIFeatures(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Const methodName As String = "DeviceUpdate_RefreshUIFeatures"

        Try
            Select Case e.PropertyName
                Case "NetworkPresent"
                    Me.ResetUpdateButtonMenuItemStatus()
                    If Me.nimNmi.NetworkPresent = Pro64ANetUtil.NetworkPresentId.NETWORK_INFO_READY Then
                        ' On returning online, every Available cell is reread so that its red or
                        ' default styling is worked out again from current device data.
                        Me.firmwareUpdateDataGridView.InvalidateColumn(firmwareUpdateAvailableColumn.Index)
                    End If
                Case "CodeUpdateDoUpdatesFlag"
                    Me.ResetUpdateButtonMenuItemStatus()
                Case Else
                    ' do nothing
            End Select
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Buttons are enabled only while online with no update running; in every other state all four
    ''' are disabled. A device's checkbox becomes editable only if it has a valid update file and
    ''' its Available cell does not show "n/a". Example: with 3 eligible devices, 2 of them needing
    ''' an update and 1 checked, Update Selected is enabled and Update All is disabled. Update All
    ''' is offered only when nothing is checked, so the two modes never compete.
    ''' </summary>
    Private Sub ResetUpdateButtonMenuItemStatus()
        Const methodName As String = "ResetUpdateButtonMenuItemStatus"
        If Me.nimNmi.NetworkPresent = Pro64ANetUtil.NetworkPresentId.NETWORK_INFO_READY AndAlso Not Me.nimNmi.CodeUpdateDoUpdatesFlag Then
            Dim numSelectedForUpdate As Integer = 0
            Dim numFileSufficientButUnselected As Integer = 0
            Dim numNeedingUpdate As Integer = 0
            Dim numNewerVersionAvailable As Integer = 0

            ' Loop to figure out how many devices are selected and have updates pending
            For i As Integer = 0 To Me.nimDevList.Count - 1
                Dim nmiDev As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = Me.nimDevList(i)
                If nmiDev.UpdateFirmwareFlag Then
                    numSelectedForUpdate += 1
                End If

                Dim updFile As Pro64ANetUtil.UpdFileInfo = nmiDev.UpdateFirmwareFile
                ' validateSelectedForUpdate is called with True to ask whether a tick would be
                ' accepted. It returns False exactly when the Available cell holds "n/a".
                If updFile IsNot Nothing AndAlso updFile.IsFileValid AndAlso Me.validateSelectedForUpdate(i, True) Then
                    numFileSufficientButUnselected += 1
                    Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateSelectColumn.Index, i).ReadOnly = False
                    If nmiDev.FirmwareUpdateNeeded Then
                        numNeedingUpdate += 1
                    End If
                    If IxsaBexMDIParentUtil.IsNewFirmwareAvailable(nmiDev) Then
                        numNewerVersionAvailable += 1
                    End If
                Else
                    ' Locking the checkbox stops a device without a usable file from being ticked.
                    ' A tick that is already set is not cleared here.
                    Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateSelectColumn.Index, i).ReadOnly = True
                End If
            Next i

            If numSelectedForUpdate > 0 Then
                Me._UpdateSelectedButton.Enabled = True
            Else
                Me._UpdateSelectedButton.Enabled = False
            End If


            If numNeedingUpdate > 0 Then
                If numSelectedForUpdate = 0 Then
                    Me._UpdateAllButton.Enabled = True
                Else
                    Me._UpdateAllButton.Enabled = False
                End If
            Else
                Me._UpdateAllButton.Enabled = False
            End If

            Me._WorkOfflineButton.Enabled = True
            ' Done stays disabled while any device has incompatible software, which leaves Work
            ' Offline as the only way out in that state.
            Me._DoneButton.Enabled = (IxsaBexMDIParent.GetIncompatibleSwDeviceCount() = 0)
        Else
            ' if user is already updating, disable menu
            Me._UpdateAllButton.Enabled = False
            Me._UpdateSelectedButton.Enabled = False
            Me._WorkOfflineButton.Enabled = False
            Me._DoneButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Only the first device flagged as control master is examined; both branches end in Exit For.
    ''' A DEV_2802 control master never triggers the warning. Otherwise the DIP switch prompt
    ''' appears when Update All is active and the master needs an update, or when the master's own
    ''' update flag is set. This must run before the update dialog opens, which LaunchUpdatingDialog
    ''' ensures.
    ''' </summary>
    Private Sub WarnIfControlMasterUpdatePending()
        'Examine list of devices to see if one of them is selected for updating
        For indx As Integer = 0 To Me.nimDevList.Count - 1
            If Me.nimDevList(indx).CtrlMasterFlag = True Then
                ' Returns without a prompt, because the DIP switch warning is not shown for this
                ' device type.
                If Me.nimDevList(indx).TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then
                    Exit For
                ElseIf Me.nimNmi.CodeUpdateUpdateAllDevicesFlag AndAlso Me.nimDevList(indx).FirmwareUpdateNeeded Then
                    ' the control master firmware will be updated, so display warning
                    ControlMasterFirmwareUpdateDipSwitchMessageBox.PromptUser(Me)
                ElseIf Not Me.nimDevList(indx).UpdateFirmwareFlag Then
                    ' nope, so don't display warning
                Else
                    ' yep, so display warning
                    ControlMasterFirmwareUpdateDipSwitchMessageBox.PromptUser(Me)
                End If
                Exit For
            End If
        Next indx
    End Sub

    ' ================================================================================================================
    ' ================================ printing support for  firmware update page
    '  this is only the top -- it calls a util class to print
    '


    '==========================================================================
    ' begin print options
    Private Sub firmwareUpdatePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles firmwareUpdatePrintToolStripMenuItem.Click
        ' Hands the form itself to the shared print service as the IPrintDocEventHandler, so the
        ' two handlers below supply the pages. The print menu item is enabled only when the
        ' service is available and no update is running.
        IxsaBexMDIParent.myPrintService.PrintDocument(Me)
    End Sub


    ''' <summary>
    ''' Runs at the start of each print job. Without this reset a second print would continue from
    ''' the page and row where the previous job stopped.
    ''' </summary>
    Public Sub BeginPrintEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Implements IPrintDocEventHandler.BeginPrintEventHandler
        ' Set page count to 1
        Me.firmwareUpdatePageCntInt = 1
        ' set row count to zero
        Me.firmwareUpdateRowCountInt = 0
    End Sub

    ''' <summary>
    ''' Draws one page on each call and sets HasMorePages to ask for the next. The page total is
    ''' recomputed on every call from the grid's row count. It fits 38 rows if everything fits on
    ''' page 1; otherwise page 1 takes 36 rows and later pages take 43, with a remainder of 2 or
    ''' less absorbed by the last page. Example: 100 rows gives 3 pages of 36, 43 and 21. 81 rows
    ''' gives (45 \ 43) + 2 = 3, but 45 Mod 43 = 2, so there are 2 pages, the second holding 45
    ''' rows.
    ''' </summary>
    Public Sub PrintPageEventHandler(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Implements IPrintDocEventHandler.PrintPageEventHandler
        'L I N E S E T U P ==============================================================
        Dim masterdev As String = ""
        Dim clockmaster As String = ""
        ' create a line drawing object to draw boxes and tables
        Dim myPen As New Pen(Color.FromKnownColor(KnownColor.Black), 1)

        'S E T U P   P O I N T E R S   A N D   C O U N T S ================================
        Dim myDoc As DataGridView
        Dim totalPages As Integer

        Const genericControlMasterLabel As String = "(New Device)"
        Dim setting As String = ""
        Dim User As String = ""
        Dim SampRate As String = ""

        Dim startPoint As PointF

        ' create a font to use and then create it
        Dim fntFn16std As New Font("Times New Roman", 10, FontStyle.Bold)
        ' Binds the font and pen to this page's Graphics. The left and top margins of 70 and 100
        ' match the X and Y used below as the table start point.
        PrintUtil.prSetPrintInit(fntFn16std, myPen, e)
        PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        PrintUtil.prSetXYMarginRel(0, 0)

        ' SET UP FOR PRINTING TABLE ROWS ==========================================================================
        'Set document to firmware for this one
        myDoc = Me.firmwareUpdateDataGridView
        'populate the print document clas  and get total rows
        Dim TotRows As Integer = Me.firmwareUpdateDataGridView.RowCount
        Dim TotPopRows As Integer
        Dim thisPageRows As Integer

        ' determin the total pages:  if we have 38 or less rows, total pages is 1
        ' otherwise page one gets 36 rows and subsequent pages get 43 rows each
        If TotRows <= 38 Then
            totalPages = 1
        Else
            ' get 36 rows of page one and then mod of 43 
            totalPages = (1 + (((TotRows - 36) \ 43) + 1))
            ' Example with 79 rows: 43 \ 43 = 1 gives 3 pages, but 43 Mod 43 = 0, so it drops to 2
            ' pages holding 36 and 43 rows.
            TotPopRows = (TotRows - 36) Mod 43
            If TotPopRows <= 2 Then
                ' specific work around for mod arith
                totalPages = totalPages - 1
            End If
        End If

        'F I R S T   P A G E  =======================================================
        If firmwareUpdatePageCntInt = 1 Then
            ' get device names for master and clock master (compensating for any we have not found)
            ' (this is made complicated by the fact user could replace generic master with a real one and NM is handling
            ' generic master (device un foud with same (number) as the one it saved in the memory stick file.
            ' work around this by stripping (new device) -- which is what we put in device label and just have
            ' generic master
            masterdev = Me.nimNmi.ControlMasterDev.DeviceLabel
            ' Remove(index) cuts from the marker to the end of the string, so a label such as "Amp
            ' (New Device)" prints as "Amp " with the trailing space kept.
            If masterdev.Contains(genericControlMasterLabel) Then
                Dim insertPoint As Integer = masterdev.IndexOf(genericControlMasterLabel)
                masterdev = masterdev.Remove(insertPoint)
            End If
            clockmaster = Me.nimNmi.ClockMasterDev.DeviceLabel
            If clockmaster.Contains(genericControlMasterLabel) Then
                Dim insertPoint As Integer = clockmaster.IndexOf(genericControlMasterLabel)
                clockmaster = clockmaster.Remove(insertPoint)
            End If

            ' The right header block is drawn first, and its bottom is captured in hdrMargin
            ' before the position is reset to the origin for the left block.
            prFirmUpdateHdrRight(masterdev, clockmaster)
            ' fill in the setttings report heading and identifier
            ' previously of the mode, user and samplerate:
            PrintUtil.prCRLF()
            Dim hdrMargin As Single = prGetYMarginRel()
            prSetXYMarginRel(0, 0)

            If Me.nimNmi.AutoModeFlag = True Then
                setting = "Auto"
            Else
                setting = "Manual"
            End If
            ' The user field is always printed as "Internal" and does not depend on any device or
            ' network value.
            User = "Internal"
            SampRate = SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(CType(Me.nimNmi.SampleRate, SampleRateId))

            prFirmUpdateHdrLeft(setting, User, SampRate)
            prCRLF()

            'draw box around heading
            Dim DivYPosition As Single = prGetYMarginRel()
            DivYPosition = prGetYMarginRel()
            'make sure divider is at least where header ends:
            If (hdrMargin > DivYPosition) Then
                ' The box must cover whichever header column ran lower, so the larger of the two
                ' bottoms becomes the box height.
                DivYPosition = hdrMargin
            End If

            Dim DivHgt As Single = DivYPosition
            Const DivWidth As Single = 700
            ' The box outline is drawn with a 3-unit pen. The 1-unit pen is restored right after,
            ' so the table lines stay thin.
            myPen.Dispose()
            myPen = New Pen(Color.FromKnownColor(KnownColor.Black), 3)
            prSetPen(myPen)
            prRectRel(0, 0, DivWidth, DivHgt)
            myPen.Dispose()
            myPen = New Pen(Color.FromKnownColor(KnownColor.Black), 1)
            prSetPen(myPen)
            ' The table starts 30 units below the header box, measured from the top margin of 100.
            startPoint.Y = 100 + DivHgt + 30
            startPoint.X = 70

            If totalPages = 1 Then
                thisPageRows = TotRows
                ' Only page 1 can be the last page here, so the whole grid is printed on it, up to
                ' the 38 rows allowed.
                e.HasMorePages = False
            Else
                thisPageRows = 36
                e.HasMorePages = True
            End If
        Else
            'S U B S E Q E N T    P A G E S =================================

            'fill in the set of firmware update header
            startPoint.Y = 100
            startPoint.X = 70
            'still set up the page outline
            If firmwareUpdatePageCntInt = totalPages Then
                ' calculate the rows to be printed
                thisPageRows = TotRows - firmwareUpdateRowCountInt
                ' The last page prints whatever rows remain, which can be up to 45 because of the
                ' remainder folded into it above.
                e.HasMorePages = False
            Else
                ' See if we still have enough room for the last page
                thisPageRows = 43
                e.HasMorePages = True
            End If

        End If

        ' The row range is inclusive, so it ends at start + count − 1. Example: page 2 of a
        ' 100-row grid prints rows 36 to 78.
        prFirmUpdateTablePage(startPoint, myDoc, firmwareUpdateRowCountInt, (firmwareUpdateRowCountInt + thisPageRows) - 1)
        'Update rows printed so far
        firmwareUpdateRowCountInt += thisPageRows

        'F O O T E R S   A N D   P A G E   N O  ==========================================
        ' fill in page number anyway
        startPoint.X = 70
        ' The footer sits at a fixed Y of 1000 on every page and shows "page n of total" from the
        ' counters.
        startPoint.Y = 1000
        prFirmUpdateFooter(startPoint, firmwareUpdatePageCntInt, totalPages)

        ' The increment must follow the footer, which shows the current page number. The next call
        ' then takes the subsequent-page branch.
        firmwareUpdatePageCntInt += 1
        myPen.Dispose()
        fntFn16std.Dispose()
    End Sub

    '==========================================================================
    ' button used to open the UI download dlg
    Private Sub firmwareUpdateFileToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles firmwareUpdateFileToolStripDropDownButton.DropDownOpening
        'Enable print if printing is available and not updating
        If IxsaBexMDIParent.myPrintService.Available AndAlso Not Me.nimNmi.CodeUpdateDoUpdatesFlag Then
            ' Printing is blocked while CodeUpdateDoUpdatesFlag is set, which LaunchUpdatingDialog
            ' keeps raised for as long as its modal dialog is open.
            Me.firmwareUpdatePrintToolStripMenuItem.Enabled = True
        Else
            Me.firmwareUpdatePrintToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Supplies each cell's value from the device at the same index. Rows at or beyond the list
    ''' count get no value. Besides its text, the Available cell is styled: it turns red when the
    ''' device communicates, newer firmware is available and the chosen file's version is at least
    ''' 5.1. Otherwise it gets a clone of the column default, so that later changes to the cell do
    ''' not alter the shared column style. Exceptions are logged and leave the cell unset.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles firmwareUpdateDataGridView.CellValueNeeded
        Const methodName As String = "firmwareUpdateDataGridView_CellValueNeeded"
        Try
            If e.RowIndex < Me.nimDevList.Count Then
                Select Case e.ColumnIndex
                    Case Me.firmwareUpdateAvailableColumn.Index
                        Dim updFile As Pro64ANetUtil.UpdFileInfo = Me.nimDevList(e.RowIndex).UpdateFirmwareFile
                        If updFile IsNot Nothing AndAlso updFile.IsFileValid Then
                            ' The displayed text is the version of the chosen file. "n/a" stands
                            ' for no usable file, and other methods test for that exact string.
                            e.Value = DirectCast(updFile.SwVersion, Object)
                        Else
                            e.Value = DirectCast("n/a", Object)
                        End If
                        If Not Me.nimDevList(e.RowIndex).CommunicationErrFlag Then
                            If IxsaBexMDIParentUtil.IsNewFirmwareAvailable(Me.nimDevList(e.RowIndex)) AndAlso _
                                Me.nimDevList(e.RowIndex).UpdateFirmwareFile.SwVersionFloat >= 5.1F Then
                                Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style.ForeColor = Color.Black
                                Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style.SelectionForeColor = Color.White
                                Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style.BackColor = Color.Red
                                Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style.SelectionBackColor = Color.Red
                            Else
                                Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style = Me.firmwareUpdateDataGridView.Columns(Me.firmwareUpdateAvailableColumn.Index).DefaultCellStyle.Clone()
                            End If
                        Else
                            Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, e.RowIndex).Style = Me.firmwareUpdateDataGridView.Columns(Me.firmwareUpdateAvailableColumn.Index).DefaultCellStyle.Clone()
                        End If

                    Case Me.firmwareUpdateCurrentFirmwareVersionColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).AppFirmwareRev, Object)

                    Case Me.firmwareUpdateDeviceTypeColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).DeviceLabel, Object)

                    Case Me.firmwareUpdateDeviceLocationLabelColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).LocationLabel, Object)

                    Case Me.firmwareUpdateDeviceLocationUserLabelColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).UserLabel, Object)

                    Case Me.firmwareUpdateCRCColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).AppFirmwareCRC, Object)

                    Case Me.firmwareUpdateSelectColumn.Index
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).UpdateFirmwareFlag, Object)

                    Case Me.updateFirmwareFileColumn.Index
                        ' This hidden column holds the UpdFileInfo object itself. It is the only
                        ' sort column that keeps the Available column's sort glyph in the
                        ' ListChanged handler.
                        e.Value = DirectCast(Me.nimDevList(e.RowIndex).UpdateFirmwareFile, Object)

                    Case Else
                        ' do nothing

                End Select
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Commits grid edits back to the device. For the Available column, the chosen version string
    ''' is matched against the device's available files, and the first match sets the device's
    ''' update path. If the resulting file is invalid or carries a different version, the file has
    ''' disappeared; that entry becomes "n/a" and the user is told which folder was searched.
    ''' ParsingApplied tells the grid the value is final and needs no further conversion. Every path
    ''' ends by recomputing the buttons.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles firmwareUpdateDataGridView.CellParsing
        Const methodName As String = "firmwareUpdateDataGridView_CellParsing"
        If e.RowIndex < Me.nimDevList.Count Then
            Select Case e.ColumnIndex
                Case Me.firmwareUpdateAvailableColumn.Index

                    'Need to verify the selected file path, so we search to find the full
                    ' file path that matches.
                    Dim availFiles As List(Of Pro64ANetUtil.UpdFileInfo) = Me.nimDevList(e.RowIndex).AvailableFirmwareUpdateFiles
                    Dim i As Integer
                    For i = 0 To availFiles.Count - 1
                        If availFiles(i).SwVersion = e.Value.ToString() Then
                            Me.nimDevList(e.RowIndex).UpdateFirmwarePath = availFiles(i).Path
                            i = availFiles.Count  ' exit for
                        End If
                    Next i

                    'Test if the file is valid in cases where there was no versions to pick from
                    If (e.Value.ToString() <> "n/a") Then
                        If Not Me.nimDevList(e.RowIndex).UpdateFirmwareFile.IsFileValid OrElse _
                           Me.nimDevList(e.RowIndex).UpdateFirmwareFile.SwVersion <> e.Value.ToString() Then

                            'We were looking for a version that is not longer valid or available
                            ' file, we have need to warn the user
                            Dim cell As DataGridViewComboBoxCell = DirectCast(Me.firmwareUpdateDataGridView.Item(e.ColumnIndex, e.RowIndex), DataGridViewComboBoxCell)
                            Dim index As Integer = cell.Items.IndexOf(e.Value.ToString())
                            ' The stale version is overwritten in the combo's own Items, so the
                            ' drop-down stops offering a file that no longer exists.
                            cell.Items(index) = "n/a"
                            e.Value = "n/a"
                            Me.firmwareUpdateDataGridView.InvalidateCell(Me.firmwareUpdateDataGridView.Item(e.ColumnIndex, e.RowIndex))
                            UpdateFileMissingMessageBox.PromptUser(Me, Me.nimNmi.CodeUpdateUpdDirPath)
                        End If
                    End If

                    ' A device that no longer has a usable file must not remain queued for update,
                    ' so its flag is cleared here.
                    If Not Me.validateSelectedForUpdate(e.RowIndex, CBool(Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateSelectColumn.Index, e.RowIndex).Value)) Then
                        Me.nimDevList(e.RowIndex).UpdateFirmwareFlag = False
                    End If
                    e.ParsingApplied = True
                    Me.ResetUpdateButtonMenuItemStatus()
                    'Note that if the above if tree does not catch the value then no action is taken.
                Case Me.firmwareUpdateSelectColumn.Index
                    ' Vetoes a tick on a row whose Available cell shows "n/a" by forcing the
                    ' parsed value to False. Clearing a tick is always accepted.
                    If Not Me.validateSelectedForUpdate(e.RowIndex, CBool(e.Value)) Then
                        e.Value = False
                    End If
                    e.ParsingApplied = True
                    Me.ResetUpdateButtonMenuItemStatus()
                Case Else
                    ''do nothing

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every row's drop-down, then recomputes the buttons once at the end instead of once
    ''' per row.
    ''' </summary>
    Private Sub populateDgvAvailableVersions()
        For i As Integer = 0 To Me.firmwareUpdateDataGridView.RowCount - 1
            Me.populateDgvAvailableVersionsEntry(i)
        Next i
        Me.ResetUpdateButtonMenuItemStatus()
    End Sub

    ''' <summary>
    ''' Rebuilds one row's version drop-down from the device's available files. The open editor is
    ''' detached first, and the cell is locked while its Items are cleared and refilled. With no
    ''' files, the cell gets a single "n/a" entry and value. Otherwise the value becomes the chosen
    ''' valid file's version; if no valid file is chosen, the value is left as it was. Finally the
    ''' update flag is cleared if the row no longer qualifies.
    ''' </summary>
    Private Sub populateDgvAvailableVersionsEntry(ByVal index As Integer)
        Dim cell As DataGridViewComboBoxCell = DirectCast(Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, index), DataGridViewComboBoxCell)
        Dim availUpdateFileList As List(Of Pro64ANetUtil.UpdFileInfo) = Me.nimDevList(index).AvailableFirmwareUpdateFiles
        If Me.firmwareUpdateDataGridView.EditingControl IsNot Nothing Then
            ' The editor is detached before Items.Clear so that an open combo editor does not keep
            ' showing versions that are being removed.
            Me.firmwareUpdateDataGridView.CurrentCell.DetachEditingControl()
        End If
        cell.ReadOnly = True
        cell.Items.Clear()
        For Each updFile As Pro64ANetUtil.UpdFileInfo In availUpdateFileList
            cell.Items.Add(DirectCast(updFile.SwVersion, Object))
        Next updFile
        If cell.Items.Count = 0 Then
            cell.Items.Add(DirectCast("n/a", Object))
            cell.Value = DirectCast("n/a", Object)
        Else
            Dim updateFileInfo As Pro64ANetUtil.UpdFileInfo = Me.nimDevList(index).UpdateFirmwareFile
            If updateFileInfo IsNot Nothing AndAlso updateFileInfo.IsFileValid Then
                cell.Value = DirectCast(updateFileInfo.SwVersion, Object)
            End If
        End If
        If Not Me.validateSelectedForUpdate(index, CBool(Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateSelectColumn.Index, index).Value)) Then
            Me.nimDevList(index).UpdateFirmwareFlag = False
        End If
        cell.ReadOnly = False
    End Sub

    Private Sub firmwareUpdateDataGridView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles firmwareUpdateDataGridView.VisibleChanged
        If Me.firmwareUpdateDataGridView.Visible Then
            ' The version lists are rebuilt each time the grid is shown, so they reflect the files
            ' available at that moment.
            Me.populateDgvAvailableVersions()
        End If
    End Sub

    Private Sub firmwareUpdateLocateUpdateFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles firmwareUpdateLocateUpdateFilesToolStripMenuItem.Click
        ' CancelEdit discards any open combo edit before the lists are replaced, so no stale
        ' choice is parsed against the new files. The two menu handlers below do the same first.
        Me.firmwareUpdateDataGridView.CancelEdit()
        If Me.firmwareUpdateFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            ' Only an OK result changes the folder; cancelling the browser leaves the folder and
            ' the lists unchanged.
            Me.nimNmi.CodeUpdateUpdDirPath = Me.firmwareUpdateFolderBrowserDialog.SelectedPath
            Me.populateDgvAvailableVersions()
        End If
    End Sub

    Private Sub firmwareUpdateUseDefaultUpdateFilesMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles firmwareUpdateUseDefaultUpdateFilesMenuItem.Click
        Me.firmwareUpdateDataGridView.CancelEdit()
        Me.nimNmi.CodeUpdateUpdDirPath = IxsaBexConstants.DefaultCodeUpdateDirectory
        Me.populateDgvAvailableVersions()
    End Sub

    Private Sub firmwareUpdateRefreshUpdateFilesMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles firmwareUpdateRefreshUpdateFilesMenuItem.Click
        Me.firmwareUpdateDataGridView.CancelEdit()
        ' Sets the refresh flag so the file list is rebuilt, then repopulates the grid from each
        ' device's AvailableFirmwareUpdateFiles.
        Me.nimNmi.CodeUpdateRefreshUpdFileList = True
        Me.populateDgvAvailableVersions()
    End Sub

    ''' <summary>
    ''' Returns False only when value is True and the row's Available cell currently holds "n/a".
    ''' Example: (2, False) returns True whatever the cell shows. (2, True) returns False if row 2
    ''' shows "n/a". The stored cell value is read, not the device's file.
    ''' </summary>
    Private Function validateSelectedForUpdate(ByVal i As Integer, ByVal value As Boolean) As Boolean
        Dim retVal As Boolean = True

        'if the update is selected and the file selected has an update error, then disable the 
        ' select for possible updating. Otherwise always return true
        If value AndAlso CStr(Me.firmwareUpdateDataGridView.Item(Me.firmwareUpdateAvailableColumn.Index, i).Value) = "n/a" Then
            retVal = False
        End If

        Return retVal
    End Function

    Private Sub UpdateAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _UpdateAllButton.Click
        Const methodName As String = "UpdateAllButton_Click"
        Try
            ' The flag must be set before the dialog opens, because
            ' WarnIfControlMasterUpdatePending reads it. LaunchUpdatingDialog clears it again
            ' afterwards.
            Me.nimNmi.CodeUpdateUpdateAllDevicesFlag = True
            Me.LaunchUpdatingDialog(False)
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the Update Selected button and its menu item. Clearing the all-devices flag
    ''' limits the update to devices whose update flag is set.
    ''' </summary>
    Private Sub UpdateSelectedButton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _UpdateSelectedButton.Click, firmwareUpdateUpdateSelectedDevicesToolStripMenuItem.Click
        Const methodName As String = "UpdateSelectedButton"
        Try
            Me.nimNmi.CodeUpdateUpdateAllDevicesFlag = False
            Me.LaunchUpdatingDialog(False)
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The control master warning, if any, is shown before CodeUpdateDoUpdatesFlag is raised. The
    ''' raised flag keeps the buttons and print menu disabled for as long as the modal dialog is
    ''' open. After it returns, both update flags are lowered. The dialog is then disposed and the
    ''' field set to Nothing, so OnVisibleChanged never calls Close on a disposed dialog.
    ''' </summary>
    Private Sub LaunchUpdatingDialog(ByVal silent As Boolean)
        Me.updatingDevicesDlg = New FirmwareUpdatingDevicesDialog()
        If (Not silent) Then
            Me.WarnIfControlMasterUpdatePending()
        End If
        Me.nimNmi.CodeUpdateDoUpdatesFlag = True
        Me.updatingDevicesDlg.ShowDialog()
        Me.nimNmi.CodeUpdateDoUpdatesFlag = False
        Me.nimNmi.CodeUpdateUpdateAllDevicesFlag = False
        Me.updatingDevicesDlg.Dispose()
        Me.updatingDevicesDlg = Nothing
        stopAutoUpdateTest()
    End Sub

    Private Sub firmwareUpdateDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles firmwareUpdateDataGridView.DataError
        ' Handling this event keeps the grid from showing its default error dialog, for example
        ' when a combo cell's value is missing from its Items after a rebuild.
        e.Cancel = True
    End Sub

    'Deal with combobox drop down closing
    Private Sub firmwareUpdateDataGridView_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles firmwareUpdateDataGridView.EditingControlShowing
        ' The grid reuses its editing control, so handlers are added each time it is shown. Any
        ' left from an earlier edit are removed first, as are those in the two handlers below.
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Me.combBoxUnderEdit = DirectCast(e.Control, ComboBox)
            RemoveHandler Me.combBoxUnderEdit.DropDownClosed, AddressOf Me.combBoxUnderEdit_DropDownClosed
            RemoveHandler Me.combBoxUnderEdit.LostFocus, AddressOf Me.combBoxUnderEdit_LostFocus
            AddHandler Me.combBoxUnderEdit.DropDownClosed, AddressOf Me.combBoxUnderEdit_DropDownClosed
            AddHandler Me.combBoxUnderEdit.LostFocus, AddressOf Me.combBoxUnderEdit_LostFocus
        End If
    End Sub

    Private Sub combBoxUnderEdit_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.firmwareUpdateDataGridView.IsCurrentCellInEditMode Then
            RemoveHandler Me.combBoxUnderEdit.DropDownClosed, AddressOf Me.combBoxUnderEdit_DropDownClosed
            RemoveHandler Me.combBoxUnderEdit.LostFocus, AddressOf Me.combBoxUnderEdit_LostFocus
            ' Sending Enter commits the choice as soon as the drop-down closes, so CellParsing
            ' runs at once and not only when focus leaves the cell.
            SendKeys.Send("{ENTER}")
        End If
    End Sub

    Private Sub combBoxUnderEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.firmwareUpdateDataGridView.IsCurrentCellInEditMode Then
            RemoveHandler Me.combBoxUnderEdit.DropDownClosed, AddressOf Me.combBoxUnderEdit_DropDownClosed
            RemoveHandler Me.combBoxUnderEdit.LostFocus, AddressOf Me.combBoxUnderEdit_LostFocus
            ' A combo edit abandoned by moving focus elsewhere is committed rather than left
            ' pending, which sends it through CellParsing like a normal choice.
            Me.firmwareUpdateDataGridView.EndEdit()
        End If
    End Sub


    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        ' Hiding this form also closes a running update dialog. updatingDevicesDlg is non-Nothing
        ' only while ShowDialog is in progress.
        If Not Me.Visible AndAlso Me.updatingDevicesDlg IsNot Nothing Then
            Me.updatingDevicesDlg.Close()
        End If

        ' Clears any Work Offline request on every show or hide, so the request applies only to
        ' the close that immediately follows it.
        Me.goOffline = False
    End Sub

End Class
