''' <summary>
''' Monitor window for the 14 virtual data cable slots. On load it reads the shared network manager
''' lists, sizes VDCSlotInfoArray to slots by devices, and fills it per slot. The grid runs in
''' virtual mode: CellValueNeeded supplies the text and CellPainting draws each cell from
''' VDCSlotInfoArray. List change events either rebuild everything or refresh one slot.
''' </summary>
Public Class VDCPodChildForm

#Region " Constants "
  ' Most constants defined here are used by multiple subroutines
  Private Const MAX_VDC_SLOT As Integer = 13
  ''' <summary>
  ''' Slots are numbered 0 to 13, giving 14 slots, one for each data column of the grid.
  ''' </summary>
  Private Const MIN_VDC_SLOT As Integer = 0

  '-----------------------------------
  'DataGrid V.S. VDCSlotInfoArray index
  Private Const DEVICEID_GRIDCOLUMN As Integer = 0 ' dataGrid columnIndex = 0 is the device name, not a data holder
  ''' <summary>
  ''' Grid column c shows slot c - MINDATA_GRIDCOLUMN. For example, column 1 shows slot 0 and column
  ''' 14 shows slot 13.
  ''' </summary>
  Private Const MINDATA_GRIDCOLUMN As Integer = 1
  ''' <summary>
  ''' Equal to MAX_VDC_SLOT + 1, so that every data column maps to a valid index of
  ''' VDCSlotInfoArray.
  ''' </summary>
  Private Const MAXDATA_GRIDCOLUMN As Integer = 14
  '-----------------------------------
#End Region

#Region " Enumerations "

  '----------------------------------------------------------------

  Private Enum CellPaintTypeId As Integer
    ''' <summary>
    ''' Selects how CellPainting draws a cell once its content and state are known.
    ''' </summary>
    BLANK_CELL ' Just grid outline
    BOLD_TEXT ' Just text (typically titles)
    PLAIN_TEXT ' Ditto, but normal font
    GRAPHIC_TEXT  ' Shows a colored status box together with text
  End Enum

  '----------------------------------------------------------------
  ' VDC slot / device state, used to pick the cell color
  Private Enum VDCDeviceSlotStateId As Integer
    ''' <summary>
    ''' Ordered states computed per slot in Refresh_Slot_Info and turned into cell colours in
    ''' CellPainting.
    ''' </summary>
    NOT_IN_USE ' Slot or device is not in use
    INSERTING_ONLY ' A device transmits on the slot (yellow)
    LISTENING_ONLY ' A device listens to the slot (yellow)
    MISMATCHED ' Listener type does not match the transmitter type (red)
    FULLY_IN_USE ' Transmitter and listener types match (green)
  End Enum

#End Region

#Region " Structures "

  ''' <summary>
  ''' Cached view of one slot, compared against freshly read data so that only changed rows are
  ''' repainted. The Rx arrays are indexed by position in the VDC capable device list and sized to
  ''' its count, so they go stale if devices are added or removed.
  ''' </summary>
  Private Structure VDCSlotInfoStructure
    Public vdcSlotTXState As VDCDeviceSlotStateId ' Color/highlighting to use
    Public vdcSlotTXType As VDCUtil.VDCTypeId
    Public vdcSlotTxOwnerString As String
    Public vdcSlotCommentString As String
    Public vdcSlotRXState() As VDCDeviceSlotStateId
    Public vdcSlotRXType() As VDCUtil.VDCTypeId
  End Structure

#End Region

#Region " Internal Data "
  ''' <summary>
  ''' Row 0 holds the slot type and row 1 the source device. VDCTXRowTotal is 2, which is both the
  ''' number of Tx rows and the grid index of the first Rx row (device 0).
  ''' </summary>
  Private Enum VDCTXRowId As Integer
    VDCTXRowType
    VDCTXRowDevice
    VDCTXRowTotal
  End Enum

  '-----------------------------------
  ' Network Manager data objects
  Private myNIMNetworkManagerInterfaceData As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
  ' -- VDC
  Private myNIMVDCCapableDeviceListData As Pro64AnetNim.DataInterface.NetworkManager.NMIDeviceList
  ''' <summary>
  ''' Indexed by slot number. Item(n) is read as slot n for n from 0 to MAX_VDC_SLOT.
  ''' </summary>
  Private myNIMVDCSerialSlotInfoListData As Pro64AnetNim.DataInterface.NetworkManager.NMISerialSlotInfoList
  '-----------------------------------

  Private VDCSlotInfoArray() As VDCSlotInfoStructure

