Partial Public Class FirmwareUpdateChildForm
    Inherits System.Windows.Forms.Form
    Implements IPrintDocEventHandler

#Region "Constructor"
    ''' <summary>
    ''' Builds the controls, takes the shared network manager object from the MDI parent, binds the
    ''' grid to its code-update device list, and records itself as the singleton instance.
    ''' Constructing the form directly therefore also replaces the instance that FormReference
    ''' returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'NIM/NMI
        nimNmi = IxsaBexMDIParent.NMI
        ' OnLoad sets the same directory again, so each load starts from the default update
        ' directory even if it was changed after construction.
        nimNmi.CodeUpdateUpdDirPath = IxsaBexConstants.DefaultCodeUpdateDirectory

        ' The Available column holds text, so clicking its header does not sort it directly.
        ' CellContentClick sorts by updateFirmwareFileColumn instead.
        firmwareUpdateAvailableColumn.ValueType = GetType(String)

        'Data Binding
        '   - to Network Manager
        NetworkManagerInterfaceBindingSource.DataSource = nimNmi

        '   - to device list
        nimDevList = nimNmi.CodeUpdateDeviceList
        ' The handlers below index nimDevList with the grid's row index, so they rely on grid rows
        ' lining up with list positions.
        NMIDeviceListBindingSource.DataSource = nimDevList

        ' Appends the minimum version formatted with two decimals: 5.1F becomes "5.10". The
        ' current culture is used, so some locales show "5,10".
        _MinVersionLabel.Text &= 5.1F.ToString("F2")

        'Code Updater
        myInstance = Me

        'Diagnostics only features
        If IxsaBexMDIParentUtil.IsDiagnosticsEnabled() = True Then
            ' The auto-updater menu item and the extra PropertyChanged handler exist only when
            ' diagnostics are enabled. In that mode nimNmi ends up with two PropertyChanged
            ' handlers from this form, this one and the one added in OnLoad.
            LaunchAutoUpdaterToolStripMenuItem.Enabled = True
            LaunchAutoUpdaterToolStripMenuItem.Visible = True
            AddHandler nimNmi.PropertyChanged, AddressOf nimNMI_PropertyChanged
        End If

    End Sub
#End Region

#Region "Properties"
    ' Auto-updater test setting variables.
    Public updatedDeviceLocationLabel As String = ""
    ''' <summary>
    ''' Public state for the auto-updater test run. It is readable and writable from outside the
    ''' form.
    ''' </summary>
    Public goOffline As Boolean = False
    Public isAutoUpdaterTestRunning As Boolean = False
    Public autoUpdaterRestartDelaySecRemaining As Integer = 0
    Public autoUpdaterSuccessfulIterationCt As Integer = 0

    ''' <summary>
    ''' Range of available major revisions, with the lowest value, the highest value and a count.
    ''' </summary>
    Public minMajorRevAvailable As Integer = 0
    Public maxMajorRevAvailable As Integer = 0
    Public majorRevAvailableCt As Integer = 0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds six flags, indices 0 to 5.
    ''' </summary>
    Public isMajorRevAvailableArray(MAX_MAJOR_REV) As Boolean

    ''' <summary>
    ''' Starts at 1, while the row count below starts at 0.
    ''' </summary>
    Public firmwareUpdatePageCntInt As Integer = 1

    Public firmwareUpdateRowCountInt As Integer = 0


#End Region

    ''' <summary>
    ''' Backing field for FormReference. The constructor also assigns it.
    ''' </summary>
    Private Shared myInstance As FirmwareUpdateChildForm = Nothing
    ''' <summary>Enable implementation as a Singleton.</summary>
    Public Shared ReadOnly Property FormReference() As FirmwareUpdateChildForm
        Get
            ' A closed form is disposed and cannot be shown again, so a disposed instance is
            ' replaced by a new one. The same happens when no instance exists yet.
            If myInstance Is Nothing OrElse myInstance.IsDisposed Then
                myInstance = New FirmwareUpdateChildForm()
            End If
            Return myInstance
        End Get
    End Property

