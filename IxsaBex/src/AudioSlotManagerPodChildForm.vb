Imports System.ComponentModel
Imports IxsaBex.NetworkManagerCatchHandlerUtil
Imports Pro64_A_Net_File_IO
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports IxsaBex.IxsaBexConstants
Imports IxsaBex.IxsaBexMDIChildFormsUtil

''' <summary>
''' Window with three virtual-mode grids that read straight from the shared network interface: the
''' 64-row slot grid, plus the input and output channel grids of whichever slot is displayed. Cell
''' values come from CellValueNeeded handlers and are reshaped by CellFormatting; edits go back
''' through CellValuePushed. ListChanged events from the slot list and from each slot's channel
''' lists trigger repaints or a rebuild through selectAudioSlot. The key and focus handlers give the
''' three grids one shared tab cycle.
''' </summary>
Public Class AudioSlotManagerPodChildForm


    '*** UI Setup Variables ***
    Private _NMI As NetworkManagerInterface

    ''' <summary>
    ''' Index into _NMI.AudioSlotList of the slot whose channels are shown. selectAudioSlot sets it
    ''' to -1 while it resizes the channel grids, and every handler that reads the channel lists
    ''' skips its lookup while it is -1. It starts at 0, matching the slot selected in OnLoad.
    ''' </summary>
    Private _DisplayedSlotId As Integer = 0


    ''' <summary>
    ''' setupView(False) runs before OnLoad, so every window starts in the slots-and-routing layout.
    ''' AudioSlotManagerChild_SetupOverviewParamFromProjectFile can switch it afterwards. setupView
    ''' touches only controls, so it is fine that _NMI is not set yet.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        setupView(False)

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' _NMI is taken from the MDI parent only here, not in the constructor, so all grid and
        ' list handlers depend on OnLoad having run first.
        _NMI = IxsaBexMDIParent.NMI

        '** Data Grid View setup **
        Me._AudioSlotOwnerListDataGridView.Rows.Add(64)
        ' The slot grid is in virtual mode with a fixed 64 rows, so rows are never rebuilt. Row n
        ' always reads _NMI.AudioSlotList item n, and any whole-list change only needs a repaint.
        AddHandler _NMI.AudioSlotList.ListChanged, AddressOf audioSlotList_ListChanged
        ' Every slot's input and output lists get the same pair of handlers, so a change in any of
        ' the 64 slots reaches them. The handlers compare the sender to decide whether it is the
        ' displayed slot. The loop needs AudioSlotList to hold at least 64 items.
        For s = 0 To 63
            AddHandler _NMI.AudioSlotList(s).InputChannelList.ListChanged, AddressOf possibleInputChanList_ListChanged
            AddHandler _NMI.AudioSlotList(s).OutputChannelList.ListChanged, AddressOf possibleOutputChanList_ListChanged
        Next
        ' A synthetic Reset runs the full-refresh path once: the slot grid is invalidated, and
        ' selectAudioSlot(0) sizes the channel grids and sets the header labels before the window
        ' is shown.
        audioSlotList_ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, -1))

        '** This sets the little "selection highlight" on the first cell, meaning that when you tab
        '** into the data grid from elsewhere, it knows which cell to select.
        _AudioSlotOwnerListDataGridView.Select()
        ' Clearing the current cell first makes the next line a real change from no cell to row 0.
        ' The grid then goes through its row-enter path for row 0, which reaches selectAudioSlot
        ' via RowEnter.
        _AudioSlotOwnerListDataGridView.CurrentCell = Nothing
        _AudioSlotOwnerListDataGridView.CurrentCell = _AudioSlotOwnerListDataGridView.Item(AudioSlotColumn.Index, 0)

        ' The base call comes last, so Load event subscribers see grids that are already filled
        ' and subscribed.
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Closing is allowed only when the user closes the window. Only on that path are the 65
    ''' ListChanged subscriptions made in OnLoad removed. Removal must match OnLoad exactly: the
    ''' same 64 slots and the same handler addresses.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)

        If e.CloseReason = CloseReason.UserClosing Then
            RemoveHandler _NMI.AudioSlotList.ListChanged, AddressOf audioSlotList_ListChanged
            For s = 0 To 63
                RemoveHandler _NMI.AudioSlotList(s).InputChannelList.ListChanged, AddressOf possibleInputChanList_ListChanged
                RemoveHandler _NMI.AudioSlotList(s).OutputChannelList.ListChanged, AddressOf possibleOutputChanList_ListChanged
            Next
        Else
            ' Every other close reason is cancelled, so the form stays open and keeps its
            ' subscriptions. The base call below therefore sees e.Cancel already True.
            e.Cancel = True
        End If

        ' The base is called after the decision, so FormClosing subscribers observe the Cancel
        ' value set above.
        MyBase.OnFormClosing(e)

    End Sub

    ' Refreshes the slot grid when slots in the NMI audio slot list change.
    Private Sub audioSlotList_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)

        ' Reset covers bulk changes, so the whole grid is repainted. Repainting re-runs
        ' CellValueNeeded for every visible row, because the fixed 64 rows stay put.
        If e.ListChangedType = ListChangedType.Reset Then
            ' There are multiple items changing in the list (possible slot additions or removals), so update the whole grid's data from the slotList again.
            _AudioSlotOwnerListDataGridView.Invalidate()
            ' Reselecting the displayed slot also re-sizes the channel grids in case that slot's
            ' lists changed in the same bulk update. If _DisplayedSlotId is -1 at this point,
            ' selectAudioSlot(-1) only sets both labels to "--".
            selectAudioSlot(_DisplayedSlotId)

        ElseIf e.NewIndex >= 0 And e.NewIndex < _AudioSlotOwnerListDataGridView.RowCount Then
            ' There's a very small change to the list, so update only the specific reference of the grid.
            _AudioSlotOwnerListDataGridView.InvalidateRow(e.NewIndex)

        End If

    End Sub

    ''' <summary>
    ''' Lists from all 64 slots are routed here. The sender identity check drops events from any
    ''' slot that is not displayed. The -1 guard skips events raised while selectAudioSlot is
    ''' rebuilding rows.
    ''' </summary>
    Private Sub possibleInputChanList_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)

        ' If the possible slot input list displayed changed
        If _DisplayedSlotId > -1 AndAlso _DisplayedSlotId < 64 AndAlso sender Is _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList Then
            ' Added, deleted and reset events change the list's count, and the row count of a
            ' virtual grid must match it. So the whole slot is reselected, which clears and
            ' re-adds rows when the counts differ.
            If e.ListChangedType = ListChangedType.ItemAdded Then
                selectAudioSlot(_DisplayedSlotId)
            ElseIf e.ListChangedType = ListChangedType.ItemDeleted Then
                selectAudioSlot(_DisplayedSlotId)
            ElseIf e.ListChangedType = ListChangedType.Reset Then
                selectAudioSlot(_DisplayedSlotId)

            ElseIf e.NewIndex >= 0 And e.NewIndex < _PossibleInputChansDataGridView.RowCount Then
                ' Other changes keep the count, so only the affected row is repainted, provided
                ' its index is inside the grid.
                _PossibleInputChansDataGridView.InvalidateRow(e.NewIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the input handler for the displayed slot's output list. Count changes rebuild the
    ''' rows through selectAudioSlot, and in-place changes repaint one row of the output grid.
    ''' </summary>
    Private Sub possibleOutputChanList_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        ' Still has the generic parameters in case some other list is hooked up to it. Did this because this is the pattern shown in the MSDN documentation on ListChanged 
        ' (basically doesn't check for anything but list changes).

        ' If the possible slot output list displayed changed
        If _DisplayedSlotId > -1 AndAlso _DisplayedSlotId < 64 AndAlso sender Is _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList Then
            If e.ListChangedType = ListChangedType.ItemAdded Then
                selectAudioSlot(_DisplayedSlotId)
            ElseIf e.ListChangedType = ListChangedType.ItemDeleted Then
                selectAudioSlot(_DisplayedSlotId)
            ElseIf e.ListChangedType = ListChangedType.Reset Then
                selectAudioSlot(_DisplayedSlotId)

            ElseIf e.NewIndex >= 0 And e.NewIndex < _PossibleOutputChansDataGridView.RowCount Then
                ' In-place output changes repaint one row, and only when NewIndex is within the
                ' current row count.
                _PossibleOutputChansDataGridView.InvalidateRow(e.NewIndex)
            End If
        End If

    End Sub

    Private Sub CloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseWindowToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every row entered in the slot grid becomes the displayed slot, whether by click, arrow key
    ''' or a programmatic CurrentCell change. This is how OnLoad's row 0 selection fills the channel
    ''' grids.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles _AudioSlotOwnerListDataGridView.RowEnter

        selectAudioSlot(e.RowIndex)

    End Sub

    ''' <summary>
    ''' Makes slot the displayed slot and brings both channel grids' row counts in line with its
    ''' lists. It serves row entry, list-change events and Reset refreshes. A negative slot only
    ''' resets the labels to "--". Otherwise slot must be a valid index into AudioSlotList.
    ''' </summary>
    Private Sub selectAudioSlot(ByVal slot As Integer)

        If slot > -1 Then

            ' save the current slot to a temporary variable
            Dim selectedSlot As Integer = slot


            '=== If the audio slot selected has changed ===
            ' Set the currently displayed slot to -1, this tells the datagridview CellValueNeeded code and possible input/output list changed code to ignore lookups because the
            ' row count is about to change.
            _DisplayedSlotId = -1

            ' Update the possible input and output slot data grids' row counts:
            '   If the row count for the possible slot input or output grid is correct, then invalidate the grid, otherwise, clear the possible input or output data grids' rows, 
            '   then set the row counts count again
            If _NMI.AudioSlotList.Item(selectedSlot).InputChannelList.Count <> _PossibleInputChansDataGridView.RowCount Then
                ' An open editor is detached and the edit cancelled before rows are cleared, so no
                ' pending text is pushed into a row that is about to disappear.
                If Not _PossibleInputChansDataGridView.EditingControl Is Nothing Then
                    _PossibleInputChansDataGridView.CurrentCell.DetachEditingControl()
                    _PossibleInputChansDataGridView.CancelEdit()
                End If

                ' The current cell is dropped before Rows.Clear, so the grid has no current row to
                ' validate or leave while its rows are removed.
                _PossibleInputChansDataGridView.CurrentCell = Nothing
                _PossibleInputChansDataGridView.Rows.Clear()
                ' Rows.Add(count) rejects a count below 1, so an empty list just leaves the grid
                ' cleared. Example: the grid has 5 rows and the new slot has 3 inputs, so the
                ' counts differ, the grid is cleared and 3 rows are added.
                If _NMI.AudioSlotList.Item(selectedSlot).InputChannelList.Count > 0 Then
                    _PossibleInputChansDataGridView.Rows.Add(_NMI.AudioSlotList.Item(selectedSlot).InputChannelList.Count)

                End If
            Else
                ' With equal counts the existing rows are kept and only repainted. CellValueNeeded
                ' then supplies the new slot's values once _DisplayedSlotId is restored below.
                _PossibleInputChansDataGridView.Invalidate()

            End If

            ' The same count check and rebuild for the output grid and the slot's
            ' OutputChannelList.
            If _NMI.AudioSlotList.Item(selectedSlot).OutputChannelList.Count <> _PossibleOutputChansDataGridView.RowCount Then
                If Not _PossibleOutputChansDataGridView.EditingControl Is Nothing Then
                    _PossibleOutputChansDataGridView.CurrentCell.DetachEditingControl()
                    _PossibleOutputChansDataGridView.CancelEdit()
                End If

                _PossibleOutputChansDataGridView.CurrentCell = Nothing
                _PossibleOutputChansDataGridView.Rows.Clear()
                If _NMI.AudioSlotList.Item(selectedSlot).OutputChannelList.Count > 0 Then
                    _PossibleOutputChansDataGridView.Rows.Add(_NMI.AudioSlotList.Item(selectedSlot).OutputChannelList.Count)
                End If
            Else
                _PossibleOutputChansDataGridView.Invalidate()
            End If

            ' Unlock the display slot variable (The input and output grids will now respond to the CellChangeValueNeeded)
            _DisplayedSlotId = selectedSlot

            ' set the labels to the appropriate header text for the selected slot
            Dim slotText = FormatSlotId(_DisplayedSlotId).ToString

            ' The header shows the list index plus one. Index 4 becomes "Inputs Assigned to Slot
            ' 5", and index 64 or more gives an empty number, because FormatSlotId returns ""
            ' there.
            lineInputsWideTableLabel.Text = "Inputs Assigned to Slot " + slotText
            outputsTableLabel.Text = "Outputs Using Slot " + slotText

            ' Clearing both current cells leaves the channel grids without a highlighted cell
            ' until the user enters them. The Enter handlers below follow the same rule.
            _PossibleInputChansDataGridView.CurrentCell = Nothing
            _PossibleOutputChansDataGridView.CurrentCell = Nothing

        Else
            ' Reached only for a negative slot. The labels show "--", and _DisplayedSlotId and
            ' both channel grids are left as they were.
            Dim noSlotSelected As String = "--"
            lineInputsWideTableLabel.Text = "Inputs Assigned to Slot " + noSlotSelected
            outputsTableLabel.Text = "Outputs Using Slot " + noSlotSelected

        End If

    End Sub

    ''' <summary>
    ''' Turns the raw values supplied by CellValueNeeded into display text. The channel column
    ''' receives SourceChannelId and the slot column receives the slot's Id.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles _AudioSlotOwnerListDataGridView.CellFormatting

        ' A SourceChannelId below 64 is replaced by the source channel's IdText. Any value of 64
        ' or more is shown blank, and SourceChannel is then not read at all.
        If e.ColumnIndex = SourceChanIdColumn.Index Then
            'show the source channel id in the selected slot row if it's below 64. 
            If _NMI.AudioSlotList(e.RowIndex).SourceChannelId < 64 Then
                e.Value = _NMI.AudioSlotList(e.RowIndex).SourceChannel.IdText
            Else
                e.Value = ""

            End If

        ElseIf e.ColumnIndex = AudioSlotColumn.Index Then
            ' The slot column's raw Id is shown one-based: Id 0 displays 1, Id 63 displays 64, and
            ' Id 64 or more displays an empty cell.
            e.Value = FormatSlotId(e.Value)

        End If

    End Sub

    ''' <summary>
    ''' Replaces the raw channel Id from CellValueNeeded with the channel's IdText for display. This
    ''' is skipped while selectAudioSlot holds _DisplayedSlotId at -1.
    ''' </summary>
    Private Sub _PossibleInputChansDataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles _PossibleInputChansDataGridView.CellFormatting

        Dim cellStr As String

        If (_DisplayedSlotId > -1) Then
            ' => no other columns need formatting

            ' || NMI implements the ability to say outputs don't need unique ids in the same way that inputs do (last # for channels doesn't change), 
            ' || so not worrying about whether the channel names are GUI valid.
            If e.ColumnIndex = PotentialInputChanIdColumn.Index Then
                ' A Nothing IdText becomes an empty string, so the cell shows blank rather than
                ' the raw Id.
                cellStr = _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).IdText
                If (Not cellStr Is Nothing) Then
                    e.Value = cellStr
                Else
                    e.Value = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The same Id-to-IdText substitution for the output grid. All its other columns show
    ''' CellValueNeeded values unchanged.
    ''' </summary>
    Private Sub _PossibleOutputChansDataGridView_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles _PossibleOutputChansDataGridView.CellFormatting

        Dim cellStr As String

        If (_DisplayedSlotId > -1) Then
            ' => no other columns need formatting, it's all readonly...
            If e.ColumnIndex = PotentialOutputChanIdColumn.Index Then

                cellStr = _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).IdText
                If (Not cellStr Is Nothing) Then
                    e.Value = cellStr
                Else
                    e.Value = ""
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Converts a zero-based slot index or Id into the one-based number shown to users. It returns
    ''' an Integer for values below 64 and "" otherwise, so callers must accept either type: 0 gives
    ''' 1, 63 gives 64, and 70 gives "".
    ''' </summary>
    Private Function FormatSlotId(ByVal val As Object) As Object
        Dim CurrSlotId As Integer = CInt(val)

        If CurrSlotId < 64 Then
            Return CurrSlotId + 1
        Else
            ' Beyond 64 is not something that needs a name.
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Double-clicking a slot row opens its source device. Header clicks arrive with RowIndex -1
    ''' and are ignored by the bounds check.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles _AudioSlotOwnerListDataGridView.CellDoubleClick
        If e.RowIndex >= 0 AndAlso e.RowIndex < _NMI.AudioSlotList.Count Then
            OpenDeviceWindow(_NMI.AudioSlotList.Item(e.RowIndex).SourceDevice)
        End If
    End Sub

    ''' <summary>
    ''' All four bounds are checked before indexing, so a double-click during a rebuild
    ''' (_DisplayedSlotId -1) or on a header does nothing. Otherwise it opens the device owning that
    ''' input channel.
    ''' </summary>
    Private Sub _PossibleInputChansDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles _PossibleInputChansDataGridView.CellDoubleClick
        If e.RowIndex >= 0 AndAlso _DisplayedSlotId < _NMI.AudioSlotList.Count AndAlso _DisplayedSlotId > -1 AndAlso e.RowIndex < _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Count Then
            OpenDeviceWindow(_NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).AssociatedDevice)
        End If
    End Sub

    ''' <summary>
    ''' The same guarded lookup for the output grid, opening the device that owns the output
    ''' channel.
    ''' </summary>
    Private Sub _PossibleOutputChansDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles _PossibleOutputChansDataGridView.CellDoubleClick
        If e.RowIndex >= 0 AndAlso _DisplayedSlotId < _NMI.AudioSlotList.Count AndAlso _DisplayedSlotId > -1 AndAlso e.RowIndex < _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Count Then
            OpenDeviceWindow(_NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).AssociatedDevice)
        End If
    End Sub

    ''' <summary>
    ''' Shared entry point for double-click and Enter. Any exception from opening the details window
    ''' is posted to the catch handler instead of propagating into the grid event.
    ''' </summary>
    Private Sub OpenDeviceWindow(ByRef dev As NMIDevice)
        Try
            ' A missing device, or one whose UniqueId is Guid.Empty, is ignored. This covers slots
            ' with no source device.
            If Not dev Is Nothing AndAlso dev.UniqueId <> Guid.Empty Then
                ' Only the input grid can hold an open text editor, because its name column is the
                ' only editable text column. That editor is detached before focus moves to the new
                ' window.
                If Not _PossibleInputChansDataGridView.EditingControl Is Nothing Then
                    ' Get rid of any text-box control (ex) if this clicking triggers a Shift-TAB, then all of the keyboard shortcuts set up screw up the system.
                    _PossibleInputChansDataGridView.CurrentCell.DetachEditingControl()
                End If

                IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(_NMI, dev)
            End If

        Catch expt As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, expt)

        End Try

    End Sub


    ' These datagridview CellValueNeeded events are simple events that help give the grid the value(s) of the cells given the needed index address received from the 
    ' T.Value argument (so this is easy). For this project and the purposes of this grid, we only need to update the values when it's not being edited (like we have to by
    ' the keyboard in a moment's notice when the user starts hitting a number key and such) and when a cellGrid Cell is selected to be edited (aka, become the "CurrentCell") 
    ' or when you hit tab, I believe).
    Private Sub _AudioSlotOwnerListDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _AudioSlotOwnerListDataGridView.CellValueNeeded

        ' Each cell of the 64 fixed rows is read straight from the slot list by row index. The row
        ' check keeps a shorter list from throwing, and any other exception is posted instead of
        ' breaking painting.
        Try
            ' Raw values only: the slot column gets Id and the channel column gets
            ' SourceChannelId. CellFormatting turns them into the displayed text.
            If e.RowIndex < _NMI.AudioSlotList.Count Then
                Select Case e.ColumnIndex
                    Case AudioSlotColumn.Index
                        e.Value = _NMI.AudioSlotList.Item(e.RowIndex).Id

                    Case SourceDeviceColumn.Index
                        e.Value = _NMI.AudioSlotList.Item(e.RowIndex).SourceDevice

                    Case SourceChanIdColumn.Index
                        e.Value = _NMI.AudioSlotList.Item(e.RowIndex).SourceChannelId

                    Case SourceChanNameColumn.Index
                        e.Value = _NMI.AudioSlotList.Item(e.RowIndex).SourceChannelLabel

                End Select
            End If

        Catch excp As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, excp)

        End Try

    End Sub

    Private Sub _PossibleInputChansDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _PossibleInputChansDataGridView.CellValueNeeded

        Try
            ' Both checks on _DisplayedSlotId must pass, because it is -1 while the grid's rows
            ' are being rebuilt. The row check guards against a list that shrank before the row
            ' count was fixed.
            If _DisplayedSlotId > -1 Then
                If _DisplayedSlotId < _NMI.AudioSlotList.Count Then
                    If (e.RowIndex < _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Count) Then
                        Select Case e.ColumnIndex
                            Case PotentialInputDeviceColumn.Index
                                e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).AssociatedDevice

                            Case PotentialInputChanIdColumn.Index
                                e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).Id

                            Case PotentialInputChanActiveColumn.Index
                                e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).ActiveFlag

                            Case PotentialInputChanNameColumn.Index
                                e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).Label

                        End Select
                    End If
                End If
            End If


        Catch excp As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, excp)

        End Try

    End Sub

    ''' <summary>
    ''' Writes user edits back to the displayed slot's input channel. The -1 guard drops pushes that
    ''' arrive while a rebuild is under way.
    ''' </summary>
    Private Sub _PossibleInputChansDataGridView_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _PossibleInputChansDataGridView.CellValuePushed
        If e.RowIndex >= 0 AndAlso _DisplayedSlotId > -1 AndAlso _DisplayedSlotId < _NMI.AudioSlotList.Count Then
            Try
                Select Case e.ColumnIndex
                    Case PotentialInputChanNameColumn.Index
                        ' currently dynamic channels are not nec required to be in order, so when you change the dynamic channel name,
                        If Not e.Value Is Nothing Then
                            ' The edit box is limited to 16 characters by the column's
                            ' MaxInputLength. A Nothing value, such as a cleared cell, is stored
                            ' as an empty label.
                            _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).Label = e.Value.ToString()
                        Else
                            _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).Label = ""
                        End If

                    Case PotentialInputChanActiveColumn.Index
                        ' The pushed value is not used. ActiveFlag is inverted from its stored
                        ' state, so every push on this column flips the channel once: True becomes
                        ' False, False becomes True.
                        _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).ActiveFlag = Not _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Item(e.RowIndex).ActiveFlag
                End Select


            Catch excp As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, excp)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' The same guarded read as the input grid, but with three columns. Output channels have no
    ''' editable name here.
    ''' </summary>
    Private Sub _PossibleOutputChansDataGridView_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _PossibleOutputChansDataGridView.CellValueNeeded

        Try

            If _DisplayedSlotId > -1 AndAlso _DisplayedSlotId < _NMI.AudioSlotList.Count Then
                If e.RowIndex < _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Count Then
                    Select Case e.ColumnIndex
                        Case PotentialOutputDeviceColumn.Index
                            e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).AssociatedDevice

                        Case PotentialOutputChanIdColumn.Index
                            e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).Id

                        Case PotentialOutputChanActiveColumn.Index
                            e.Value = _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).ActiveFlag
                    End Select
                End If
            End If

        Catch excp As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, excp)

        End Try

    End Sub


    Private Sub _PossibleOutputChansDataGridView_CellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles _PossibleOutputChansDataGridView.CellValuePushed
        If e.RowIndex >= 0 AndAlso _DisplayedSlotId > -1 AndAlso _DisplayedSlotId < _NMI.AudioSlotList.Count Then
            Try

                Select Case e.ColumnIndex
                    Case PotentialOutputChanActiveColumn.Index
                        ' Active is the only writable output column. As for inputs, each push
                        ' inverts the stored ActiveFlag rather than copying e.Value.
                        _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).ActiveFlag = Not _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Item(e.RowIndex).ActiveFlag
                End Select


            Catch excp As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, excp)

            End Try
        End If
    End Sub


#Region "CellPainting Code"
    Private Sub _AudioSlotOwnerListDataGridView_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles _AudioSlotOwnerListDataGridView.CellPainting

    End Sub

    Private Sub _PossibleOutputChansDataGridView_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles _PossibleOutputChansDataGridView.CellPainting

    End Sub

    Private Sub _PossibleInputChansDataGridView_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles _PossibleInputChansDataGridView.CellPainting

    End Sub
#End Region

    ' ** View Conventions: "Slot Assignments" - Shows the current list of audio slots with their corresponding Source devices.
    '                      "Slots and Routing" - Shows which audio slots are assigned to which devices.
    ' Turns off and on either the slot assignment list, the line inputs (and name) data grid view, or the output slot users list for views.
    Private Sub setupView(ByVal overview As Boolean)

        ' Line Inputs Data Grid View and Possible Output Channels Grid View are only visible in the view for slots and routing
        _slotAssignmentsPanel.Visible = True ' Slots are visible at all times

        ' True gives the slot-assignments-only layout and False adds the routing panel. The slot
        ' panel is shown in both layouts, and the two menu checks always mirror the chosen layout.
        If overview Then
            ' *** View in "overview" mode ***
            _PossibleInputChansDataGridView.CancelEdit()
            ' Edits in both channel grids are cancelled before their panel is hidden, so no
            ' half-typed name is pushed later from a grid the user cannot see.
            _PossibleOutputChansDataGridView.CancelEdit()

            ' With no current cell, the hidden grids keep no highlight and do not hold focus when
            ' the panel returns.
            _PossibleInputChansDataGridView.CurrentCell = Nothing
            _PossibleOutputChansDataGridView.CurrentCell = Nothing

            ' The window will resize itself with the data grid view.
            _ioRoutingPanel.Visible = False
            ' The menu check marks are set in pairs so exactly one view item is checked at any
            ' time.
            ViewSlotAssignmentsToolStripMenuItem.Checked = True
            ViewSlotsAndRoutingToolStripMenuItem.Checked = False

            ' Focus goes to the slot grid, the only visible grid in this layout.
            _AudioSlotOwnerListDataGridView.Select() ' setting the focus on the slot assignment data grid

        Else
            ' *** View in slot and routing mode ***
            _ioRoutingPanel.Visible = True

            ViewSlotAssignmentsToolStripMenuItem.Checked = False
            ViewSlotsAndRoutingToolStripMenuItem.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Menu choice for the slot-list-only layout.
    ''' </summary>
    Private Sub ViewSlotAssignmentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSlotAssignmentsToolStripMenuItem.Click
        setupView(True)
    End Sub

    Private Sub ViewSlotsAndRoutingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSlotsAndRoutingToolStripMenuItem.Click
        setupView(False)
    End Sub

    Friend Sub AudioSlotManagerChild_SetupOverviewParamFromProjectFile(ByVal projectObject As Project_XML_Class)
        ' *** Gets the values for the project file that determines which view is the selected default view for this window ***
        setupView(projectObject.AudioSlotMgrOverviewFlagTag)
    End Sub

    ''' <summary>
    ''' Records the layout as one flag. It is True only when the slot panel is shown and the routing
    ''' panel is hidden, which is the state setupView(True) produces, so reloading the flag restores
    ''' the same view.
    ''' </summary>
    Friend Sub AudioSlotManagerChild_SaveOverviewParamToProjectFile(ByVal projectObject As Project_XML_Class)
        ' *** Saves the value to the project file that determines which view is the selected default view for this window ***
        If _slotAssignmentsPanel.Visible Then
            If _ioRoutingPanel.Visible Then
                projectObject.AudioSlotMgrOverviewFlagTag = False
            Else
                projectObject.AudioSlotMgrOverviewFlagTag = True
            End If
        Else
            projectObject.AudioSlotMgrOverviewFlagTag = False
        End If

    End Sub


    '*** This code makes it so that the decrease in selected column with the left arrow key and the increase in selected column with the right arrow key
    '*** don't happen. I want to do nothing in this window with those arrow keys. It'll get complicated otherwise to figure out which logic to use. ****'
    Private Sub _AudioSlotOwnerListDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _AudioSlotOwnerListDataGridView.PreviewSetCurrentCellAddress
        ' Every current-cell address in the slot grid is redirected to the slot column of the same
        ' row. Left and right arrow keys therefore never move the cell, and RowEnter still sees
        ' the intended row. ColumnIndex -1 is left as it is.
        If e.ColumnIndex > -1 AndAlso e.ColumnIndex <> AudioSlotColumn.Index Then
            e = New DataGridViewCellEventArgs(AudioSlotColumn.Index, e.RowIndex)
        End If

    End Sub

    Private Sub _PossibleInputChansDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _PossibleInputChansDataGridView.PreviewSetCurrentCellAddress
        ' Only the Active and Name columns can be current in the input grid, and any other column
        ' is moved to Active. Clicking the Device cell of row 3, for example, makes (Active, 3)
        ' current.
        If e.ColumnIndex > -1 AndAlso e.ColumnIndex <> PotentialInputChanActiveColumn.Index AndAlso e.ColumnIndex <> PotentialInputChanNameColumn.Index Then
            e = New DataGridViewCellEventArgs(PotentialInputChanActiveColumn.Index, e.RowIndex)
        End If

    End Sub

    Private Sub _PossibleOutputChansDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _PossibleOutputChansDataGridView.PreviewSetCurrentCellAddress
        ' Only the Active column can hold the current cell in the output grid, so tabbing inside
        ' it moves straight from row to row.
        If e.ColumnIndex > -1 AndAlso e.ColumnIndex <> PotentialOutputChanActiveColumn.Index Then
            e = New DataGridViewCellEventArgs(PotentialOutputChanActiveColumn.Index, e.RowIndex)
        End If

    End Sub

    ' This allows the data grids to set the keyboard shortcut of hitting enter when a row is selected to be used to get to the device settings window.
    ' Doing the actual empty data grid view cell tabbing to get to the appropriate next / previous cell (if at the last row of the grid, then the
    ' next cell it tabs to tabs to your next appropriate cell out of the grid.
    Private Sub _AudioSlotOwnerListDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _AudioSlotOwnerListDataGridView.ProcDataGridViewKey
        ' Builds one tab cycle across the three grids: slot grid, then input rows, then output
        ' rows, then back to the slot grid. It also makes Enter open the selected slot's source
        ' device.
        With _AudioSlotOwnerListDataGridView

            If Not .CurrentCell Is Nothing Then  ' if control is selected and the tab key pressed

                ' Every Tab is marked handled, even when the routing panel is hidden, so Tab never
                ' moves the slot grid's own cell. In the overview layout it does nothing.
                If e.KeyCode = Keys.Tab Then
                    ' Code to make the tab order (if this window was open in the slot / routing view mode) of going from out of the data grid to down the possible input channels, then possible output channels).
                    If _ioRoutingPanel.Visible Then ' else if this is in a grid view, then perform the following code to figure which cell should be selected next if it's in view mode.
                        ' Forward Tab enters the first input row at its Active cell. If there are
                        ' no inputs it goes to the first output row, and if both lists are empty
                        ' focus stays put.
                        If Not e.Shift Then
                            ' set the current cell to the first cell in the possible input list, or else in the possible output list.
                            If _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Count > 0 Then
                                _PossibleInputChansDataGridView.CurrentCell = _PossibleInputChansDataGridView.Item(PotentialInputChanActiveColumn.Index, 0)
                                _PossibleInputChansDataGridView.Select()
                            ElseIf _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Count > 0 Then
                                _PossibleOutputChansDataGridView.CurrentCell = _PossibleOutputChansDataGridView.Item(PotentialOutputChanActiveColumn.Index, 0)
                                _PossibleOutputChansDataGridView.Select()
                            End If
                        Else
                            ' Shift-Tab goes in the reverse order: the last output row, otherwise
                            ' the Name cell of the last input row, which is the last cell of the
                            ' input grid's tab order.
                            If _NMI.AudioSlotList.Item(_DisplayedSlotId).OutputChannelList.Count > 0 Then
                                _PossibleOutputChansDataGridView.CurrentCell = _PossibleOutputChansDataGridView.Item(PotentialOutputChanActiveColumn.Index, _PossibleOutputChansDataGridView.RowCount - 1)
                                _PossibleOutputChansDataGridView.Select()
                            ElseIf _NMI.AudioSlotList.Item(_DisplayedSlotId).InputChannelList.Count > 0 Then
                                _PossibleInputChansDataGridView.CurrentCell = _PossibleInputChansDataGridView.Item(PotentialInputChanNameColumn.Index, _PossibleInputChansDataGridView.RowCount - 1)
                                _PossibleInputChansDataGridView.Select()
                            End If

                        End If
                    End If
                    e.Handled = True

                ElseIf e.KeyCode = Keys.Enter Then
                    ' The current row index is also the slot's list index, because the 64 rows map
                    ' one-to-one onto AudioSlotList.
                    OpenDeviceWindow(_NMI.AudioSlotList.Item(.CurrentRow.Index).SourceDevice)
                    e.Handled = True

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tab handling for the input grid. Only the exits at the grid's ends and the backward step
    ''' from Active are taken over; other Tabs are left to the grid's default movement between
    ''' Active and Name.
    ''' </summary>
    Private Sub _PossibleInputChansDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _PossibleInputChansDataGridView.ProcDataGridViewKey
        With _PossibleInputChansDataGridView

            If Not .CurrentCell Is Nothing Then ' if control is selected and the tab key pressed

                If e.KeyCode = Keys.Tab Then
                    ' Code to make the tab order (if this window was open in the slot / routing view mode) of going from out of the data grid to down the possible input channels, then possible output channels).
                    If Not e.Shift Then
                        ' Forward Tab leaves the grid only from the Name cell of the last row. Tab
                        ' from that row's Active cell still moves to its Name cell.
                        If .CurrentRow.Index = .RowCount - 1 Then
                            ' If the current row is the last row in the grid, then "tab out of the grid.
                            If .CurrentCellAddress.X = PotentialInputChanNameColumn.Index Then
                                ' Focus goes to the output grid's first Active cell when it has
                                ' rows. Otherwise it returns to the slot grid at the displayed
                                ' slot's row, which _DisplayedSlotId still holds even though the
                                ' slot grid's current cell was cleared on Enter.
                                If _PossibleOutputChansDataGridView.RowCount > 0 Then
                                    _PossibleOutputChansDataGridView.CurrentCell = _PossibleOutputChansDataGridView.Item(PotentialOutputChanActiveColumn.Index, 0)
                                    _PossibleOutputChansDataGridView.Select()
                                    e.Handled = True
                                Else
                                    _AudioSlotOwnerListDataGridView.CurrentCell = _AudioSlotOwnerListDataGridView.Item(AudioSlotColumn.Index, _DisplayedSlotId)
                                    _AudioSlotOwnerListDataGridView.Select()
                                    e.Handled = True
                                End If
                            End If
                        End If
                    ' Shift-Tab is taken over only from the Active column. From Name it falls
                    ' through to the default step back to Active in the same row.
                    ElseIf .CurrentCellAddress.X = PotentialInputChanActiveColumn.Index Then
                        'if the current row is the first row, then tab back into the slot assignments row...
                        If .CurrentRow.Index = 0 Then
                            ' Make sure to change this slot assignment's index value to something that makes sense should you change what order the input columns are displayed in...
                            _AudioSlotOwnerListDataGridView.CurrentCell = _AudioSlotOwnerListDataGridView.Item(AudioSlotColumn.Index, _DisplayedSlotId)
                            _AudioSlotOwnerListDataGridView.Select()
                            e.Handled = True
                        Else  ' => If the current row is not the first row and the column is the "Active" column, then go to the name cell of the previous row.
                            ' Going back from Active skips the read-only columns and lands on the
                            ' previous row's Name cell. From (Active, 2) the cell becomes (Name,
                            ' 1).
                            .CurrentCell = .Item(PotentialInputChanNameColumn.Index, .CurrentRow.Index - 1)
                            e.Handled = True
                        End If
                    End If
                ElseIf e.KeyCode = Keys.Enter AndAlso e.Shift Then
                    ' Shift+Enter on the Name column is swallowed, so the grid takes no default
                    ' action on that key.
                    If .CurrentCellAddress.X = PotentialInputChanNameColumn.Index Then
                        e.Handled = True

                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tab handling for the output grid, where each row has only its Active cell. Only the last-row
    ''' forward exit and every Shift-Tab are taken over; forward Tab on other rows uses the grid's
    ''' default.
    ''' </summary>
    Private Sub _PossibleOutputChansDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _PossibleOutputChansDataGridView.ProcDataGridViewKey
        With _PossibleOutputChansDataGridView

            ' Make sure that the current cell isn't going to be empty, like if focus jumps onto the data grid but tabbing / mouse / etc
            ' hasn't sent it key and click events yet or some such thing. Then tab in the the datagridview the way you want the cells to go.
            If Not .CurrentCell Is Nothing Then  ' if control is selected and the tab key pressed
                If e.KeyCode = Keys.Tab Then
                    If Not e.Shift Then

                        ' Forward Tab from the last output row closes the cycle back to the
                        ' displayed slot's row in the slot grid.
                        If .CurrentRow.Index = .RowCount - 1 Then
                            ' make sure to change this slot assignment's index value to something that makes sense should you change what order the input columns are displayed in...
                            _AudioSlotOwnerListDataGridView.CurrentCell = _AudioSlotOwnerListDataGridView.Item(AudioSlotColumn.Index, _DisplayedSlotId)
                            _AudioSlotOwnerListDataGridView.Select()
                            e.Handled = True

                        End If
                    Else ' else it is listed as a shift and if this is the first row

                        ' Shift-Tab from the first output row goes to the last input Name cell, or
                        ' to the slot grid when the slot has no inputs.
                        If .CurrentRow.Index = 0 Then
                            If _PossibleInputChansDataGridView.RowCount > 0 Then
                                _PossibleInputChansDataGridView.CurrentCell = _PossibleInputChansDataGridView.Item(PotentialInputChanNameColumn.Index, _PossibleInputChansDataGridView.RowCount - 1)
                                _PossibleInputChansDataGridView.Select()
                                e.Handled = True
                            Else
                                _AudioSlotOwnerListDataGridView.CurrentCell = _AudioSlotOwnerListDataGridView.Item(AudioSlotColumn.Index, _DisplayedSlotId)
                                _AudioSlotOwnerListDataGridView.Select()
                                e.Handled = True
                            End If
                        Else
                            ' Shift-Tab from any other row moves up one row and stays in the
                            ' Active column: from row 4 to row 3.
                            .CurrentCell = .Item(PotentialOutputChanActiveColumn.Index, .CurrentRow.Index - 1)
                            e.Handled = True

                        End If
                    End If
                End If
                ' There is no other keyboard shortcut processing needed for the possible output list. 
            End If
        End With
    End Sub

    ' These procDialogKey events pass the key on to the matching procDataGridViewKey handler.
    Private Sub _AudioSlotOwnerListDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _AudioSlotOwnerListDataGridView.ProcDialogKey
        ' Both key routes share one handler, so the tab order is the same whichever route delivers
        ' the key.
        _AudioSlotOwnerListDataGridView_ProcDataGridViewKey(sender, e)

    End Sub

    Private Sub _PossibleInputChansDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _PossibleInputChansDataGridView.ProcDialogKey
        _PossibleInputChansDataGridView_ProcDataGridViewKey(sender, e)

    End Sub

    Private Sub _PossibleOutputChansDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles _PossibleOutputChansDataGridView.ProcDialogKey
        _PossibleOutputChansDataGridView_ProcDataGridViewKey(sender, e)

    End Sub

    ' Having the current cell be nothing in the other data grid views as one of the three gains focus, so that the selection formatting 
    ' is only active in the focused grid.
    Private Sub _AudioSlotOwnerListDataGridView_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _AudioSlotOwnerListDataGridView.Enter
        ' On entering any grid, the current cells of the other two are cleared, so only the
        ' focused grid shows its selection colours. Clearing the slot grid's cell does not raise
        ' RowEnter, so _DisplayedSlotId and the channel grids are unchanged. Under Mono the focus
        ' passes to the next grid while the input grid's name editor is being removed, so the
        ' input grid keeps its cell while it still has an editor: the closing edit needs it.
        If _PossibleInputChansDataGridView.EditingControl Is Nothing Then _PossibleInputChansDataGridView.CurrentCell = Nothing
        _PossibleOutputChansDataGridView.CurrentCell = Nothing
    End Sub

    Private Sub _PossibleInputChansDataGridView_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PossibleInputChansDataGridView.Enter
        _AudioSlotOwnerListDataGridView.CurrentCell = Nothing
        _PossibleOutputChansDataGridView.CurrentCell = Nothing
    End Sub

    Private Sub _PossibleOutputChansDataGridView_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PossibleOutputChansDataGridView.Enter
        _AudioSlotOwnerListDataGridView.CurrentCell = Nothing
        If _PossibleInputChansDataGridView.EditingControl Is Nothing Then _PossibleInputChansDataGridView.CurrentCell = Nothing
    End Sub

    ' When a grid is "left", detach any editing control that is still attached to its current cell.
    Private Sub _AudioSlotOwnerListDataGridView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _AudioSlotOwnerListDataGridView.Leave
        ' When focus leaves a grid, any editor still attached to its current cell is detached. No
        ' text box is left over the grid while another control has focus.
        If Not _AudioSlotOwnerListDataGridView.EditingControl Is Nothing Then
            _AudioSlotOwnerListDataGridView.CurrentCell.DetachEditingControl()
        End If
    End Sub

    Private Sub _PossibleInputChansDataGridView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PossibleInputChansDataGridView.Leave
        If Not _PossibleInputChansDataGridView.EditingControl Is Nothing Then
            _PossibleInputChansDataGridView.CurrentCell.DetachEditingControl()
        End If
    End Sub

    Private Sub _PossibleOutputChansDataGridView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _PossibleOutputChansDataGridView.Leave
        If Not _PossibleOutputChansDataGridView.EditingControl Is Nothing Then
            _PossibleOutputChansDataGridView.CurrentCell.DetachEditingControl()
        End If
    End Sub

End Class