#End Region

#Region "Construction"

  ''' <summary>
  ''' The data models are not read here; the grid only gets content in OnLoad.
  ''' </summary>
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub

#End Region

#Region "Form events"

  ''' <summary>
  ''' Only a user close is let through. There the list handlers are detached and the cached slot
  ''' data dropped; any other close reason is cancelled.
  ''' </summary>
  Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
    If e.CloseReason = CloseReason.UserClosing Then

      ' The handlers hooked in OnLoad are removed from each list.
      RemoveHandler myNIMVDCSerialSlotInfoListData.ListChanged, AddressOf myNIMVDCSerialSlotInfoListData_ListChanged
      RemoveHandler myNIMVDCCapableDeviceListData.ListChanged, AddressOf myNIMVDCSerialSlotInfoListData_ListChanged
      RemoveHandler myNIMVDCCapableDeviceListData.ListChanged, AddressOf myNIMVDCCapableDeviceListData_ListChanged

      VDCSlotInfoArray = Nothing
    Else
      ' Stop shutdown!
      e.Cancel = True
    End If
    ' Called on both paths, so FormClosing subscribers are notified even when the close was
    ' cancelled.
    MyBase.OnFormClosing(e)
  End Sub

  ''' <summary>
  ''' Data must be fetched before Refresh_VDCSlotTable, because the grid layout and array sizes
  ''' depend on the device count.
  ''' </summary>
  Protected Overrides Sub OnLoad(ByVal e As EventArgs)

    ' Get shared data models
    myNIMNetworkManagerInterfaceData = IxsaBexMDIParent.NMI
    myNIMVDCCapableDeviceListData = myNIMNetworkManagerInterfaceData.VdcCapableDeviceList       ' Cache because the object will not change
    ' Held for the form's lifetime and indexed by slot number when refreshing.
    myNIMVDCSerialSlotInfoListData = myNIMNetworkManagerInterfaceData.SerialSlotList

    'Show VDC datacell after NIM has initiated
    Refresh_VDCSlotTable()

    '-----------------------------
    'When the network changes, the VDC table has to be re-scanned and refreshed.
    AddHandler myNIMVDCSerialSlotInfoListData.ListChanged, AddressOf myNIMVDCSerialSlotInfoListData_ListChanged
    ' The device list shares the slot list handler, so devices being added or deleted also trigger
    ' a full rebuild.
    AddHandler myNIMVDCCapableDeviceListData.ListChanged, AddressOf myNIMVDCSerialSlotInfoListData_ListChanged
    ' A device's AppId change renames it in the Source and Rx rows.
    AddHandler myNIMVDCCapableDeviceListData.ListChanged, AddressOf myNIMVDCCapableDeviceListData_ListChanged
    ' The base Load event fires only after the grid has been populated and the handlers attached.
    MyBase.OnLoad(e)
  End Sub

#End Region

#Region " Form Private Subroutines "

  ' Reset the grid rows: two Tx rows followed by one Rx row per device.
  Private Sub Initialize_DataGridViewLayout()

    ' Clearing the rows first makes this safe to repeat on every rebuild. With 3 devices the grid
    ' gets 2 Tx rows plus 3 Rx rows, 5 in all.
    With VDCDataGridView
      ' Cater to how slots are defined.
      .Rows.Clear()
      ' Adds VDCTXRowTotal (2) empty rows. In virtual mode their content comes from
      ' CellValueNeeded and CellPainting.
      .Rows.Add(VDCTXRowId.VDCTXRowTotal)
      .Rows(VDCTXRowId.VDCTXRowType).Frozen = True
      .Rows(VDCTXRowId.VDCTXRowDevice).Frozen = True

      ' Cater to the devices (rows after the first VDCTXRowTotal rows are for Rx lines)
      If myNIMVDCCapableDeviceListData.Count > 0 Then
        ' One Rx row per device, in list order, so grid row r belongs to device r - 2.
        .Rows.Add(myNIMVDCCapableDeviceListData.Count)
        .Columns(DEVICEID_GRIDCOLUMN).Frozen = True
      End If
    End With
  End Sub

  ''' <summary>
  ''' Resets every slot to unused with undefined types. This must run before Refresh_Slot_Info,
  ''' which compares against and writes into these arrays.
  ''' </summary>
  Private Sub Initialize_VDCSlotInfoArray()
    ' Initialize the array.

    ReDim VDCSlotInfoArray(MAX_VDC_SLOT)
    For VDCSlotNum As Integer = MIN_VDC_SLOT To MAX_VDC_SLOT
      VDCSlotInfoArray(VDCSlotNum).vdcSlotTXType = VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED
      VDCSlotInfoArray(VDCSlotNum).vdcSlotTXState = VDCDeviceSlotStateId.NOT_IN_USE
      ' Sized to the current device count. With zero devices this gives empty arrays, and the Rx
      ' loops below do nothing.
      ReDim VDCSlotInfoArray(VDCSlotNum).vdcSlotRXType(myNIMVDCCapableDeviceListData.Count - 1)
      ReDim VDCSlotInfoArray(VDCSlotNum).vdcSlotRXState(myNIMVDCCapableDeviceListData.Count - 1)
      For RxRowIndex As Integer = 0 To myNIMVDCCapableDeviceListData.Count - 1
        VDCSlotInfoArray(VDCSlotNum).vdcSlotRXType(RxRowIndex) = VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED
        VDCSlotInfoArray(VDCSlotNum).vdcSlotRXState(RxRowIndex) = VDCDeviceSlotStateId.NOT_IN_USE
      Next
      VDCSlotInfoArray(VDCSlotNum).vdcSlotCommentString = ""
    Next
  End Sub

  ' Get the current Tx and Rx types and states of a slot, store them and
  ' invalidate the grid rows that changed.
  Private Sub Refresh_Slot_Info(ByVal vdcSlotIndexInteger As Integer)

    ' Raised while the slot is read and lowered at the end, including when the index is out of
    ' range.
    myNIMNetworkManagerInterfaceData.IgnoreNetworkChanges = True

    ' Only the upper bound is checked. Callers pass 0 to MAX_VDC_SLOT or a list index from a
    ' change event.
    If vdcSlotIndexInteger <= MAX_VDC_SLOT Then

      ' New state is built separately and then diffed against VDCSlotInfoArray, so repaints are
      ' limited to rows whose data changed.
      Dim newSettingsVDCSlotInfo As VDCSlotInfoStructure
      ReDim newSettingsVDCSlotInfo.vdcSlotRXType(myNIMVDCCapableDeviceListData.Count - 1)
      ReDim newSettingsVDCSlotInfo.vdcSlotRXState(myNIMVDCCapableDeviceListData.Count - 1)
      newSettingsVDCSlotInfo.vdcSlotTXState = VDCDeviceSlotStateId.NOT_IN_USE
      newSettingsVDCSlotInfo.vdcSlotTXType = VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED
      newSettingsVDCSlotInfo.vdcSlotTxOwnerString = ""         ' The device info
      newSettingsVDCSlotInfo.vdcSlotCommentString = ""         ' The device comment

      ' Get the Tx infos (only if an entry is present)
      If myNIMVDCSerialSlotInfoListData.Item(vdcSlotIndexInteger).TxPort IsNot Nothing Then
        Dim txVDCPort As Pro64AnetNim.DataInterface.NetworkManager.NMIVdcPort = myNIMVDCSerialSlotInfoListData.Item(vdcSlotIndexInteger).TxPort
        ' A Tx port with an undefined type leaves the slot NOT_IN_USE, even though the owner and
        ' comment are still recorded.
        newSettingsVDCSlotInfo.vdcSlotTXType = txVDCPort.PortType         ' The VDC Type
        newSettingsVDCSlotInfo.vdcSlotTxOwnerString = txVDCPort.AssociatedDevice.DeviceLabel       ' The device info
        newSettingsVDCSlotInfo.vdcSlotCommentString = txVDCPort.Label         ' The device comment
        If newSettingsVDCSlotInfo.vdcSlotTXType <> VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED Then
          newSettingsVDCSlotInfo.vdcSlotTXState = VDCDeviceSlotStateId.INSERTING_ONLY ' Set assigned state if needed.
        End If
      End If

      ' Get the Rx infos
      For rxDeviceIndex As Integer = 0 To myNIMVDCCapableDeviceListData.Count - 1

        ' Stays undefined when this device has no Rx port on the slot, which makes the device's
        ' cell blank.
        Dim pseudoRxTypeID As VDCUtil.VDCTypeId = VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED     ' The VDC Type

        ' Look up the VDC Type associated with this device
        If myNIMVDCSerialSlotInfoListData.Item(vdcSlotIndexInteger).RxPortList.Count > 0 Then
          For VDCDevicerowIndex As Integer = 0 To myNIMVDCSerialSlotInfoListData.Item(vdcSlotIndexInteger).RxPortList.Count - 1
            Dim rxVDCPort As Pro64AnetNim.DataInterface.NetworkManager.NMIVdcPort = myNIMVDCSerialSlotInfoListData.Item(vdcSlotIndexInteger).RxPortList.Item(VDCDevicerowIndex)
            ' Devices are matched by UniqueId. The first matching port wins, so a second port of
            ' the same device on this slot is ignored.
            If rxVDCPort.AssociatedDevice.UniqueId = myNIMVDCCapableDeviceListData.Item(rxDeviceIndex).UniqueId Then
              pseudoRxTypeID = rxVDCPort.PortType
              Exit For
            End If
          Next
        End If

        ' Save new data
        newSettingsVDCSlotInfo.vdcSlotRXType(rxDeviceIndex) = pseudoRxTypeID

        ' Any defined Rx type first counts as listening; the check below may upgrade it or mark it
        ' mismatched.
        If newSettingsVDCSlotInfo.vdcSlotRXType(rxDeviceIndex) = VDCUtil.VDCTypeId.VDC_TYPE_UNDEFINED Then
          newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) = VDCDeviceSlotStateId.NOT_IN_USE
        Else
          newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) = VDCDeviceSlotStateId.LISTENING_ONLY
        End If

        ' A listener on a slot with a transmitter: check that the types match
        If newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) = VDCDeviceSlotStateId.LISTENING_ONLY AndAlso (newSettingsVDCSlotInfo.vdcSlotTXState = VDCDeviceSlotStateId.INSERTING_ONLY Or newSettingsVDCSlotInfo.vdcSlotTXState = VDCDeviceSlotStateId.FULLY_IN_USE) Then
          ' Example: Tx type A, device 0 listens with A, device 1 with B. Device 0 gives Tx and
          ' Rx0 FULLY_IN_USE, and device 1 gives Rx1 MISMATCHED. Tx stays FULLY_IN_USE once any
          ' listener matches, and stays INSERTING_ONLY if none does.
          If newSettingsVDCSlotInfo.vdcSlotRXType(rxDeviceIndex) = newSettingsVDCSlotInfo.vdcSlotTXType Then
            newSettingsVDCSlotInfo.vdcSlotTXState = VDCDeviceSlotStateId.FULLY_IN_USE
            newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) = VDCDeviceSlotStateId.FULLY_IN_USE
          Else
            newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) = VDCDeviceSlotStateId.MISMATCHED
          End If
        End If

        ' Signal change to the Rx row if something changed.
        If VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotRXState(rxDeviceIndex) <> newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex) Or VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotRXType(rxDeviceIndex) <> newSettingsVDCSlotInfo.vdcSlotRXType(rxDeviceIndex) Then
          VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotRXState(rxDeviceIndex) = newSettingsVDCSlotInfo.vdcSlotRXState(rxDeviceIndex)
          VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotRXType(rxDeviceIndex) = newSettingsVDCSlotInfo.vdcSlotRXType(rxDeviceIndex)
          ' Grid row = device index + VDCTXRowTotal. For example, device 3 is drawn on row 5.
          VDCDataGridView.InvalidateRow(rxDeviceIndex + 2) ' Account for the tx rows
        End If
      Next

      ' Signal change to the Tx rows if something changed.
      If VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTXState <> newSettingsVDCSlotInfo.vdcSlotTXState Or VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTXType <> newSettingsVDCSlotInfo.vdcSlotTXType Then
        VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTXState = newSettingsVDCSlotInfo.vdcSlotTXState
        VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTXType = newSettingsVDCSlotInfo.vdcSlotTXType
        ' Invalidating the whole row repaints all 14 slot columns, which is simpler than tracking
        ' one cell.
        VDCDataGridView.InvalidateRow(VDCTXRowId.VDCTXRowType)
      End If
      ' The owner string is diffed on its own because it is drawn on the Source row, not the type
      ' row.
      If VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTxOwnerString <> newSettingsVDCSlotInfo.vdcSlotTxOwnerString Then
        VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotTxOwnerString = newSettingsVDCSlotInfo.vdcSlotTxOwnerString
        VDCDataGridView.InvalidateRow(VDCTXRowId.VDCTXRowDevice)
      End If
      ' The comment is drawn in the slot's listener cells, so the whole column is repainted.
      If VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotCommentString <> newSettingsVDCSlotInfo.vdcSlotCommentString Then
        VDCSlotInfoArray(vdcSlotIndexInteger).vdcSlotCommentString = newSettingsVDCSlotInfo.vdcSlotCommentString
        VDCDataGridView.InvalidateColumn(vdcSlotIndexInteger + MINDATA_GRIDCOLUMN)
      End If
    End If

    myNIMNetworkManagerInterfaceData.IgnoreNetworkChanges = False
  End Sub

  ''' <summary>
  ''' Order matters: rows and arrays are sized from the current device count before each slot is
  ''' read. Otherwise Refresh_Slot_Info could index past the Rx arrays.
  ''' </summary>
  Private Sub Refresh_VDCSlotTable()
    Initialize_DataGridViewLayout()
    Initialize_VDCSlotInfoArray()
    For vdcSlotIndex As Integer = MIN_VDC_SLOT To MAX_VDC_SLOT
      Refresh_Slot_Info(vdcSlotIndex)
    Next
  End Sub

#End Region

#Region "Private Subroutines to paint a cell"

  ' Handle requests to paint (show the status of) cells in the VDCDataGridView.
  Private Sub VDCDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles VDCDataGridView.CellPainting

    ' Declared outside the row branches because GRAPHIC_TEXT uses it below to pick the colour.
    Dim cellSlotState As VDCDeviceSlotStateId

    ' Row -1 is the column header. It is not handled here and keeps the default painting from the
    ' header style.
    If e.RowIndex >= 0 Then
      Dim cellPaintType As CellPaintTypeId = CellPaintTypeId.BLANK_CELL
      Dim cellPaintString As String = ""
      Dim cellPaintColor As Color = e.CellStyle.BackColor
      Dim fntBold As Font

      ' VDC  Header Cell = column 0
      If e.ColumnIndex = VDCHeaderColumn.Index Then
        '----------------------------------------------------------
        ' Column 0 is all text: titles in the Tx rows, device names in the Rx rows
        If e.RowIndex >= VDCTXRowId.VDCTXRowTotal Then
          ' Device name
          cellPaintType = CellPaintTypeId.PLAIN_TEXT
        Else
          ' Rows 0 and 1 carry the titles "VDC Type" and "VDC Source" from CellValueNeeded.
          cellPaintType = CellPaintTypeId.BOLD_TEXT
        End If
      Else
        ' The data columns show the state of the slot
        If e.RowIndex < VDCDataGridView.RowCount Then
          If e.RowIndex = VDCTXRowId.VDCTXRowType Then
            ' This is the first Tx row and is a graphical cell, for the slot type.
            cellPaintType = CellPaintTypeId.GRAPHIC_TEXT
            ' The colour comes from the Tx state: yellow for INSERTING_ONLY and green for
            ' FULLY_IN_USE. MISMATCHED is only ever set on Rx entries.
            cellSlotState = VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotTXState
            If cellSlotState <> VDCDeviceSlotStateId.NOT_IN_USE Then
              cellPaintType = CellPaintTypeId.GRAPHIC_TEXT
              cellPaintString = VDCUtil.GetVDCTypeDisplayStringFromID(VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotTXType)
            Else
              cellPaintType = CellPaintTypeId.BLANK_CELL
            End If
          ElseIf e.RowIndex = VDCTXRowId.VDCTXRowDevice Then
            ' This is the second Tx row (a string name of the device)
            cellPaintType = CellPaintTypeId.PLAIN_TEXT
          ElseIf e.RowIndex >= VDCTXRowId.VDCTXRowTotal Then
            ' These are the Rx rows
            cellSlotState = VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotRXState(e.RowIndex - VDCTXRowId.VDCTXRowTotal)
            ' Example: row 4, column 3 reads slot 2 for device 2.
            Select Case cellSlotState
              Case VDCDeviceSlotStateId.LISTENING_ONLY, VDCDeviceSlotStateId.FULLY_IN_USE
                cellPaintType = CellPaintTypeId.GRAPHIC_TEXT
                ' A listening or fully connected cell shows the slot's comment when there is one,
                ' and the device's Rx type name otherwise.
                If VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotCommentString <> "" Then
                  cellPaintString = VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotCommentString
                Else
                  cellPaintString = VDCUtil.GetVDCTypeDisplayStringFromID(VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotRXType(e.RowIndex - 2))
                End If
              Case VDCDeviceSlotStateId.NOT_IN_USE
                cellPaintType = CellPaintTypeId.BLANK_CELL
              ' MISMATCHED lands here and shows the listener's own type, drawn in red below.
              Case Else
                cellPaintType = CellPaintTypeId.GRAPHIC_TEXT
                cellPaintString = VDCUtil.GetVDCTypeDisplayStringFromID(VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotRXType(e.RowIndex - VDCTXRowId.VDCTXRowTotal))
            End Select
          End If
        End If
      End If
      ' Every branch erases the cell itself and redraws the grid outline, because the default
      ' painting is suppressed.
      Select Case cellPaintType
        ' Wipe out the current cell contents with the background color
        Case CellPaintTypeId.BLANK_CELL
          DataGridViewUtil.DataGridViewUtil_EraseCell(e)
          DataGridViewUtil.DataGridViewUtil_CellDrawGridBoxFull(e)   ' Add a frame outline

        Case CellPaintTypeId.BOLD_TEXT
          ' Derived from the cell's current font and assigned before PaintContent, so the title
          ' text draws bold.
          fntBold = New Font(e.CellStyle.Font, FontStyle.Bold)
          DataGridViewUtil.DataGridViewUtil_EraseCell(e)
          e.CellStyle.Font = fntBold
          e.PaintContent(e.CellBounds)
          fntBold.Dispose()
          DataGridViewUtil.DataGridViewUtil_CellDrawGridBoxFull(e)   ' Add a frame outline

        Case CellPaintTypeId.PLAIN_TEXT
          DataGridViewUtil.DataGridViewUtil_EraseCell(e)
          e.PaintContent(e.CellBounds)
          DataGridViewUtil.DataGridViewUtil_CellDrawGridBoxFull(e)   ' Add a frame outline

        Case CellPaintTypeId.GRAPHIC_TEXT
          Select Case cellSlotState
            Case VDCDeviceSlotStateId.INSERTING_ONLY, VDCDeviceSlotStateId.LISTENING_ONLY
              cellPaintColor = Color.Yellow
            Case VDCDeviceSlotStateId.FULLY_IN_USE
              cellPaintColor = Color.Green
            Case Else ' (VDCDeviceSlotStateId.MISMATCHED)
              cellPaintColor = Color.Red
          End Select
          DataGridViewUtil.DataGridViewUtil_EraseCell(e)
          DataGridViewUtil.DataGridViewUtil_DrawBooleanBoxAndText(e, cellPaintColor, cellPaintString)
          DataGridViewUtil.DataGridViewUtil_CellDrawGridBoxFull(e)   ' Add a frame outline
      End Select
      ' Stops the grid from painting the cell again over the custom drawing.
      e.Handled = True
    End If
  End Sub

#End Region

#Region " VDC List Event Handling "

  ''' <summary>
  ''' ItemAdded and ItemDeleted can change the device count, which sizes both the rows and the Rx
  ''' arrays, so the whole table is rebuilt. A changed slot item only re-reads that slot.
  ''' </summary>
  Private Sub myNIMVDCSerialSlotInfoListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)

    Select Case e.ListChangedType
      Case System.ComponentModel.ListChangedType.ItemAdded, System.ComponentModel.ListChangedType.ItemDeleted    ' Reset table
        ' Re-initialize the whole table
        VDCDataGridView.SuspendLayout()
        Initialize_VDCSlotInfoArray()
        ' Rebuilds the rows and arrays and then re-reads all 14 slots.
        Refresh_VDCSlotTable()
        VDCDataGridView.Invalidate()
        VDCDataGridView.ResumeLayout()
      Case System.ComponentModel.ListChangedType.ItemChanged    ' Changed a port
        If e.PropertyDescriptor IsNot Nothing Then
          Dim changedProperty As String = e.PropertyDescriptor.Name
          Select Case changedProperty
            Case "TxPort", "RxPortList"
              ' e.NewIndex is the slot index, because slot list items are indexed by slot number.
              Refresh_Slot_Info(e.NewIndex)
          End Select
        End If
      Case Else
    End Select
  End Sub

  ''' <summary>
  ''' When a device's AppId changes, this updates the cached owner name of the first slot that
  ''' device transmits on, then repaints the device's Rx row (index + 2).
  ''' </summary>
  Private Sub myNIMVDCCapableDeviceListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
    Select Case e.ListChangedType
      Case System.ComponentModel.ListChangedType.ItemChanged
        If e.PropertyDescriptor IsNot Nothing Then
          If e.PropertyDescriptor.DisplayName = "AppId" Then
            ' Update the device table
            Dim VDCSlotNum As Integer = MIN_VDC_SLOT
            Do
              ' Compared by reference against each slot's TxDevice. Exit Do means a device
              ' transmitting on several slots updates only the first one.
              If myNIMVDCCapableDeviceListData.Item(e.NewIndex) Is myNIMVDCSerialSlotInfoListData.Item(VDCSlotNum).TxDevice Then
                VDCSlotInfoArray(VDCSlotNum).vdcSlotTxOwnerString = myNIMVDCCapableDeviceListData.Item(e.NewIndex).DeviceLabel()
                VDCDataGridView.InvalidateRow(VDCTXRowId.VDCTXRowDevice)
                Exit Do
              End If
              VDCSlotNum = VDCSlotNum + 1
            Loop While VDCSlotNum <= MAX_VDC_SLOT
            ' Update the Rx row
            VDCDataGridView.InvalidateRow(e.NewIndex + 2) ' "Account" for the tx rows
          End If
        End If
    End Select
  End Sub

#End Region

#Region " VDCDataGridView_CellValueNeeded "

  'A virtual DataGridView handles CellValueNeeded to supply values from
  'the associated datastore.

  Private Sub VDCDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles VDCDataGridView.CellValueNeeded

    Dim rxDeviceIndex As Integer

    ' Virtual mode: the grid stores no values. Column 0 gets titles or device labels, and the
    ' Source row gets the owner names drawn by PLAIN_TEXT. Other data cells get empty strings
    ' because CellPainting draws their content.
    Select Case e.RowIndex

      ' Show which VDC type is associated with a slot, and the device name that owns it.
      Case VDCTXRowId.VDCTXRowType
        If e.ColumnIndex = DEVICEID_GRIDCOLUMN Then
          e.Value = "VDC Type"
        Else
          If e.ColumnIndex > DEVICEID_GRIDCOLUMN AndAlso e.ColumnIndex <= MAXDATA_GRIDCOLUMN Then
            e.Value = String.Empty
          End If
        End If
      Case VDCTXRowId.VDCTXRowDevice ' Show the name of the Tx device
        If e.ColumnIndex = DEVICEID_GRIDCOLUMN Then
          e.Value = "VDC Source"
        Else
          If e.ColumnIndex > DEVICEID_GRIDCOLUMN AndAlso e.ColumnIndex <= MAXDATA_GRIDCOLUMN Then
            e.Value = VDCSlotInfoArray(e.ColumnIndex - MINDATA_GRIDCOLUMN).vdcSlotTxOwnerString
          End If
        End If
        '
      Case Else
        ' Get the device name based on the device index.
        ' These rows correspond to the device listening to each slot type.
        rxDeviceIndex = (e.RowIndex - 2)
        ' Guards against a row index outside the device list, for example rows left over from
        ' before a rebuild.
        If rxDeviceIndex >= 0 AndAlso rxDeviceIndex < myNIMVDCCapableDeviceListData.Count Then
          If e.ColumnIndex = DEVICEID_GRIDCOLUMN Then
            e.Value = myNIMVDCCapableDeviceListData.Item(rxDeviceIndex).DeviceLabel
          Else
            If e.ColumnIndex > 0 AndAlso e.ColumnIndex <= MAXDATA_GRIDCOLUMN Then
              e.Value = String.Empty
            End If
          End If
        End If
    End Select
  End Sub

#End Region

#Region "Form manipulation "

  ''' <summary>
  ''' Closing this way goes through OnFormClosing, where the list handlers are detached.
  ''' </summary>
  Private Sub VDCCloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VDCCloseWindowToolStripMenuItem.Click
    Me.Close()
  End Sub

#End Region

End Class
