Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO
Imports Pro64ANetUtil

Partial Public Class NetworkOverview1ChildForm
    Implements IPrintDocEventHandler

    ''' <summary>
    ''' Shows the filtered device list in a virtual-mode grid and turns menu, mouse and keyboard
    ''' actions into changes on the devices. OnLoad takes the parent's NetworkManagerInterface and
    ''' its FilteredDeviceList, binds the list to the grid and subscribes to ListChanged; every
    ''' handler relies on grid row i being list item i. CellFormatting, CellValueNeeded and
    ''' RowPostPaint build what is drawn from the device objects through helper modules, and
    ''' CellValuePushed writes comment edits back into each device's UserData.
    ''' networkOverviewDeviceToolStrip_ManageDeviceMenuItems sets the toolstrip items' Enabled
    ''' state, and the right-click menu copies it. BeginPrintEventHandler resets two print cursor
    ''' fields that PrintPageEventHandler advances page by page.
    ''' </summary>
    Private myNIMNetworkManagerInterfaceData As NetworkManagerInterface
    ''' <summary>
    ''' The list the grid is bound to; a grid row index is used directly as an index into it, so the
    ''' two must have the same order and count.
    ''' </summary>
    Friend myNIMDeviceListData As NMIFilteredDeviceList
    ''' <summary>
    ''' Set on every mouse click. The right-click branch uses it to move the current cell to the
    ''' clicked cell. It is Nothing when the click was outside the device rows.
    ''' </summary>
    Private clickedCell As DataGridViewCell = Nothing

    ''' <summary>
    ''' The number of the page about to print. BeginPrintEventHandler resets it to 1 and
    ''' PrintPageEventHandler adds 1 after each footer, so the header is drawn only while it is 1.
    ''' </summary>
    Friend networkOverviewPageCntInt As Integer = 1
    ''' <summary>
    ''' The index of the first grid row not yet printed. It carries the position from one PrintPage
    ''' call to the next.
    ''' </summary>
    Friend networkOverviewRowCountInt As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs each time this child window is activated, so the Device menu's Enabled states match the
    ''' list and selection as they are when the window comes forward.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        ' set global flags
        Call networkOverviewDeviceToolStrip_ManageDeviceMenuItems()
    End Sub

    ''' <summary>
    ''' Everything that depends on the device list is set up here before MyBase.OnLoad, because
    ''' myNIMDeviceListData is Nothing until the first statements run.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'Set Data Sources
        myNIMNetworkManagerInterfaceData = IxsaBexMDIParent.NMI
        ' The interface object is bound first, and then its FilteredDeviceList is stored and bound
        ' to the grid's source. Later code reads both fields without checking whether they are
        ' Nothing.
        Me.NetworkManagerInterfaceBindingSource.DataSource = myNIMNetworkManagerInterfaceData
        myNIMDeviceListData = myNIMNetworkManagerInterfaceData.FilteredDeviceList
        Me.NMIDeviceListBindingSource.DataSource = myNIMDeviceListData
        ' The grid binds its columns to the list's properties only when its own DataSource is set,
        ' so it is set again now that the binding source holds the list.
        Me.networkOverview1DataGridView.DataSource = Nothing
        Me.networkOverview1DataGridView.DataSource = Me.NMIDeviceListBindingSource

        'Configure Filter and Sort List
        With myNIMDeviceListData
            ' Turns on filtering by device type and by input and output base slot on the shared
            ' list. The actual filter values are applied later by NetworkOverviewFilterUtil in
            ' OnShown.
            .UseDeviceTypeFilter = True
            .UseInputBaseSlotFilter = True
            .UseOutputBaseSlotFilter = True
            ' With both automatic flags set, the list refilters and resorts itself when device
            ' data changes. The ListChanged handler depends on this when a base slot changes.
            .AutoFilterList = True
            .AutoSortList = True
        End With

        'Set Dynamic Column Tool Tips
        Me.deviceNetworkOverview1Column.ToolTipText = "Pro64 Device Type - Double-click to view" & Environment.NewLine & _
                                                      "& edit device details."

        ' These run-time tooltips replace the single-line designer text with versions that break
        ' across lines using Environment.NewLine.
        Me.inputSlotRangeNetworkOverview1Column.ToolTipText = "Input Slot Range - Assigns channels" & Environment.NewLine & _
                                                              "from the device to one of four" & Environment.NewLine & _
                                                              "slot ranges: 1-16, 17-32, 33-48, or 49-64."

        Me.outputSlotRangeNetworkOverview1Column.ToolTipText = "Output Slot Range - Assigns channels" & Environment.NewLine & _
                                                               "on the device to one of four" & Environment.NewLine & _
                                                               "slot ranges: 1-16, 17-32, 33-48, or 49-64."

        Me.controlGroupNetworkOverview1Column.ToolTipText = "Control Group - Choose a Control Group (1-4)" & Environment.NewLine & _
                                                            "for the 6416m, 6416Y2, or RCI."

        ' Remove extra menu items
        With Me
            ' The items are taken out of their drop-downs, not just hidden. They stay as fields
            ' but can no longer be reached from any menu.
            .networkOverviewFileToolStripDropDownButton.DropDownItems.Remove(.networkOverviewExportTextToolStripMenuItem)
            .networkOverviewEditToolStripDropDownButton.DropDownItems.Remove(.networkOverviewRedoToolStripMenuItem)
            .networkOverviewEditToolStripDropDownButton.DropDownItems.Remove(.networkOverviewFillToolStripMenuItem)
            .networkOverviewViewMenuToolStripDropDownButton.DropDownItems.Remove(.networkOverviewSortByToNetworkToolStripMenuItem)
            .networkOverviewViewMenuToolStripDropDownButton.DropDownItems.Remove(.networkOverviewShowHideColumnsToolStripMenuItem)
            .networkOverviewViewMenuToolStripDropDownButton.DropDownItems.Remove(.networkOverviewShowAllColumnsToolStripMenuItem)
            .networkOverviewViewMenuToolStripDropDownButton.DropDownItems.Remove(.ToolStripSeparator3)
            .networkOverviewDeviceToolStripDropDownButton.DropDownItems.Remove(.networkOverviewSetLocationToolStripMenuItem)
            .networkOverviewDeviceToolStripDropDownButton.DropDownItems.Remove(.networkOverviewSetInputSlotRangeToolStripMenuItem)
            .networkOverviewDeviceToolStripDropDownButton.DropDownItems.Remove(.networkOverviewSetOutputSlotRangeToolStripMenuItem)
            .networkOverviewDeviceToolStripDropDownButton.DropDownItems.Remove(.ToolStripSeparator2)
        End With

        'Add Event Handlers
        AddHandler myNIMDeviceListData.ListChanged, AddressOf Me.myNIMDeviceListData_ListChanged
        ' Called last, so Load event subscribers see a form whose data sources, filters, menus and
        ' handler are already in place.
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Only a CloseReason of UserClosing lets the window close. Any other reason, such as
    ''' MdiFormClosing or ApplicationExitCall, is cancelled, so the list handler stays attached
    ''' while the form lives.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then

            ' Remove Event Handlers
            RemoveHandler myNIMDeviceListData.ListChanged, AddressOf Me.myNIMDeviceListData_ListChanged

        Else
            ' Cancelling here keeps the form alive; the ListChanged subscription made in OnLoad
            ' stays in place.
            e.Cancel = True
        End If

        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' Returns the x position of a column's left edge. It starts at the grid's Left and adds each
    ''' earlier column's Width plus 1 for the grid line. It uses collection order, not DisplayIndex.
    ''' For example, with Left 0 and widths 40 and 100, index 2 gives 0 + 41 + 101 = 142.
    ''' </summary>
    Private Function calculateColumnLeftposition(ByVal columnIndex As Integer) As Integer
        Dim columnLeftPosition As Integer = Me.networkOverview1DataGridView.Left

        While columnIndex > 0
            columnIndex -= 1
            ' The index is decremented before use, so the column being positioned is not counted,
            ' only the columns before it.
            columnLeftPosition += (Me.networkOverview1DataGridView.Columns(columnIndex).Width + 1)
        End While

        Return columnLeftPosition
    End Function

    ''' <summary>
    ''' Makes a Location or User Label cell editable when it is clicked on a configurable device.
    ''' Row indexes outside the list, such as -1 for the header, are ignored.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles networkOverview1DataGridView.CellClick
        Dim activeDevice As NMIDevice

        If (e.RowIndex >= 0) And (e.RowIndex < myNIMDeviceListData.Count) Then
            Select Case e.ColumnIndex
                Case Me.locationNetworkOverview1Column.Index, Me.userLabelNetworkOverview1Column.Index
                    With Me.networkOverview1DataGridView
                        ' Only the cell-level ReadOnly is changed, and only to False; this handler
                        ' never sets it back to True.
                        If DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(myNIMDeviceListData(e.RowIndex)) Then
                            .Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = False
                        End If
                    End With

                Case Me.commentsNetworkOverview1Column.Index
                    With Me.networkOverview1DataGridView

                    End With

                Case Else
                    ' Do nothing

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens the device details window for the double-clicked row. The Open Device Window menu
    ''' items also reuse it by passing a synthetic event for the current row.
    ''' </summary>
    Private Sub networkOverview1DataGridView_deviceTypeCellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles networkOverview1DataGridView.CellDoubleClick
        Try
            Dim activeDevice As NMIDevice

            If (e.RowIndex >= 0) AndAlso (e.RowIndex < myNIMDeviceListData.Count) Then
                activeDevice = Me.myNIMDeviceListData(e.RowIndex)

                ' Devices whose UniqueId is Guid.Empty are skipped, so no details window opens for
                ' them.
                If (activeDevice.UniqueId <> Guid.Empty) Then
                    IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(myNIMNetworkManagerInterfaceData, activeDevice)
                End If
            End If
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    Private Sub networkOverview1DataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles networkOverview1DataGridView.CellEndEdit
        Dim activeDevice As NMIDevice

        If (e.RowIndex >= 0) And (e.RowIndex < myNIMDeviceListData.Count) Then

            Select Case e.ColumnIndex
                Case Me.locationNetworkOverview1Column.Index, Me.userLabelNetworkOverview1Column.Index
                    With Me.networkOverview1DataGridView
                    End With

                Case Else
                    ' Do nothing

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Supplies display values for the computed columns from the device at the same list index.
    ''' Columns not listed here, such as Location, keep the value from their DataPropertyName
    ''' binding.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles networkOverview1DataGridView.CellFormatting
        Dim devNameStr As String = ""
        Dim inputBaseSlotInt, inputChanCntInt As Integer
        Dim inputTypeId As DeviceTypeUtil.DeviceTypeId
        Dim outputTypeId As DeviceTypeUtil.DeviceTypeId
        Dim outputChanCntInt, outputBaseSlotInt As Integer
        Dim devControlGrup As MicPreRemoteControlGroupUtil.MicPreRemoteControlGroupID
        Dim devTypeId As DeviceTypeUtil.DeviceTypeId
        Dim deviceEntry As UI_Device_Entry_Class

        With Me
            If (e.RowIndex >= 0) AndAlso (e.RowIndex < myNIMDeviceListData.Count) Then

                Select Case e.ColumnIndex
                    Case .statusNetworkOverview1Column.Index
                        ' The status image is chosen by a helper from both the interface and the
                        ' device. The list events below refresh this cell whenever a flag that
                        ' affects it changes.
                        e.Value = DeviceStatusIndicatorUtil_GetNetworkOverviewStatusIndicator(myNIMNetworkManagerInterfaceData, myNIMDeviceListData(e.RowIndex))

                    Case .deviceNetworkOverview1Column.Index
                        devNameStr = myNIMDeviceListData(e.RowIndex).DeviceLabel
                        e.Value = devNameStr

                    Case .userLabelNetworkOverview1Column.Index
                        ' Do nothing - this is handled by the specialized column type

                    Case .inputSlotRangeNetworkOverview1Column.Index
                        inputTypeId = myNIMDeviceListData(e.RowIndex).TypeId
                        inputChanCntInt = myNIMDeviceListData(e.RowIndex).AudioInChannelCt
                        inputBaseSlotInt = myNIMDeviceListData(e.RowIndex).AudioInBaseSlot
                        ' The bound value is only the base slot. The text shown combines device
                        ' type, channel count and base slot into a range string produced by the
                        ' helper.
                        e.Value = AudioSlotRangeUtil_GetAudioSlotRangeDisplayText(inputTypeId, inputChanCntInt, inputBaseSlotInt)

                    Case .outputSlotRangeNetworkOverview1Column.Index
                        outputTypeId = myNIMDeviceListData(e.RowIndex).TypeId
                        outputChanCntInt = myNIMDeviceListData(e.RowIndex).AudioOutChannelCt
                        outputBaseSlotInt = myNIMDeviceListData(e.RowIndex).AudioOutBaseSlot
                        e.Value = AudioSlotRangeUtil_GetAudioSlotRangeDisplayText(outputTypeId, outputChanCntInt, outputBaseSlotInt)

                    Case .controlGroupNetworkOverview1Column.Index
                        devTypeId = myNIMDeviceListData(e.RowIndex).TypeId
                        devControlGrup = myNIMDeviceListData(e.RowIndex).RemoteCtrlGroup
                        e.Value = MicPreRemoteControlGroupUtil_GetRemoteGroupDisplayText(devTypeId, devControlGrup)

                    Case .commentsNetworkOverview1Column.Index
                        ' DirectCast succeeds only when UserData is Nothing or a
                        ' UI_Device_Entry_Class. Nothing shows an empty comment, and any other
                        ' type throws InvalidCastException.
                        deviceEntry = DirectCast(myNIMDeviceListData(e.RowIndex).UserData, UI_Device_Entry_Class)

                        If deviceEntry Is Nothing Then
                            e.Value = ""
                        Else
                            e.Value = deviceEntry.DevComments
                        End If

                End Select
            End If
        End With
    End Sub


    ''' <summary>
    ''' A row is painted only when its index exists in both the list and the grid. Otherwise Handled
    ''' skips all painting for that row, which covers the gap while one of them has changed and the
    ''' other has not.
    ''' </summary>
    Private Sub networkOverview1DataGridView_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles networkOverview1DataGridView.RowPrePaint
        If (e.RowIndex < Me.myNIMDeviceListData.Count) And (Me.networkOverview1DataGridView.Rows.Count > e.RowIndex) Then
            e.PaintParts = DataGridViewPaintParts.All
        Else
            ' Setting Handled stops the grid from painting the row at all, including
            ' RowPostPaint's indicators.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Draws small square indicators in the Device column for clock master and control master
    ''' devices after the normal row paint. The first fill uses a transparent brush whose Color is
    ''' changed before each later square.
    ''' </summary>
    Private Sub networkOverview1DataGridView_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles networkOverview1DataGridView.RowPostPaint
        ' calculate the bounds of the row
        Dim rowNumXPos As Integer = 0
        Dim rowNumYpos As Integer = 0
        Dim rowNumberWidth As Integer = 0
        Dim rowNumberHeight As Integer = 0

        rowNumYpos = e.RowBounds.Top + 1
        rowNumberHeight = e.RowBounds.Height - 3
        rowNumberWidth = 21

        ' Draw transparent box to prevent default row selection color from overlapping the status indicator
        Dim rowNumberFillArea As New SolidBrush(Color.Transparent)

        ' Calculate the X-position

        rowNumXPos = Me.calculateColumnLeftposition(Me.locationNetworkOverview1Column.Index) + 1
        ' x is the Location column's left edge + 1, plus its width - 3, minus the 21-pixel box
        ' width. With edges at 142 and a width of 150 this gives 143 + 147 - 21 = 269.
        rowNumXPos = rowNumXPos + (Me.networkOverview1DataGridView.Columns(Me.locationNetworkOverview1Column.Index).Width - 3)
        rowNumXPos = rowNumXPos - rowNumberWidth

        e.Graphics.FillRectangle(rowNumberFillArea, rowNumXPos, rowNumYpos, rowNumberWidth, rowNumberHeight)

        If (Not (myNIMNetworkManagerInterfaceData Is Nothing)) And (e.RowIndex < Me.myNIMDeviceListData.Count) And (Me.networkOverview1DataGridView.RowCount > e.RowIndex) Then
            Dim device As NMIDevice = Me.myNIMDeviceListData(e.RowIndex)
            Dim additionalIndicatorCenterYPos As Integer
            Dim additionalIndicatorCenterXPos As Integer

            ' account for the possibility of both status indicators being active at once
            Dim ctrlMasterFlag As Boolean = device.CtrlMasterFlag
            Dim clkMasterFlag As Boolean = device.ClkMasterFlag

            ' When a device is both control master and clock master, the two 8x8 squares are
            ' stacked: control at row top + 3 and clock at row top + 13. A single flag puts its
            ' square at row top + 8.
            If ctrlMasterFlag AndAlso clkMasterFlag Then
                'draw the Control indicator above
                additionalIndicatorCenterXPos = Me.networkOverview1DataGridView.Left + Me.calculateColumnLeftposition(Me.deviceNetworkOverview1Column.Index) + 3

                ' account for the beacon mode flag
                additionalIndicatorCenterYPos = rowNumYpos + 2

                ' Both indicators share one x position: the grid's Left plus the Device column's
                ' left edge plus 3, which is 44 with a Left of 0 and a first column 40 wide.
                rowNumberFillArea.Color = Color.FromArgb(255, 255, 0, 0)
                e.Graphics.FillRectangle(rowNumberFillArea, additionalIndicatorCenterXPos, additionalIndicatorCenterYPos, 8, 8)

                'draw the clock indicator below
                additionalIndicatorCenterXPos = Me.networkOverview1DataGridView.Left + Me.calculateColumnLeftposition(Me.deviceNetworkOverview1Column.Index) + 3

                ' account for the beacon mode flag
                additionalIndicatorCenterYPos = rowNumYpos + 12

                rowNumberFillArea.Color = Color.FromArgb(255, 255, 235, 0)
                e.Graphics.FillRectangle(rowNumberFillArea, additionalIndicatorCenterXPos, additionalIndicatorCenterYPos, 8, 8)
            Else
                ' Draw clock master centered to the row
                If clkMasterFlag Then
                    ' Only one flag is set here, so its square is placed at row top + 8. In a
                    ' 25-pixel row that puts it midway between the two stacked positions.
                    additionalIndicatorCenterXPos = Me.networkOverview1DataGridView.Left + Me.calculateColumnLeftposition(Me.deviceNetworkOverview1Column.Index) + 3

                    ' account for the beacon mode flag
                    additionalIndicatorCenterYPos = rowNumYpos + 7

                    rowNumberFillArea.Color = Color.FromArgb(255, 255, 235, 0)
                    e.Graphics.FillRectangle(rowNumberFillArea, additionalIndicatorCenterXPos, additionalIndicatorCenterYPos, 8, 8)
                End If

                ' Draw control master centered to the row
                If ctrlMasterFlag Then
                    additionalIndicatorCenterXPos = Me.networkOverview1DataGridView.Left + Me.calculateColumnLeftposition(Me.deviceNetworkOverview1Column.Index) + 3

                    ' account for the beacon mode flag
                    additionalIndicatorCenterYPos = rowNumYpos + 7

                    rowNumberFillArea.Color = Color.FromArgb(255, 255, 0, 0)
                    e.Graphics.FillRectangle(rowNumberFillArea, additionalIndicatorCenterXPos, additionalIndicatorCenterYPos, 8, 8)
                End If
            End If
        End If

        rowNumberFillArea.Dispose()
    End Sub


    ''' <summary>
    ''' Records the clicked cell. A right click fixes the selection and shows the context menu
    ''' with freshly computed Enabled states.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles networkOverview1DataGridView.CellMouseClick
        ' identify clicked cell in case it is used by the sender
        If (e.RowIndex >= 0) And (e.RowIndex < myNIMDeviceListData.Count) Then
            clickedCell = networkOverview1DataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
        Else
            clickedCell = Nothing
        End If

        Select Case e.Button
            Case MouseButtons.Right
                If e.RowIndex >= 0 Then
                    ' A right click on an already selected row keeps a multi-row selection, so
                    ' commands apply to all selected rows. A click on an unselected row replaces
                    ' the selection with that row.
                    If networkOverview1DataGridView.Rows(e.RowIndex).Selected = False Then
                        networkOverview1DataGridView.ClearSelection()
                        networkOverview1DataGridView.Rows(e.RowIndex).Selected = True
                        networkOverview1DataGridView.CurrentCell = clickedCell
                    End If

                    With Me
                        ' Set the Context Menu's per-device menu items
                        Call networkOverviewDeviceToolStrip_ManageDeviceMenuItems()

                        ' 1) Open the Device Details page
                        .openDeviceWindowToolStripMenuItem.Enabled = .networkOverviewOpenDeviceWindowToolStripMenuItem.Enabled

                        ' 2) Filter Settings...
                        .viewFilterSettingsContextMenuToolStripMenuItem.Enabled = .networkOverviewFilterSettingsToolStripMenuItem.Enabled

                        ' 3+4+5+6) Lock/Unlock
                        .lockFrontPanelContextMenuToolStripMenuItem.Enabled = .networkOverviewLockFrontPanelToolStripMenuItem.Enabled
                        .lockAllFrontPanelsContextMenuToolStripMenuItem.Enabled = .networkOverviewLockAllFrontPanelsToolStripMenuItem.Enabled
                        .unlockFrontPanelContextMenuToolStripMenuItem.Enabled = .networkOverviewUnlockFrontPanelToolStripMenuItem.Enabled
                        .unlockAllFrontPanelsContextMenuToolStripMenuItem.Enabled = .networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Enabled

                        ' 7) Edit Numeric ID...
                        .editNumericIDContextMenuToolStripMenuItem.Enabled = .networkOverviewEditNumericIdToolStripMenuItem.Enabled

                        ' 8) Device Identify On/Off
                        .LEDDeviceIDOnContextMenuToolStripMenuItem.Enabled = .networkOverviewLEDDeviceIDOnToolStripMenuItem.Enabled
                        .LEDDeviceIDOffContextMenuToolStripMenuItem.Enabled = .networkOverviewLEDDeviceIDOffToolStripMenuItem.Enabled
                        .AllLEDDeviceIDOffContextMenuToolStripMenuItem.Enabled = .networkOverviewAllDeviceIDOffToolStripMenuItem.Enabled

                        ' Each context item copies the Enabled state of its toolstrip counterpart
                        ' computed above. The menu is then shown at the cursor's screen position.
                        .networkOverview1ContextMenuStrip.Show(Cursor.Position.X, Cursor.Position.Y)
                    End With
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A left click on a column header goes to the sort helper.
    ''' </summary>
    Private Sub networkOverview1DataGridView_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles networkOverview1DataGridView.ColumnHeaderMouseClick
        If e.Button = MouseButtons.Left Then
            ' Columns use Programmatic SortMode, which stops the grid from sorting on
            ' header clicks, so the sort request is passed to NetworkOverviewSortUtil.
            Call NetworkOverviewSortUtil_HandleSortRequest(e.ColumnIndex)
        End If
    End Sub

    ''' <summary>
    ''' Stores the grid's new sort column and order so that OnShown can apply them again the next
    ''' time this form opens.
    ''' </summary>
    Private Sub networkOverview1DataGridView_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverview1DataGridView.Sorted
        With Me.networkOverview1DataGridView
            Call NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortParameters(.SortedColumn, .SortOrder)
        End With
    End Sub

    ''' <summary>
    ''' Reacts only to ItemChanged events that carry a property name and whose index is valid in
    ''' both the list and the grid. Adds, removes and resets are left to the binding source.
    ''' </summary>
    Private Sub myNIMDeviceListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If (e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged) AndAlso _
           (e.NewIndex >= 0) AndAlso (e.NewIndex < Me.myNIMDeviceListData.Count) AndAlso _
           (e.NewIndex < Me.networkOverview1DataGridView.RowCount) AndAlso _
           (Not (e.PropertyDescriptor Is Nothing)) Then

            Select Case e.PropertyDescriptor.Name
                ' RowPostPaint draws the indicators from ClkMasterFlag and CtrlMasterFlag, so the
                ' whole row is reset to repaint them along with the cells.
                Case "AppId", "ClkMasterFlag", "CtrlMasterFlag"
                    ' Refresh the entire row to update the row decoration bound to these properties
                    Me.NMIDeviceListBindingSource.ResetItem(e.NewIndex)

                Case "BeaconModeFlag", "EditLockFlag", "StandbyHardFlag", "StandbySoftFlag", "Y2SwitchBypassFlag"
                    ' Refresh the status cell to update the status indicator bound to these properties
                    Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, e.NewIndex)
                    ' These flags feed the lock and beacon counts, so the menu states are
                    ' recomputed along with the status cell.
                    Call Me.networkOverviewDeviceToolStrip_ManageDeviceMenuItems()

                    ' NOTE: AudioInBaseSlot, AudioOutBaseSlot, and Remote Grp changes are expected to trigger sort
                    '       and/or filter changes, which will update the row data
                Case "AudioInBaseSlot"
                Case "AudioOutBaseSlot"

                Case Else
                    ' Do nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Routes to the double-click handler with column 0 and the current row. With no current cell,
    ''' Y is -1 and the handler's range check does nothing.
    ''' </summary>
    Private Sub networkOverviewOpenDeviceWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles networkOverviewOpenDeviceWindowToolStripMenuItem.Click, openDeviceWindowToolStripMenuItem.Click
        Me.networkOverview1DataGridView_deviceTypeCellDoubleClick(Me, New DataGridViewCellEventArgs(0, Me.networkOverview1DataGridView.CurrentCellAddress.Y))
    End Sub

    ''' <summary>
    ''' Sets BeaconModeFlag on every selected device and refreshes each one's status cell. Rows are
    ''' mapped to devices through the shared row-to-list index.
    ''' </summary>
    Private Sub activateDeviceIDToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewLEDDeviceIDOnToolStripMenuItem.Click, LEDDeviceIDOnContextMenuToolStripMenuItem.Click
        Try
            For Each selectedRow As DataGridViewRow In Me.networkOverview1DataGridView.SelectedRows
                ' Setting the flag raises ListChanged, which also refreshes the status cell and
                ' the menus. The explicit UpdateCellValue below repaints even without that event.
                Me.myNIMDeviceListData.Item(selectedRow.Index).BeaconModeFlag = True

                Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, selectedRow.Index)
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    Private Sub clearDeviceIDToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewLEDDeviceIDOffToolStripMenuItem.Click, LEDDeviceIDOffContextMenuToolStripMenuItem.Click
        Try
            For Each selectedRow As DataGridViewRow In Me.networkOverview1DataGridView.SelectedRows
                Me.myNIMDeviceListData.Item(selectedRow.Index).BeaconModeFlag = False

                Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, selectedRow.Index)
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears BeaconModeFlag on every row from 0 to the last visible row, not just the selected
    ''' ones.
    ''' </summary>
    Private Sub clearAllDeviceIDsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewAllDeviceIDOffToolStripMenuItem.Click, AllLEDDeviceIDOffContextMenuToolStripMenuItem.Click
        Try
            ' GetLastRow returns -1 when no row is visible, so the loop body does not run on an
            ' empty grid.
            For i As Integer = 0 To Me.networkOverview1DataGridView.Rows.GetLastRow(DataGridViewElementStates.Visible)
                Me.myNIMDeviceListData.Item(i).BeaconModeFlag = False

                Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, i)
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Locks the front panel of each selected device that passes the edit-lock capability check.
    ''' Devices that fail the check are left unchanged and their cells are not refreshed.
    ''' </summary>
    Private Sub networkOverviewLockFrontPanelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewLockFrontPanelToolStripMenuItem.Click, lockFrontPanelContextMenuToolStripMenuItem.Click
        Dim activeDevice As NMIDevice

        Try
            For Each selectedRow As DataGridViewRow In Me.networkOverview1DataGridView.SelectedRows
                activeDevice = Me.myNIMDeviceListData.Item(selectedRow.Index)

                ' The capability check applies to locking here and in Lock All. Both unlock
                ' handlers clear EditLockFlag on every device they visit without checking.
                If DeviceCapabilitiesUtil_isDeviceEditLockCapable(activeDevice) Then
                    activeDevice.EditLockFlag = True

                    Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, selectedRow.Index)
                End If
            Next

        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears EditLockFlag on every selected device and refreshes its status cell.
    ''' </summary>
    Private Sub networkOverviewUnlockFrontPanelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewUnlockFrontPanelToolStripMenuItem.Click, unlockFrontPanelContextMenuToolStripMenuItem.Click
        Try
            For Each selectedRow As DataGridViewRow In Me.networkOverview1DataGridView.SelectedRows
                Me.myNIMDeviceListData.Item(selectedRow.Index).EditLockFlag = False

                Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, selectedRow.Index)
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Locks every lock-capable device from row 0 to the last visible row, using the row index as
    ''' the list index.
    ''' </summary>
    Private Sub networkOverviewLockAllFrontPanelsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewLockAllFrontPanelsToolStripMenuItem.Click, lockAllFrontPanelsContextMenuToolStripMenuItem.Click
        Dim activeDevice As NMIDevice

        Try
            For i As Integer = 0 To Me.networkOverview1DataGridView.Rows.GetLastRow(DataGridViewElementStates.Visible)
                activeDevice = Me.myNIMDeviceListData.Item(i)

                If DeviceCapabilitiesUtil_isDeviceEditLockCapable(activeDevice) Then
                    activeDevice.EditLockFlag = True

                    Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, i)
                End If
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears EditLockFlag on every device from row 0 to the last visible row, whether or not it is
    ''' lock-capable.
    ''' </summary>
    Private Sub networkOverviewUnlockAllFrontPanelsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Click, unlockAllFrontPanelsContextMenuToolStripMenuItem.Click
        Try
            For i As Integer = 0 To Me.networkOverview1DataGridView.Rows.GetLastRow(DataGridViewElementStates.Visible)
                Me.myNIMDeviceListData.Item(i).EditLockFlag = False

                Me.networkOverview1DataGridView.UpdateCellValue(Me.statusNetworkOverview1Column.Index, i)
            Next
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Close raises FormClosing with CloseReason.UserClosing, so OnFormClosing lets it through and
    ''' detaches the list handler.
    ''' </summary>
    Private Sub networkOverviewCloseWindowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewCloseWindowToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recomputes the minimum size as a resize starts, so current column widths set the limit the
    ''' user drags against.
    ''' </summary>
    Protected Overrides Sub OnResizeBegin(ByVal e As System.EventArgs)
        MyBase.OnResizeBegin(e)
        Call NetworkOverview1ChildForm_UpdateMinimumSize()
    End Sub

    Private Sub networkOverview1DataGridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles networkOverview1DataGridView.ColumnWidthChanged
        Call NetworkOverview1ChildForm_UpdateMinimumSize()
    End Sub

    ''' <summary>
    ''' Sets MinimumSize to fit the widest of three sets of controls, plus fixed padding. It is
    ''' skipped while minimized.
    ''' </summary>
    Private Sub NetworkOverview1ChildForm_UpdateMinimumSize()
        Dim newMinSize As Size
        Dim colWidthSum As Integer

        If Me.WindowState <> FormWindowState.Minimized Then
            Dim colWidthTotals As New List(Of Integer)

            ' Toolstrip
            colWidthSum = 0
            For colCtr As Integer = 0 To Me.networkOverviewMenuToolStrip.Items.Count - 1
                colWidthSum += Me.networkOverviewMenuToolStrip.Items(colCtr).Width
            Next
            colWidthTotals.Add(colWidthSum)

            ' Datagrid - fixed colums
            colWidthSum = 0
            ' Only columns 0 to 3 count: Status, Device, Location and User Label in collection
            ' order. Columns to the right may be clipped when the window shrinks.
            For colCtr As Integer = 0 To 3
                colWidthSum += Me.networkOverview1DataGridView.Columns(colCtr).Width
            Next
            colWidthTotals.Add(colWidthSum)

            ' Status Strip
            colWidthSum = 0
            For colCtr As Integer = 0 To Me.SystemStatusStrip.Items.Count - 1
                colWidthSum += Me.SystemStatusStrip.Items(colCtr).Width
            Next
            colWidthTotals.Add(colWidthSum)

            ' Get max width from all three control sets
            colWidthTotals.Sort()
            ' After sorting, the last item is the largest of the three sums. Using designer
            ' widths, the toolstrip gives 172, the columns 40+100+150+150 = 440 and the status
            ' strip 54, so the width is 440 + 28 = 468.
            newMinSize.Width = colWidthTotals.Item(colWidthTotals.Count - 1)

            ' Add Window Widths of all visible columns
            newMinSize.Width = newMinSize.Width + 28

            ' Get Min Height from DataGrid
            newMinSize.Height = 10
            ' Height is 10 plus toolstrip, column header, first row if any, and status strip.
            ' Designer sizes give 10 + 25 + 37 + 25 + 23 = 120.
            newMinSize.Height = newMinSize.Height + Me.networkOverviewMenuToolStrip.Height
            newMinSize.Height = newMinSize.Height + Me.networkOverview1DataGridView.ColumnHeadersHeight
            If Me.networkOverview1DataGridView.Rows.Count > 0 Then
                newMinSize.Height = newMinSize.Height + Me.networkOverview1DataGridView.Rows.Item(0).Height
            End If
            newMinSize.Height = newMinSize.Height + Me.SystemStatusStrip.Height

            Me.MinimumSize = newMinSize
        End If

    End Sub

    ''' <summary>
    ''' Sorting and filtering are applied once the form is on screen, using the sort column and
    ''' direction stored by the Sorted handler.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        Dim myDeviceSortCol As DataGridViewColumn = NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortColumn()
        Dim myDeviceSortDir As System.ComponentModel.ListSortDirection = NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortDirection()

        Console.WriteLine("Apply Sort and Filtering")

        ' Looking the column up by Name means Sort always receives a column from this grid's own
        ' Columns collection, whatever object the helper returns.
        Me.networkOverview1DataGridView.Sort(Me.networkOverview1DataGridView.Columns(myDeviceSortCol.Name), myDeviceSortDir)
        ' Applies the filter settings to the list and updates the status text. Runs after the sort
        ' so the first visible list is both sorted and filtered.
        Call NetworkOverviewFilterUtil.NetworkOverviewFilterUtil_ApplyFiltersAndUpdateStatusText()
    End Sub

    ''' <summary>
    ''' Dispatches Edit commands to EditMenuUtil by the clicked item's Name string. Renaming a menu
    ''' item in the designer silently stops its command.
    ''' </summary>
    Private Sub networkOverviewEditToolStripDropDownButton_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles networkOverviewEditToolStripDropDownButton.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case "networkOverviewUndoToolStripMenuItem"
                Call EditMenuUtil_HandleUndoRequest(Me.ActiveControl)
            Case "networkOverviewCopyToolStripMenuItem"
                Call EditMenuUtil_HandleCopyRequest(Me.ActiveControl)
            Case "networkOverviewCutToolStripMenuItem"
                Call EditMenuUtil_HandleCutRequest(Me.ActiveControl)
            Case "networkOverviewPasteToolStripMenuItem"
                Call EditMenuUtil_HandlePasteRequest(Me.ActiveControl)
        End Select
    End Sub

    ''' <summary>
    ''' Enables Undo, Copy, Cut and Paste each time the menu opens, based on whichever control
    ''' currently has focus.
    ''' </summary>
    Private Sub networkOverviewEditToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewEditToolStripDropDownButton.DropDownOpening
        With Me
            Call EditMenuUtil_EnableSelections(.ActiveControl, .networkOverviewUndoToolStripMenuItem, .networkOverviewCopyToolStripMenuItem, .networkOverviewCutToolStripMenuItem, .networkOverviewPasteToolStripMenuItem)
        End With
    End Sub

    ''' <summary>
    ''' Passes this form to the shared print service as the IPrintDocEventHandler whose BeginPrint
    ''' and PrintPage handlers produce the pages.
    ''' </summary>
    Private Sub networkOverviewPrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewPrintToolStripMenuItem.Click
        IxsaBexMDIParent.myPrintService.PrintDocument(Me)
    End Sub

    Private Sub NetworkOverviewPrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetworkOverviewPrintPreviewToolStripMenuItem.Click
        IxsaBexMDIParent.myPrintService.PrintPreviewDocument(Me)
    End Sub

    ''' <summary>
    ''' Resets the page counter and row cursor before every print or preview pass, so a print after
    ''' a preview starts again at page 1, row 0.
    ''' </summary>
    Public Sub BeginPrintEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Implements IPrintDocEventHandler.BeginPrintEventHandler
        networkOverviewPageCntInt = 1
        networkOverviewRowCountInt = 0
    End Sub

    ''' <summary>
    ''' Prints one page: a boxed header on page 1, then as many grid rows as fit, then a footer,
    ''' moving the row cursor forward. It sets HasMorePages until the computed page count is
    ''' reached.
    ''' </summary>
    Public Sub PrintPageEventHandler(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Implements IPrintDocEventHandler.PrintPageEventHandler
        Dim myPen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black, 1)
        Dim strWord As String = ""
        Dim strWord1 As String = ""
        Dim devNameStr As String = "(New Device)"
        Dim autoManStr As String = ""
        Dim ntwrkExtStr As String = ""
        Dim sampRateStr As String = ""
        Dim xSlash As Integer
        Dim headerYPos As Single
        Dim headerXPos As Single
        Dim maxRowInt As Integer
        Dim dataGridView As DataGridView
        Dim endCountInt As Integer
        Dim physicalHeightInt As Integer
        Dim lastPageRowsInt As Integer
        Dim tableStart As PointF
        Dim printFont As System.Drawing.Font

        ' Set properties for header and footer font
        printFont = New Font("Times New Roman", 10, FontStyle.Bold)
        PrintUtil.prSetPrintInit(printFont, myPen, e)
        ' The table's left x of 70 and its later-page top y of 100 match the first two values
        ' given here.
        PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        PrintUtil.prSetXYMarginRel(0, 0)
        dataGridView = Me.networkOverview1DataGridView

        maxRowInt = Me.networkOverview1DataGridView.RowCount

        ' Determine number of pages to be printed for datagridview
        If (maxRowInt <= 38) Then
            physicalHeightInt = 1
        Else
            ' Page 1 takes 36 rows and later pages take 43, except that up to 2 leftover rows join
            ' the previous page. 100 rows give 1 + (64 \ 43 + 1) = 3 pages with a remainder of 21,
            ' printed as 36, 43 and 21.
            physicalHeightInt = 1 + ((maxRowInt - 36) \ 43 + 1)
            lastPageRowsInt = (maxRowInt - 36) Mod 43

            ' With 80 rows the remainder is 44 Mod 43 = 1, so the count drops from 3 to 2 pages
            ' and the last page prints 44 rows.
            If (lastPageRowsInt <= 2) Then
                physicalHeightInt = (physicalHeightInt - 1)
            End If
        End If

        ' Print the Header
        If (networkOverviewPageCntInt = 1) Then
            Dim headerHeightM As Single
            Dim headerHeightD As Single
            Dim recWidth As Single
            Dim recHeight As Single

            strWord = myNIMNetworkManagerInterfaceData.ControlMasterDev.DeviceLabel

            ' Cuts the label at the first occurrence of "(New Device)". Remove drops everything
            ' from that index to the end, so "Stage Left (New Device)" prints as "Stage Left ".
            If strWord.Contains(devNameStr) Then
                xSlash = strWord.IndexOf(devNameStr)
                strWord = strWord.Remove(xSlash)
            End If

            strWord1 = myNIMNetworkManagerInterfaceData.ClockMasterDev.DeviceLabel

            If strWord1.Contains(devNameStr) Then
                xSlash = strWord1.IndexOf(devNameStr)
                strWord1 = strWord1.Remove(xSlash)
            End If

            PrintUtil.prNetOverviewHdrRight(strWord, strWord1)
            PrintUtil.prCRLF()

            'Draw a rectangle around the header information
            headerYPos = PrintUtil.prGetYMarginRel()
            PrintUtil.prSetXYMarginRel(0, 0)
            If (myNIMNetworkManagerInterfaceData.AutoModeFlag = True) Then
                autoManStr = "Auto"
            Else
                autoManStr = "Manual"
            End If
            ' NETWORK is checked first and prints "Network". Any other source from 0 to 63 prints
            ' "External", and all other values leave the text empty.
            If (myNIMNetworkManagerInterfaceData.ClockMasterDev.ActualClkSource = DeviceClkSource.CLK_SRC_PRO64) Then
                ntwrkExtStr = "Network"
            ElseIf (CInt(myNIMNetworkManagerInterfaceData.ClockMasterDev.ActualClkSource) >= 0) AndAlso (CInt(myNIMNetworkManagerInterfaceData.ClockMasterDev.ActualClkSource) < 64) Then
                ntwrkExtStr = "External"
            End If
            sampRateStr = SampleRateUtil_GetSampleRateDisplayStringFromID(myNIMNetworkManagerInterfaceData.SampleRate)
            PrintUtil.prNetOverviewHdrLeft(autoManStr, ntwrkExtStr, sampRateStr)
            PrintUtil.prCRLF()

            headerHeightD = PrintUtil.prGetYMarginRel()
            headerHeightD = PrintUtil.prGetYMarginRel()

            ' The box height is the larger of the y positions after the right and left header
            ' blocks, so the rectangle covers whichever side ran longer.
            If (headerYPos > headerHeightD) Then
                headerHeightD = headerYPos
            End If

            headerHeightM = headerHeightD
            recWidth = 700
            recHeight = headerHeightM
            myPen.Dispose()
            myPen = New System.Drawing.Pen(Color.Black, 3)
            PrintUtil.prSetPen(myPen)
            PrintUtil.prRectRel(0, 0, recWidth, recHeight)
            myPen.Dispose()
            myPen = New System.Drawing.Pen(Color.Black, 1)
            PrintUtil.prSetPen(myPen)
            ' The table on page 1 starts 30 units below the header box, which itself starts at the
            ' top margin of 100.
            tableStart.Y = 100 + headerHeightM + 30
            tableStart.X = 70

            ' With one page all rows print here. Otherwise the first page stops after 36 rows and
            ' asks for another page.
            If (physicalHeightInt = 1) Then
                endCountInt = maxRowInt
                e.HasMorePages = False
            Else
                endCountInt = 36
                e.HasMorePages = True
            End If
        Else                                    ' Set the x and y position for the table for the subsequent pages
            tableStart.Y = 100
            tableStart.X = 70

            ' The last page prints every remaining row, which can be up to 45 because of the
            ' remainder rule above. Earlier pages print exactly 43.
            If networkOverviewPageCntInt = physicalHeightInt Then
                endCountInt = (maxRowInt - networkOverviewRowCountInt)
                e.HasMorePages = False
            Else
                endCountInt = 43
                e.HasMorePages = True
            End If
        End If

        ' Passes the first and last row indexes inclusive. For 100 rows, page 2 prints rows 36 to
        ' 78, and the cursor then moves to 79.
        PrintUtil.prNetOverviewTablePage(tableStart, dataGridView, networkOverviewRowCountInt, (networkOverviewRowCountInt + endCountInt) - 1)
        networkOverviewRowCountInt = (networkOverviewRowCountInt + endCountInt)

        tableStart.X = 70
        tableStart.Y = 1000
        ' The footer is drawn at y 1000 with the current page number and the total page count.
        PrintUtil.prNetOverviewFooter(tableStart, networkOverviewPageCntInt, physicalHeightInt)
        networkOverviewPageCntInt = networkOverviewPageCntInt + 1
        myPen.Dispose()
        printFont.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the filter dialog modally from both the View menu and the context menu.
    ''' </summary>
    Private Sub networkOverviewFilterSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewFilterSettingsToolStripMenuItem.Click, viewFilterSettingsContextMenuToolStripMenuItem.Click
        filterSettingsDialogForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handling DataError stops the grid's default error dialog. A message is shown only while the
    ''' list has devices, so errors raised while the list is empty pass silently.
    ''' </summary>
    Private Sub networkOverview1DataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles networkOverview1DataGridView.DataError
        Dim displayDetailSw As Boolean = True

        ' With no devices, the error details are not shown.
        If Me.myNIMDeviceListData.Count = 0 Then
            displayDetailSw = False
        End If

        If displayDetailSw Then
            Dim exceptionMessage As String = ""
            exceptionMessage = exceptionMessage + "Context: "
            exceptionMessage = exceptionMessage + e.Context.ToString
            exceptionMessage = exceptionMessage + vbCrLf
            exceptionMessage = exceptionMessage + e.Exception.Message

            NetworkManagerMessageBox.ShowMB(Me, exceptionMessage, "Network Overview DataGrid Data Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' In virtual mode the grid asks here for values of unbound cells. Only the Comments column has
    ''' no DataPropertyName, so it is the only case handled.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles networkOverview1DataGridView.CellValueNeeded
        Dim deviceEntry As UI_Device_Entry_Class

        Try
            ' The range check guards against the grid asking for a row that the list no longer
            ' has.
            If (e.RowIndex >= 0) AndAlso (e.RowIndex < myNIMDeviceListData.Count) Then
                Select Case e.ColumnIndex
                    Case Me.commentsNetworkOverview1Column.Index
                        deviceEntry = DirectCast(myNIMDeviceListData(e.RowIndex).UserData, UI_Device_Entry_Class)

                        If deviceEntry Is Nothing Then
                            e.Value = ""
                        Else
                            e.Value = deviceEntry.DevComments
                        End If

                    Case Else
                        ' Do nothing

                End Select
            End If
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Commits an edited comment into the device's UI_Device_Entry_Class. A Nothing value is stored
    ''' as an empty string.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles networkOverview1DataGridView.CellValuePushed
        Dim deviceEntry As UI_Device_Entry_Class

        Try
            If (e.RowIndex >= 0) AndAlso (e.RowIndex < myNIMDeviceListData.Count) Then
                Select Case e.ColumnIndex
                    Case Me.commentsNetworkOverview1Column.Index
                        deviceEntry = DirectCast(myNIMDeviceListData(e.RowIndex).UserData, UI_Device_Entry_Class)

                        ' If the device has no entry object, the edit is dropped and the cell
                        ' shows an empty string again on the next CellValueNeeded.
                        If deviceEntry IsNot Nothing Then
                            If e.Value IsNot Nothing Then
                                deviceEntry.DevComments = e.Value.ToString
                            Else
                                deviceEntry.DevComments = ""
                            End If
                        End If

                    Case Else
                        ' Do nothing

                End Select
            End If
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the Status column gets per-cell tooltip text, taken from the same interface and device
    ''' used to choose the status image.
    ''' </summary>
    Private Sub networkOverview1DataGridView_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles networkOverview1DataGridView.CellToolTipTextNeeded
        Dim activeDevice As NMIDevice

        Try
            If (e.RowIndex >= 0) AndAlso (e.RowIndex < myNIMDeviceListData.Count) AndAlso (e.RowIndex < Me.networkOverview1DataGridView.RowCount) Then
                With Me
                    ' Ignore possible errors caused by timing between ListChanged event and DatagridView being updated
                    Select Case e.ColumnIndex
                        Case .statusNetworkOverview1Column.Index
                            ' Ignore possible errors caused by timing between ListChanged event and DatagridView being updated
                            e.ToolTipText = DeviceStatusIndicatorUtil_GetAssociatedToolTipText(Me.myNIMNetworkManagerInterfaceData, myNIMDeviceListData(e.RowIndex))

                    End Select
                End With
            End If
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the numeric ID dialog for the single selected device. With zero or several rows
    ''' selected it does nothing, matching the menu state set below.
    ''' </summary>
    Private Sub editNumeriIDToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewEditNumericIdToolStripMenuItem.Click, editNumericIDContextMenuToolStripMenuItem.Click
        If networkOverview1DataGridView.SelectedRows.Count = 1 Then
            Dim myDialog As EditNumericIDDialog

            myDialog = New EditNumericIDDialog(myNIMDeviceListData(networkOverview1DataGridView.SelectedRows(0).Index))
            myDialog.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Checks the print service each time the File menu opens, so Print and Print Preview follow
    ''' its current availability.
    ''' </summary>
    Private Sub networkOverviewFileToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewFileToolStripDropDownButton.DropDownOpening
        If IxsaBexMDIParent.myPrintService.Available Then
            Me.networkOverviewPrintToolStripMenuItem.Enabled = True
            Me.NetworkOverviewPrintPreviewToolStripMenuItem.Enabled = True
        Else
            Me.networkOverviewPrintToolStripMenuItem.Enabled = False
            Me.NetworkOverviewPrintPreviewToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub networkOverviewDeviceToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverviewDeviceToolStripDropDownButton.DropDownOpening
        Call networkOverviewDeviceToolStrip_ManageDeviceMenuItems()
    End Sub

    Private Sub networkOverview1DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles networkOverview1DataGridView.SelectionChanged
        Call networkOverviewDeviceToolStrip_ManageDeviceMenuItems()
    End Sub

    ''' <summary>
    ''' Disables every Device menu item that networkOverviewDeviceToolStrip_ManageDeviceMenuItems
    ''' may turn back on. Filter Settings is not touched, so it stays enabled.
    ''' </summary>
    Private Sub networkOverviewDeviceToolStrip_DisableAllItems()
        With Me
            .networkOverviewOpenDeviceWindowToolStripMenuItem.Enabled = False
            .networkOverviewLEDDeviceIDOnToolStripMenuItem.Enabled = False
            .networkOverviewLEDDeviceIDOffToolStripMenuItem.Enabled = False
            .networkOverviewAllDeviceIDOffToolStripMenuItem.Enabled = False
            .networkOverviewLockAllFrontPanelsToolStripMenuItem.Enabled = False
            .networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Enabled = False
            .networkOverviewLockFrontPanelToolStripMenuItem.Enabled = False
            .networkOverviewUnlockFrontPanelToolStripMenuItem.Enabled = False
            .networkOverviewEditNumericIdToolStripMenuItem.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the Device menu items from counts over the whole list and the current selection.
    ''' It runs on activation, selection change, menu opening, right click and status flag changes.
    ''' If the list and grid row counts differ, or the list is empty, everything stays disabled.
    ''' </summary>
    Private Sub networkOverviewDeviceToolStrip_ManageDeviceMenuItems()
        ' disable all of the menu items - the various checks we will enable any items that are appropriate
        Call networkOverviewDeviceToolStrip_DisableAllItems()

        ' Work around for errors caused by timing between ListChanged event and DatagridView being updated
        If (myNIMDeviceListData.Count = networkOverview1DataGridView.RowCount) AndAlso (myNIMDeviceListData.Count > 0) Then
            ' Counters for all devices and for the selected subset: lock-capable, edit-locked and
            ' beacon-flagged. The locked and beacon counts include devices that are not
            ' lock-capable.
            Dim lockCapableDevCount As Integer = 0
            Dim lockedDevCount As Integer = 0
            Dim beaconFlaggedDevCount As Integer = 0

            Dim lockCapableSelectionCount As Integer = 0
            Dim deviceCount As Integer
            Dim lockFlaggedSelectionCount As Integer = 0
            Dim activeDevice As NMIDevice
            Dim beaconFlaggedSelDevCount As Integer = 0

            ' Selection is read through the grid row at the same index as the device, which is
            ' valid only because the counts were just checked to be equal.
            For deviceCount = 0 To myNIMDeviceListData.Count - 1
                activeDevice = myNIMDeviceListData.Item(deviceCount)
                If DeviceCapabilitiesUtil_isDeviceEditLockCapable(activeDevice) Then
                    lockCapableDevCount += 1

                    If networkOverview1DataGridView.Rows(deviceCount).Selected Then
                        lockCapableSelectionCount += 1
                    End If
                End If

                If activeDevice.EditLockFlag Then
                    lockedDevCount += 1

                    If networkOverview1DataGridView.Rows(deviceCount).Selected Then
                        lockFlaggedSelectionCount += 1
                    End If
                End If

                If activeDevice.BeaconModeFlag = True Then
                    beaconFlaggedDevCount += 1

                    If networkOverview1DataGridView.Rows(deviceCount).Selected Then
                        beaconFlaggedSelDevCount += 1
                    End If
                End If
            Next

            ' Enable the global lock/unlock submenu options
            If (lockCapableDevCount > 0) Then

                ' With none locked only Lock All is enabled, and with all locked only Unlock All.
                ' Otherwise Unlock All is enabled, plus Lock All when locked < lock-capable. For
                ' example, 5 devices, 3 capable and 1 locked enable both.
                If (lockedDevCount = 0) Then
                    networkOverviewLockAllFrontPanelsToolStripMenuItem.Enabled = True
                ElseIf (lockedDevCount = myNIMDeviceListData.Count) Then
                    networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Enabled = True
                ElseIf (lockedDevCount > 0) AndAlso (lockedDevCount < myNIMDeviceListData.Count) Then
                    ' Enable all
                    If (lockedDevCount < lockCapableDevCount) Then
                        networkOverviewLockAllFrontPanelsToolStripMenuItem.Enabled = True
                    End If

                    networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Enabled = True
                End If

            ElseIf (lockCapableDevCount = 0) AndAlso (lockedDevCount > 0) Then
                networkOverviewUnlockAllFrontPanelsToolStripMenuItem.Enabled = True
            End If

            ' Check the lock/unlock state of the selected items
            If (lockCapableSelectionCount > 0) AndAlso (lockFlaggedSelectionCount >= 0) AndAlso (lockFlaggedSelectionCount < lockCapableSelectionCount) Then
                ' Lock needs at least one selected lock-capable device and fewer selected locked
                ' devices than selected capable ones. Two capable devices selected with both
                ' locked keep Lock disabled.
                networkOverviewLockFrontPanelToolStripMenuItem.Enabled = True
            End If

            ' Check if we have any identifiable devices
            If networkOverview1DataGridView.SelectedRows.Count > 0 Then
                ' With no selected device flashing only On is enabled, with all of them flashing
                ' only Off, and with a mix both are enabled.
                If (beaconFlaggedSelDevCount = 0) Then
                    networkOverviewLEDDeviceIDOnToolStripMenuItem.Enabled = True

                ElseIf (beaconFlaggedSelDevCount > 0) AndAlso (beaconFlaggedSelDevCount < networkOverview1DataGridView.SelectedRows.Count) Then
                    networkOverviewLEDDeviceIDOnToolStripMenuItem.Enabled = True
                    networkOverviewLEDDeviceIDOffToolStripMenuItem.Enabled = True

                ElseIf (beaconFlaggedSelDevCount = networkOverview1DataGridView.SelectedRows.Count) Then
                    networkOverviewLEDDeviceIDOffToolStripMenuItem.Enabled = True
                End If
            End If

            ' All Device Identify Off depends on every device in the list, not on the selection.
            If (beaconFlaggedDevCount > 0) Then
                networkOverviewAllDeviceIDOffToolStripMenuItem.Enabled = True
            End If

            ' Unlock Front Panel is enabled whenever the counts check passed, regardless of the
            ' lock state of the selection.
            networkOverviewUnlockFrontPanelToolStripMenuItem.Enabled = True

            ' Enable the rename menu item if only one row is selected
            If (networkOverview1DataGridView.SelectedRows.Count = 1) Then
                ' Edit Numeric ID and Open Device Window act on one device, so they require
                ' exactly one selected row.
                networkOverviewEditNumericIdToolStripMenuItem.Enabled = True

                ' Enable the Device Windows menuitem
                networkOverviewOpenDeviceWindowToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current cell on the editable columns. Any other column is replaced with the
    ''' Location column of the same row, and a column of -1 passes unchanged. Because e is ByRef,
    ''' the raiser sees the replacement.
    ''' </summary>
    Private Sub networkOverview1DataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs) Handles networkOverview1DataGridView.PreviewSetCurrentCellAddress

        ' Block cursor movement to all columns that do not have a ReadOnly value of False
        If (e.ColumnIndex > -1) AndAlso (e.ColumnIndex <> Me.locationNetworkOverview1Column.Index) _
            AndAlso (e.ColumnIndex <> Me.userLabelNetworkOverview1Column.Index) _
            AndAlso (e.ColumnIndex <> Me.commentsNetworkOverview1Column.Index) _
        Then
            ' Redirect to location slot of either the same row or the row previously occupied by the first visible (none readonly) row
            e = New DataGridViewCellEventArgs(Me.locationNetworkOverview1Column.Index, e.RowIndex)
        End If
    End Sub

    ' Modify the cell traversal events so that Tab and Enter functions as live edit mode instead of just exiting edit mode
    Private Sub networkOverview1DataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles networkOverview1DataGridView.ProcDataGridViewKey

        ' Get a reference to the DataGridView component that initiated the KeyUp event
        '   --only one grid will make use of these flags
        Dim dgv As DataGridView

        ' The grid field is used directly, so these rules apply only to this form's grid whatever
        ' the sender is.
        dgv = Me.networkOverview1DataGridView

        If dgv.CurrentCell IsNot Nothing Then
            ' Tab commits any edit first, then moves forward or, with Shift, back through the
            ' editable cells.
            If e.KeyCode = Keys.Tab Then
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                End If

                If Not (e.Shift) Then
                    Call handleTabKey(dgv)
                Else
                    Call handleShiftTabKey(dgv)
                End If

                'Suppresses default KeyDown event launch carriage return to next row
                e.Handled = True

            ElseIf e.KeyCode = Keys.Enter Then
                ' Enter toggles editing: it commits an edit in progress, or starts one on a
                ' writable cell with its text selected.
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                ElseIf dgv.CurrentCell.ReadOnly = False Then
                    dgv.BeginEdit(True)
                End If

                'Suppresses default KeyDown event launch carriage return to next row
                e.Handled = True

            ElseIf e.KeyCode = Keys.Left Then
                Dim locationX As Integer

                ' When not editing, Left steps Comments to User Label to Location. At Location, or
                ' on any other column, the current cell is set to itself. While editing, the key
                ' is consumed and does nothing.
                locationX = dgv.CurrentCellAddress.X

                If (Not dgv.CurrentCell.IsInEditMode) Then
                    If (locationX = Me.commentsNetworkOverview1Column.Index) Then
                        locationX = Me.userLabelNetworkOverview1Column.Index
                    ElseIf (locationX = Me.userLabelNetworkOverview1Column.Index) Then
                        locationX = Me.locationNetworkOverview1Column.Index
                    End If

                    dgv.CurrentCell = dgv.Item(locationX, dgv.CurrentCellAddress.Y)
                End If

                'Suppresses default KeyDown event carriage return
                e.Handled = True

            ElseIf e.KeyCode = Keys.Right Then
                Dim locationX As Integer

                ' Right mirrors Left: Location to User Label to Comments, staying put at Comments.
                locationX = dgv.CurrentCellAddress.X

                If (Not dgv.CurrentCell.IsInEditMode) Then
                    If (locationX = Me.locationNetworkOverview1Column.Index) Then
                        locationX = Me.userLabelNetworkOverview1Column.Index

                    ElseIf (locationX = Me.userLabelNetworkOverview1Column.Index) Then
                        locationX = Me.commentsNetworkOverview1Column.Index
                    End If

                    dgv.CurrentCell = dgv.Item(locationX, dgv.CurrentCellAddress.Y)
                End If

                'Suppresses default KeyDown event carriage return
                e.Handled = True

            ElseIf (e.KeyCode = Keys.Up) OrElse (e.KeyCode = Keys.Down) Then
                ' Up and Down are blocked while the current cell has uncommitted changes, so an
                ' edit must end with Enter or Tab before changing rows.
                If dgv.IsCurrentCellDirty Then
                    'Suppresses default KeyDown event carriage return
                    e.Handled = True
                End If

            ElseIf (e.KeyCode = Keys.Delete) Then
                ' Delete on a single writable cell that is not being edited starts editing with
                ' the text cleared. The stored value changes only if that edit is committed.
                If (dgv.CurrentCell.ReadOnly = False) AndAlso (dgv.SelectedRows.Count < 2) AndAlso (dgv.CurrentCell.IsInEditMode = False) Then
                    ' Enable editing of the cell
                    Call dgv.BeginEdit(True)
                    ' The editor exists only after BeginEdit succeeds; the ReadOnly check above is
                    ' what keeps EditingControl from being Nothing here.
                    dgv.EditingControl.Text = ""

                    ' Disable default event so that DataGridView doesn't turn around and clear the cell
                    e.Handled = True
                End If
            End If
        Else
            ' With no current cell, Tab and Shift-Tab still move: to the first row's Location or
            ' the last row's Comments.
            If (e.KeyCode = Keys.Tab) Then
                If Not (e.Shift) Then
                    Call handleTabKey(dgv)
                Else
                    Call handleShiftTabKey(dgv)
                End If

                'Suppresses default KeyDown event launch carriage return to next row
                e.Handled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends dialog keys through the same handler, so Tab and Enter behave the same whichever key
    ''' path reaches the grid first.
    ''' </summary>
    Private Sub networkOverview1DataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles networkOverview1DataGridView.ProcDialogKey
        'Force ContextMenu activation (at this time, not implimented)
        Call networkOverview1DataGridView_ProcDataGridViewKey(sender, e)
    End Sub

    ''' <summary>
    ''' Moves to the next editable cell: Location, User Label, Comments, then the next row's
    ''' Location. The cursor and a single full-row selection move together.
    ''' </summary>
    Private Sub handleTabKey(ByRef dgv As DataGridView)
        If (dgv.CurrentCell IsNot Nothing) Then
            Dim locationY, locationX As Integer
            locationY = dgv.CurrentCellAddress.Y
            locationX = dgv.CurrentCellAddress.X

            If (locationX = Me.locationNetworkOverview1Column.Index) Then
                locationX = Me.userLabelNetworkOverview1Column.Index

            ElseIf (locationX = Me.userLabelNetworkOverview1Column.Index) Then
                locationX = Me.commentsNetworkOverview1Column.Index

            ElseIf (locationX = Me.commentsNetworkOverview1Column.Index) Then
                ' Check to see if location Y + 1 is within range of rows
                If (locationY + 1) < Me.networkOverview1DataGridView.RowCount Then
                    ' If so then edit the location of the next row
                    locationX = Me.locationNetworkOverview1Column.Index
                    ' On row 2 of 5 at Comments, Tab goes to row 3, Location. On the last row
                    ' Comments stays where it is.
                    locationY += 1
                End If
            End If

            ' The selection is cleared and set to the target row because full-row selection would
            ' otherwise keep the previous row highlighted.
            dgv.ClearSelection()
            dgv.Rows.Item(locationY).Selected = True
            dgv.CurrentCell = dgv.Item(locationX, locationY)
        Else
            ' No Current Cell - Reset selection
            If dgv.RowCount > 0 Then
                dgv.Rows.Item(0).Selected = True
                dgv.CurrentCell = dgv.Item(Me.locationNetworkOverview1Column.Index, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves backward through the same cycle: Comments, User Label, Location, then the previous
    ''' row's Comments. Row 0 at Location stays where it is.
    ''' </summary>
    Private Sub handleShiftTabKey(ByRef dgv As DataGridView)
        If (dgv.CurrentCell IsNot Nothing) Then
            Dim locationY, locationX As Integer
            locationY = dgv.CurrentCellAddress.Y
            locationX = dgv.CurrentCellAddress.X

            If (locationX = Me.commentsNetworkOverview1Column.Index) Then
                locationX = Me.userLabelNetworkOverview1Column.Index

            ElseIf (locationX = Me.userLabelNetworkOverview1Column.Index) Then
                locationX = Me.locationNetworkOverview1Column.Index

            ElseIf (locationX = Me.locationNetworkOverview1Column.Index) Then
                ' Check to see if there is a previous row
                If locationY > 0 Then
                    ' If so then edit the comments of the previous row
                    locationX = Me.commentsNetworkOverview1Column.Index
                    ' Moving to the previous row also moves to its last editable column, so
                    ' Shift-Tab retraces Tab exactly.
                    locationY -= 1
                End If
            End If

            dgv.ClearSelection()
            dgv.Rows.Item(locationY).Selected = True
            dgv.CurrentCell = dgv.Item(locationX, locationY)
        Else
            ' No Current Cell - Reset selection
            If dgv.RowCount > 0 Then
                ' With no current cell, Shift-Tab starts from the end: the last row is selected
                ' and its Comments cell becomes current.
                dgv.Rows.Item(dgv.RowCount - 1).Selected = True
                dgv.CurrentCell = dgv.Item(Me.commentsNetworkOverview1Column.Index, dgv.RowCount - 1)
            End If
        End If
    End Sub

End Class
