Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Keeps LogListBox in step with the shared NMIEventLog: existing entries are replayed on load, new
''' ones arrive through its ListChanged event, and Clear Text empties both the log and the list.
''' </summary>
Public Class EventLogChildForm

#Region "Class Variables"
    ''' <summary>
    ''' Set from IxsaBexMDIParent.nimEventLog in OnLoad; every other method reads it, so none of
    ''' them may run before the form loads.
    ''' </summary>
    Private myNIMEventLog As NMIEventLog

    ''' <summary>
    ''' Set only while the trimming check in AddText runs, so that check cannot be entered a second
    ''' time until it finishes.
    ''' </summary>
    Private isCleanupInProcess As Boolean = False
#End Region

#Region "Class Methods"

#Region "Public Methods"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Must be assigned first, because EventLogTextBox_Initialize reads its Contents and the
        ' handler is attached to it.
        myNIMEventLog = IxsaBexMDIParent.nimEventLog

        ' initialize the Event Log Listbox
        EventLogTextBox_Initialize()

        ' Add listener
        AddHandler myNIMEventLog.ListChanged, AddressOf myNIMEventLog_ListChanged

        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Only a user close goes ahead and detaches the listener; any other close reason is
        ' cancelled, so the form stays open and subscribed.
        If e.CloseReason = CloseReason.UserClosing Then
            ' Remove listener
            RemoveHandler myNIMEventLog.ListChanged, AddressOf myNIMEventLog_ListChanged
        Else
            e.Cancel = True
        End If

        MyBase.OnFormClosing(e)
    End Sub
#End Region

#Region "Private Methods"
    Private Sub EventLogChildForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Handles the initial positioning of the scroll bars
        manageScrollDisplayScrollBars()
    End Sub

    Private Sub EventLogCloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EventLogCloseWindowToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub EventLogTextBox_Initialize()

        Try
            ' start with a cleaned up list box
            LogListBox.Items.Clear()
            LogListBox.SelectionMode = SelectionMode.MultiExtended
            LogListBox.HorizontalScrollbar = True
            ' Each stored message goes through AddText, so the trimming rule also applies to the
            ' replay.
            Dim eventLogContents As List(Of String) = myNIMEventLog.Contents

            ' With empty Contents the loop never runs, and the list stays empty without the
            ' designer's placeholder line.
            For cnt As Integer = 0 To eventLogContents.Count - 1
                AddText(eventLogContents.Item(cnt))
            Next

        Catch ex As Exception
            ' Failures are posted to the catch handler rather than thrown, so loading continues
            ' with whatever was already added.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    Private Sub EventLogEditToolStripDropDownButton_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles EventLogEditToolStripDropDownButton.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case "eventLogCopyToolStripMenuItem"
                ' Copy works on the control that has focus, which is not always LogListBox.
                EditMenuUtil.EditMenuUtil_HandleCopyRequest(Me.ActiveControl)
            Case "eventLogClearTextToolStripMenuItem"
                ' AndAlso means the confirmation prompt only appears when there is something to
                ' clear.
                If LogListBox.Items.Count > 0 AndAlso ConfirmClearEventLogMessageBox.PromptUser(Me) = Windows.Forms.DialogResult.Yes Then
                    ' clear out nimEventLog
                    myNIMEventLog.ClearLog()
                    LogListBox.ClearSelected()
                    LogListBox.Items.Clear()
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub EventLogEditToolStripDropDownButton_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles EventLogEditToolStripDropDownButton.DropDownOpening
        With Me
            ' Undo, copy, cut and paste are enabled to suit the focused control.
            EditMenuUtil.EditMenuUtil_EnableSelections(.ActiveControl, .eventLogUndoToolStripMenuItem, .eventLogCopyToolStripMenuItem, .eventLogCutToolStripMenuItem, .eventLogPasteToolStripMenuItem)
        End With

        If LogListBox.Items.Count > 0 Then
            eventLogClearTextToolStripMenuItem.Enabled = True
        Else
            eventLogClearTextToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub AddText(ByVal [text] As String)
        LogListBox.Items.Add(text)
        ' Every line is echoed to the console as well as the list.
        Console.WriteLine(text)

        'Check whether cleanup is needed
        '--------------------------------
        If isCleanupInProcess = False Then
            'Remove the oldest items
            '------------------------
            isCleanupInProcess = True
            ' Example: when the 1001st item arrives, the loop runs for cnt 0 to 100 and removes
            ' the 101 oldest items, leaving 900.
            If LogListBox.Items.Count > 1000 Then
                For cnt = 0 To 100
                    LogListBox.Items.RemoveAt(0)
                Next
            End If
            isCleanupInProcess = False
        End If
    End Sub

    Private Sub manageScrollDisplayScrollBars()
        ' LogListBox scroll positioning
        LogListBox.ClearSelected()
        ' Selecting the last item scrolls it into view and replaces any user selection; on an
        ' empty list the index is -1, which leaves nothing selected.
        LogListBox.SelectedIndex = LogListBox.Items.Count - 1
    End Sub

    Private Sub myNIMEventLog_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
        ' Skips events whose NewIndex is -1 or beyond the log's count, such as a reset.
        If (e.NewIndex > -1) AndAlso (e.NewIndex < myNIMEventLog.Count) Then
            ' pick up new message
            AddText(myNIMEventLog(e.NewIndex).ToString)

            ' Keeps the newest entry visible after each arrival.
            manageScrollDisplayScrollBars()
        End If
    End Sub
#End Region

#End Region

End Class