#Region "Methods"

    ''' <summary>
    ''' Code to run when form opens and loads.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        'Refresh
        nimNmi.CodeUpdateUpdDirPath = IxsaBexConstants.DefaultCodeUpdateDirectory

        ' Populate firmware update file and firmware update tooltip data
        populateDgvAvailableVersions()

        ' Runs after the grid data has been populated, so it works on the current device list.
        ResetUpdateButtonMenuItemStatus()

        'NMI property change event handler
        AddHandler nimNmi.PropertyChanged, AddressOf DeviceUpdate_RefreshUIFeatures

        ' Handle devList collectionChanged event
        AddHandler nimDevList.ListChanged, AddressOf firmwareNIMDeviceListData_ListChanged

        ' The base OnLoad raises the Load event. Calling it last means Load subscribers see the
        ' populated data and the registered handlers.
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' Toggles a device's selection by writing UpdateFirmwareFlag on the device object rather than
    ''' on the cell. The check box then follows through data binding.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellClick(ByVal sender As Object, e As DataGridViewCellEventArgs) Handles firmwareUpdateDataGridView.CellClick


        ' Header clicks give a negative row index, so make sure it's a valid index
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = Me.firmwareUpdateSelectColumn.Index Then
            ' The current check state. The requested state is its negation.
            Dim cellValue As Boolean = CType(Me.firmwareUpdateDataGridView(e.ColumnIndex, e.RowIndex).Value, Boolean)

            ' Sanity checks to see if device is qualified to be toggled, update the device as needed
            If validateSelectedForUpdate(e.RowIndex, Not cellValue) Then
                ' Example: the cell shows False, so validateSelectedForUpdate(row, True) is asked.
                ' Only if it returns True does the flag become True. A rejected toggle leaves both
                ' the flag and the cell unchanged.
                nimDevList(e.RowIndex).UpdateFirmwareFlag = Not cellValue
            End If

        End If

    End Sub

    ''' <summary>
    ''' A header click gives a negative row index. Here it drives sorting of the Available column,
    ''' using the file column's values as the key.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles firmwareUpdateDataGridView.CellContentClick

        'Check for Available column sorting
        If e.RowIndex < 0 AndAlso e.ColumnIndex = firmwareUpdateAvailableColumn.Index Then

            ' The first click, when the grid is sorted by anything else, always sorts ascending.
            ' Sorted and the sort glyph are set on the Available column so its header shows the
            ' arrow, even though the grid is sorted by updateFirmwareFileColumn.
            If firmwareUpdateDataGridView.SortedColumn IsNot updateFirmwareFileColumn Then
                Me.firmwareUpdateDataGridView.Sort(updateFirmwareFileColumn, System.ComponentModel.ListSortDirection.Ascending)
                firmwareUpdateAvailableColumn.Sorted = True
                Me.firmwareUpdateAvailableColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                ' When already sorted by the file column, the direction flips. Ascending becomes
                ' descending, and any other order becomes ascending.
                If firmwareUpdateDataGridView.SortOrder = SortOrder.Ascending Then
                    Me.firmwareUpdateDataGridView.Sort(updateFirmwareFileColumn, System.ComponentModel.ListSortDirection.Descending)
                    firmwareUpdateAvailableColumn.Sorted = True
                    Me.firmwareUpdateAvailableColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending
                Else
                    Me.firmwareUpdateDataGridView.Sort(updateFirmwareFileColumn, System.ComponentModel.ListSortDirection.Ascending)
                    firmwareUpdateAvailableColumn.Sorted = True
                    Me.firmwareUpdateAvailableColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds multi-line tooltips for the current-firmware and available-firmware columns. Other
    ''' columns get no tooltip text.
    ''' </summary>
    Private Sub firmwareUpdateDataGridView_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) _
         Handles firmwareUpdateDataGridView.CellToolTipTextNeeded

        'Few index checks to handle possible out of range exceptions
        If e.RowIndex < 0 Then
            ' Header rows have negative indices.
            Exit Sub
        End If

        ' The index must be valid for both the grid and nimDevList, because the text is read from
        ' the list by the same index.
        If e.RowIndex >= firmwareUpdateDataGridView.RowCount Then
            Exit Sub
        End If

        If e.RowIndex >= nimDevList.Count Then
            Exit Sub
        End If


        ' Column indexes are compared at run time, so the case values follow the columns' current
        ' Index values.
        Select Case e.ColumnIndex
            Case firmwareUpdateCurrentFirmwareVersionColumn.Index
                If True Then
                    Dim appRev As String = nimDevList(e.RowIndex).AppFirmwareRev
                    Dim appCrc As String = nimDevList(e.RowIndex).AppFirmwareCRC
                    Dim bootRev As String = nimDevList(e.RowIndex).BootFirmwareRev
                    Dim bootCrc As String = nimDevList(e.RowIndex).BootFirmwareCRC
                    ' Chip indices 0 to 4 are shown as "Chip 1" to "Chip 5". A value of "n/a"
                    ' marks a chip whose line is left out.
                    Dim chipRev0 As String = nimDevList(e.RowIndex).ChipFirmwareRev(0)
                    Dim chipRev1 As String = nimDevList(e.RowIndex).ChipFirmwareRev(1)
                    Dim chipRev2 As String = nimDevList(e.RowIndex).ChipFirmwareRev(2)
                    Dim chipRev3 As String = nimDevList(e.RowIndex).ChipFirmwareRev(3)
                    Dim chipRev4 As String = nimDevList(e.RowIndex).ChipFirmwareRev(4)
                    Dim firmware As String = "Firmware: "

                    ' Example: appRev "2.05" and appCrc "1A2B" give "Firmware: 2.05-1A2B". When
                    ' appRev is "n/a", the CRC is dropped and the line reads "Firmware: n/a".
                    If Not appRev = "n/a" Then
                        firmware &= appRev & "-" & appCrc
                    Else
                        firmware &= "n/a"
                    End If

                    ' The boot line is always added, with no "n/a" check, unlike the firmware and
                    ' chip lines.
                    firmware &= vbNewLine & "Boot: " & bootRev & "-" & bootCrc

                    If Not chipRev0 = "n/a" Then
                        firmware &= vbNewLine & "Chip 1: " & chipRev0
                    End If

                    If Not chipRev1 = "n/a" Then
                        firmware &= vbNewLine & "Chip 2: " & chipRev1
                    End If

                    If Not chipRev2 = "n/a" Then
                        firmware &= vbNewLine & "Chip 3: " & chipRev2
                    End If

                    If Not chipRev3 = "n/a" Then
                        firmware &= vbNewLine & "Chip 4: " & chipRev3
                    End If

                    If Not chipRev4 = "n/a" Then
                        firmware &= vbNewLine & "Chip 5: " & chipRev4
                    End If

                    e.ToolTipText = firmware
                End If
            Case firmwareUpdateAvailableColumn.Index
                If True Then
                    ' The available firmware comes from the device's update file rather than from
                    ' the device itself.
                    Dim updFileInfo As Pro64ANetUtil.UpdFileInfo = nimDevList(e.RowIndex).UpdateFirmwareFile

                    'If there is no valid update file do NOT show tooltip
                    If updFileInfo Is Nothing OrElse Not updFileInfo.IsFileValid Then
                        ' ToolTipText stays unset, so no tooltip appears for a device without a
                        ' valid update file.
                        Exit Sub
                    End If


                    ' Versions are read for all five images, but only present ones are shown
                    ' below. The available tooltip has no boot line.
                    Dim appRev As String = updFileInfo.SwVersion, appCrc As String = updFileInfo.SwCrc,
                        chipRev0 As String = updFileInfo.GetImageVersion(0), chipRev1 As String = updFileInfo.GetImageVersion(1),
                        chipRev2 As String = updFileInfo.GetImageVersion(2), chipRev3 As String = updFileInfo.GetImageVersion(3),
                        chipRev4 As String = updFileInfo.GetImageVersion(4)

                    Dim firmware As String = "Firmware: " & appRev & "-" & appCrc

                    ' Image presence is tested with IsImagePresent here, where the
                    ' current-firmware case checks for "n/a" instead.
                    If updFileInfo.IsImagePresent(0) Then
                        firmware &= vbNewLine & "Chip 1: " & chipRev0
                    End If

                    If updFileInfo.IsImagePresent(1) Then
                        firmware &= vbNewLine & "Chip 2: " & chipRev1
                    End If

                    If updFileInfo.IsImagePresent(2) Then
                        firmware &= vbNewLine & "Chip 3: " & chipRev2
                    End If

                    If updFileInfo.IsImagePresent(3) Then
                        firmware &= vbNewLine & "Chip 4: " & chipRev3
                    End If

                    If updFileInfo.IsImagePresent(4) Then
                        firmware &= vbNewLine & "Chip 5: " & chipRev4
                    End If

                    ' Example: a file with version "3.00", CRC "FF01", and only image 0 present
                    ' gives "Firmware: 3.00-FF01", then a new line with "Chip 1:" and that image's
                    ' version.
                    e.ToolTipText = firmware
                End If
        End Select


    End Sub
#End Region

End Class
