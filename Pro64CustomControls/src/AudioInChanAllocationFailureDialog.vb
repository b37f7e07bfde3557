Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' A simple message dialog which displays a brief message as well
''' as additional detail in a scrolling grid view below the message text.  Since the message 
''' and list of detailed issues may be dynamic, care should be taken to have the dialog
''' sized appropriately in the form designer to accomodate the maximum text size and modest
''' list size that may reasonably be expected.
''' </summary>
Public Class AudioInChanAllocationFailureDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WM_NCHITTEST key events to preempt and handle as and when appropriate.
    ''' </summary>
    Public Enum WM_NCHITTEST_RESULT
        HTERROR = -2
        HTTRANSPARENT = -1
        HTNOWHERE = 0
        HTCLIENT = 1
        HTCAPTION = 2
        HTSYSMENU = 3
        HTGROWBOX = 4
        HTMENU = 5
        HTHSCROLL = 6
        HTVSCROLL = 7
        HTMINBUTTON = 8
        HTMAXBUTTON = 9
        HTLEFT = 10
        HTRIGHT = 11
        HTTOP = 12
        HTTOPLEFT = 13
        HTTOPRIGHT = 14
        HTBOTTOM = 15
        HTBOTTOMLEFT = 16
        HTBOTTOMRIGHT = 17
        HTBORDER = 18
        HTREDUCE = HTMINBUTTON
        HTZOOM = HTMAXBUTTON
        HTSIZE = HTGROWBOX
        HTCLOSE = 20
        HTHELP = 21
    End Enum

    ''' <summary>
    ''' WindowProc Message Constant
    ''' </summary>
    Private Const WM_NCHITTEST As Int32 = &H84

    ''' <summary>
    ''' Overrides the WndProc method to prevent this window from being resized horizontally
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base call runs default hit-testing first, so m.Result already holds the area under
        ' the cursor before it is remapped. Left and right edges become HTNOWHERE, so no
        ' horizontal sizing cursor appears, and each corner is reduced to its top or bottom edge.
        ' For example, a drag from the bottom-right corner yields HTBOTTOM and changes only the
        ' height, which the grid absorbs because it is anchored top and bottom.
        MyBase.WndProc(m)

        If (m.Msg = WM_NCHITTEST) Then
            Dim result As Int32 = m.Result.ToInt32
            If (result = WM_NCHITTEST_RESULT.HTLEFT Or result = WM_NCHITTEST_RESULT.HTRIGHT) Then
                m.Result = New IntPtr(WM_NCHITTEST_RESULT.HTNOWHERE)
            End If
            If (result = WM_NCHITTEST_RESULT.HTTOPLEFT Or result = WM_NCHITTEST_RESULT.HTTOPRIGHT) Then
                m.Result = New IntPtr(WM_NCHITTEST_RESULT.HTTOP)
            End If
            If (result = WM_NCHITTEST_RESULT.HTBOTTOMLEFT Or result = WM_NCHITTEST_RESULT.HTBOTTOMRIGHT) Then
                m.Result = New IntPtr(WM_NCHITTEST_RESULT.HTBOTTOM)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Perform the common elements which must be done in order to correctly close this dialog before it
    ''' is mangled with another visibility change for when the dialog is next opened.
    ''' </summary>
    Private Sub HandleDialogClosing()
        ' Shared by the OK button and OnClosing. The form is only hidden, never disposed. The rows
        ' are cleared so the next batch of reports starts with an empty grid; without the clear,
        ' the duplicate check in AddChanActivationFailureReport would also reject channels
        ' reported in an earlier session.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Visible = False
        Me.FailedActivationsDataGridView.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Invoked when the OK button is clicked by the user.  Close this dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        HandleDialogClosing()
    End Sub

    ''' <summary>
    ''' Invoked when the dialog is asked to close.  All forms of cancellation will be ignored.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancel is set before the base call so Closing handlers already see the close refused,
        ' and the title-bar close then ends the same way as pressing OK.
        e.Cancel = True 'ignore any requests to really close, this dialog is used repeatedly..
        MyBase.OnClosing(e)
        HandleDialogClosing()
    End Sub

    Private Sub AudioInChanAllocationFailureDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Reports the failure against the slot the channel itself holds in AnetSlot.
    ''' </summary>
    Public Sub AddChanActivationFailureReport(ByVal chan As NMIAudioInputChan, ByVal audioSlotList As NMIAudioSlotInfoList)
        AddChanActivationFailureReport(chan, chan.AnetSlot, audioSlotList)
    End Sub

    ''' <summary>
    ''' Adds one grid row per channel and shows the dialog. A slot above MAX_AUDIO_SLOT_VALUE adds
    ''' nothing. A channel already held in any row's Tag is skipped even when the slot differs, so
    ''' repeated calls for one channel leave a single row.
    ''' </summary>
    Public Sub AddChanActivationFailureReport(ByVal chan As NMIAudioInputChan, ByVal slot As Byte, ByVal audioSlotList As NMIAudioSlotInfoList)
        Dim reportNeeded As Boolean = False

        If (slot <= Constants.MAX_AUDIO_SLOT_VALUE) Then
            reportNeeded = True
            For Each Row As DataGridViewRow In Me.FailedActivationsDataGridView.Rows
                If (chan.Equals(Row.Tag)) Then
                    reportNeeded = False
                    Exit For
                End If
            Next
        End If

        If (reportNeeded) Then
            ' The form is made visible on every accepted report, while a skipped report leaves
            ' visibility unchanged.
            Me.Visible = True

            Me.FailedActivationsDataGridView.Rows.Add()
            Dim customRow As DataGridViewRow = Me.FailedActivationsDataGridView.Rows(Me.FailedActivationsDataGridView.Rows.Count - 1)
            customRow.Cells(Me.ChannelCol.Index).Value = Formatter.FormatChannelRequestErrorText(chan.IdText, chan.Label, chan.AssociatedDevice.DeviceLabel)
            ' The slot is shown one-based, so slot 0 appears as 1 and slot 5 as 6. The owner
            ' lookup below indexes audioSlotList with the zero-based value.
            customRow.Cells(Me.SlotCol.Index).Value = (slot + 1).ToString
            customRow.Cells(Me.OwnerCol.Index).Value = Formatter.FormatChannelRequestErrorText(audioSlotList(slot).SourceChannel.IdText, audioSlotList(slot).SourceChannel.Label, audioSlotList(slot).SourceChannel.AssociatedDevice.DeviceLabel)
            ' Tag keeps the channel itself for the duplicate check above.
            customRow.Tag = chan

        End If
    End Sub

    Private Sub AudioInChanAllocationFailureDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Clearing the selection on show and on every click keeps rows from appearing highlighted;
        ' the row styles also give selected cells the normal colours.
        Me.FailedActivationsDataGridView.ClearSelection()
    End Sub

    Private Sub FailedActivationsDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FailedActivationsDataGridView.CellClick
        Me.FailedActivationsDataGridView.ClearSelection()
    End Sub

    Private Sub FailedActivationsDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles FailedActivationsDataGridView.CellPainting
        ' Data cells other than column 1, the Slot column, are custom drawn, while the header row
        ' and Slot cells keep default painting. The text box is the cell bounds less the style
        ' padding: a 285-wide Channel cell with left padding 5 gives a box starting 5 pixels in
        ' and 280 wide. Only the text is drawn in that branch.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex <> 1 Then
            If (e.PaintParts And DataGridViewPaintParts.ContentForeground) = DataGridViewPaintParts.ContentForeground Then
                Dim contentBounds As New Rectangle(e.CellBounds.Left + e.CellStyle.Padding.Left, _
                                                   e.CellBounds.Top + e.CellStyle.Padding.Top, _
                                                   e.CellBounds.Width - (e.CellStyle.Padding.Left + e.CellStyle.Padding.Right), _
                                                   e.CellBounds.Height - (e.CellStyle.Padding.Top + e.CellStyle.Padding.Bottom))
                Primitives.DrawAudioIOChannelTextAsColumns(e.Graphics, _
                                                           contentBounds, _
                                                           e.CellStyle.ForeColor, _
                                                           e.CellStyle.Font, _
                                                           e.Value.ToString, _
                                                           40, 0, 150, 0)
            Else
                e.Paint(e.ClipBounds, e.PaintParts)
            End If
            ' Marking the cell handled stops the grid from drawing its own content over the custom
            ' text.
            e.Handled = True
        End If
    End Sub

    Private Sub FailedActivationsDataGridView_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles FailedActivationsDataGridView.RowPrePaint
        If e.RowIndex >= 0 Then
            ' False skips the selection background, so selected rows look unselected.
            ' PaintCellsContent then raises CellPainting per cell, and Handled suppresses the
            ' default row painting.
            e.PaintCellsBackground(e.RowBounds, False)
            e.PaintCellsContent(e.RowBounds)
            e.Handled = True
        End If
    End Sub

End Class
