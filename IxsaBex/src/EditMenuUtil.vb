Imports System.Windows.Forms

Module EditMenuUtil

#Region "  Edit Menu Selection Methods  "

    ''' <summary>
    ''' Copies the active control's selection to the clipboard. Grid rows become text lines, list
    ''' items are placed one per line, and text boxes use their own Copy. The function never assigns
    ''' its result, so it returns False in every case.
    ''' </summary>
    Friend Function EditMenuUtil_HandleCopyRequest(ByVal ActiveControl As Control) As Boolean
        Dim CurCell As DataGridViewCell
        Dim myListBox As ListBox
        Dim myDataGrid As DataGridView
        Dim myTextBox As TextBox
        Dim X As Integer, i As Integer = 0
        Dim cRow As Integer = 0
        Dim selectedItem As String

        'Comment: Copy the selected cells to the clipboard 
        Dim myActiveControl As Control = ActiveControl
        X = 0
        Const COPY_BUFFER_INIT As String = ""
        Dim myCopyBuffer As String = COPY_BUFFER_INIT
        ' The clipboard is cleared up front. A control type not handled below, or a grid with no
        ' selected rows, therefore ends with an empty clipboard.
        My.Computer.Clipboard.Clear()

        'if its a datagrid handle it differently than text/list containers
        If TypeOf myActiveControl Is DataGridView Then
            Try
                'Comment: Only one Paste into the Clipboard is allowed so start at the highest row and work backwards
                myDataGrid = CType(myActiveControl, DataGridView)

                ' SelectedRows is walked from its last index down to index 0, so rows are appended
                ' in that reverse order. With no selected rows the loop body never runs.
                For i = myDataGrid.SelectedRows.Count - 1 To 0 Step -1
                    'Comment: Loop through the number of columns putting each value into a line with a seperator for spacing.
                    For X = 1 To myDataGrid.SelectedRows.Item(i).Cells.Count - 1
                        CurCell = myDataGrid.SelectedRows.Item(i).Cells(X)
                        myCopyBuffer = myCopyBuffer & CurCell.FormattedValue.ToString & "  "
                    Next
                    ' The buffer keeps growing across rows and is written to the clipboard after
                    ' every row, replacing the previous text. The clipboard therefore holds all
                    ' rows once the loop finishes.
                    myCopyBuffer = myCopyBuffer & System.Environment.NewLine

                    'Comment: Set text onto the clioboard
                    My.Computer.Clipboard.SetText(myCopyBuffer)
                Next

            Catch ex As Exception
                ' Any failure, such as the clipboard being held by another process, is posted
                ' through the shared handler instead of reaching the menu code.
                Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                         NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                         ex)

            End Try
        ElseIf TypeOf myActiveControl Is TextBox Then
            Try
                myTextBox = CType(myActiveControl, TextBox)
                ' The clipboard was cleared above, so a text box with no selection leaves it
                ' empty.
                myTextBox.Copy()

            Catch ex As Exception
                Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                         NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                         ex)
            End Try
        ElseIf TypeOf myActiveControl Is ListBox Then
            Try
                myListBox = CType(myActiveControl, ListBox)

                selectedItem = ""

                ' Each selected item's ToString text is followed by CRLF, so the copied text
                ' always ends with a line break. Two items "A" and "B" give "A", CRLF, "B", CRLF.
                For Each Item As Object In myListBox.SelectedItems
                    selectedItem &= Item.ToString() & vbCrLf
                Next

                'Comment: Set text onto the clioboard
                My.Computer.Clipboard.SetText(selectedItem)

            Catch ex As Exception
                Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                         NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                         ex)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Cut acts only on text boxes. Lists and grids are ignored, which matches
    ''' EditMenuUtil_EnableSelections never enabling Cut for them.
    ''' </summary>
    Friend Sub EditMenuUtil_HandleCutRequest(ByVal ActiveControl As Control)

        Dim myTextBox As TextBox

        Dim myActiveControl As Control = ActiveControl
        If TypeOf myActiveControl Is TextBox Then
            Try
                myTextBox = CType(myActiveControl, TextBox)
                myTextBox.Cut()

            Catch ex As Exception
                Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                         NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                         ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Paste also acts only on text boxes. EditMenuUtil_EnableSelections enables it only for
    ''' editable text boxes when the clipboard holds text, but this method itself checks neither
    ''' condition.
    ''' </summary>
    Friend Sub EditMenuUtil_HandlePasteRequest(ByVal ActiveControl As Control)
        Dim myTextBox As TextBox

        Dim myActiveControl As Control = ActiveControl
        If TypeOf myActiveControl Is TextBox Then
            Try
                myTextBox = CType(myActiveControl, TextBox)
                myTextBox.Paste()

            Catch ex As Exception
                Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                         NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                         ex)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' handles TextBox undo requests
    ''' </summary>
    ''' <param name="ActiveControl">TextBox to "Undo"</param>
    ''' <remarks></remarks>
    Friend Sub EditMenuUtil_HandleUndoRequest(ByVal ActiveControl As Control)
        Dim myTextBox As TextBox

        Dim myActiveControl As Control = ActiveControl
        Try
            If TypeOf myActiveControl Is TextBox Then
                myTextBox = CType(myActiveControl, TextBox)
                ' Undo is guarded by CanUndo, the same test EditMenuUtil_EnableSelections uses to
                ' enable the Undo item.
                If myTextBox.CanUndo = True Then
                    myTextBox.Undo()
                End If
            End If
        Catch ex As Exception
            Call NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
                                                                     NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, _
                                                                     ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enable/Disable the Copy/Cut/Paste menu items based on the selected text entry control
    ''' </summary>
    ''' <param name="ActiveControl">The active text control</param>
    ''' <param name="undoSelection">The "Undo" menu option</param>
    ''' <param name="copySelection">The "Copy" menu option</param>
    ''' <param name="cutSelection">The "Cut" menu option</param>
    ''' <param name="pasteSelection">The Paste menu option</param>
    ''' <remarks></remarks>
    Friend Sub EditMenuUtil_EnableSelections(ByVal ActiveControl As Control, _
                                             ByVal undoSelection As ToolStripMenuItem, _
                                             ByVal copySelection As ToolStripMenuItem, _
                                             ByVal cutSelection As ToolStripMenuItem, _
                                             ByVal pasteSelection As ToolStripMenuItem)
        Dim myTextBox As TextBox

        ' All four items start disabled. Any control other than a list, text box or grid,
        ' including Nothing, leaves the whole group disabled.
        Dim myCopyEnabled As Boolean = False
        Dim myCutEnabled As Boolean = False
        Dim myPasteEnabled As Boolean = False

        Dim myActiveControl As Control = ActiveControl
        Dim isList As Boolean = False
        Dim isUndoEnabled As Boolean = False

        If TypeOf myActiveControl Is ListBox Then
            Dim myListBox As ListBox = DirectCast(myActiveControl, ListBox)

            'Enable Copy if something is selected in this list 
            If myListBox.SelectedItems.Count > 0 Then
                myCopyEnabled = True
            End If

        ElseIf TypeOf myActiveControl Is TextBox Then
            myTextBox = DirectCast(myActiveControl, TextBox)
            ' Undo is offered for any text box with undo history, whether read-only or not.
            If myTextBox.CanUndo = True Then
                isUndoEnabled = True
            End If
            'If something is selected in the textBox Enable Copy and cut
            If myTextBox.ReadOnly = True Then
                'do not enable for cut 
                If myTextBox.SelectionLength > 0 Then
                    myCopyEnabled = True
                End If
            Else
                ' An editable text box enables Copy and Cut only when the selection is non-empty.
                ' Paste depends only on the clipboard holding text, not on the selection.
                If myTextBox.SelectionLength > 0 Then
                    myCopyEnabled = True
                    myCutEnabled = True
                End If

                If My.Computer.Clipboard.ContainsText = True Then
                    myPasteEnabled = True
                End If
            End If
        ElseIf TypeOf myActiveControl Is DataGridView Then
            ' A grid always enables Copy, even with no rows selected. In that case the copy
            ' handler leaves the clipboard empty.
            myCopyEnabled = True
        End If

        ' All four items are written here on every call, so none keeps a state left over from a
        ' previously active control.
        undoSelection.Enabled = isUndoEnabled

        copySelection.Enabled = myCopyEnabled

        cutSelection.Enabled = myCutEnabled

        pasteSelection.Enabled = myPasteEnabled

    End Sub

#End Region

End Module
