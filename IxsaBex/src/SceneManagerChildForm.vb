Imports Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
Imports System.ComponentModel
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO

''' <summary>
''' Each grid row stands for one slot in IxsaBexMDIParent.Scene_List.ProjScenes. The
''' read-only number cell ("01" to "99") is the key that links a row to its slot, because sorting
''' moves rows away from their slot positions. Scene files live in the project's "Project Scenes"
''' folder and are named Scene_&lt;number&gt;_&lt;name&gt;.nms. Most commands act on the grid's
''' CurrentRow, so they assume a current row exists.
''' </summary>
Public Class SceneManagerChildForm

    ' SceneManagerChildForm Scene Editor Overview
    '
    ' The SceneManagerChildForm class provides the entry point for user interaction with the 
    ' Network Manager Scene support mechanism.  The actual class that holds the scene
    ' data that the user manipulates is defined in the $ANET_BASE/File_IO module
    '
#Region "Global Declarations"

    ''' <summary>
    ''' Declared WithEvents so that TransferEventProcessor receives TransferSceneToNIMEvent. Recall
    ''' and the auto loader replace this field with the object returned by LoadFromXml. Because the
    ''' field is WithEvents, that assignment moves the event handler to the new instance, so only
    ''' the most recently loaded scene can raise the completion event.
    ''' </summary>
    Friend WithEvents mySceneContent As New Scene_XML_Class

    Dim nimDeviceList As NMIDeviceList
    ''' <summary>
    ''' This field is reloaded from IxsaBexMDIParent.NMI just before each save, recall,
    ''' validation or auto-load step. It therefore holds the interface that was current at that
    ''' call.
    ''' </summary>
    Dim nim As NetworkManagerInterface
    ''' <summary>
    ''' This is the slot count. It bounds the rows built on load, every scan of the scene list, and
    ''' the wrap-around of the auto loader. It matches the two-digit "D2" numbers written into the
    ''' number column, which has a MaxInputLength of 2.
    ''' </summary>
    Dim maxScenes As Integer = 99
    ''' <summary>
    ''' This holds the last clipboard action ("Copy", "Cut" or "Paste") taken on a text box, and
    ''' Redo repeats it. The starting value of a single space matches no Case in Redo, so Redo
    ''' before any edit only disables its own menu item.
    ''' </summary>
    Dim editOperation As String = " "
    ''' <summary>
    ''' This sentinel marks an unused slot, both in the list's SceneName and in the grid's name
    ''' cell. Most comparisons are exact. Only the save and rename paths compare trimmed values, so
    ''' a typed "- Empty -" is also treated as blank there.
    ''' </summary>
    Dim emptyString As String = " - Empty - "

#End Region

    ''' <summary>
    ''' ValidateScene loads scene files into this separate instance so that checking a file never
    ''' replaces mySceneContent, whose events drive TransferEventProcessor.
    ''' </summary>
    Dim localSceneValidationObject As New Scene_XML_Class

    '
    ' Creates the Scene Manager child form
    '
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    '
    ' Initializes the Scene Manager form and ensures that column headers are aligned with the grid
    '

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The base call comes first so that the Load event handlers run before the grid is filled.
        MyBase.OnLoad(e)
        ' The grid is built here, not in the constructor, because it reads Scene_List from the MDI
        ' parent, which is expected to be set up once the form loads.
        InitializeSceneManagerDataGridViewDefaultSettings()
    End Sub


    '
    ' Handles loading the Scene Name and Validity icon into the Scene Manager DataGridView
    '

    Friend Sub InitializeSceneManagerDataGridViewDefaultSettings()
        ' Column positions are read from the column objects at run time, so the row-building code
        ' does not depend on the designer's column order.
        Dim lngth, idx, nmNumber, nm, nmValid, lockIcon, nmNotes As Integer

        nmNumber = sceneManagerNumberColumn.Index

        nm = sceneManagerSceneNameColumn.Index
        nmValid = sceneManagerSceneValidColumn.Index
        lockIcon = sceneManagerLockColumn.Index
        nmNotes = sceneManagerSceneNotesColumn.Index

        idx = 0L

        Dim projRow As DataGridViewRow
        With sceneManagerDataGridView
            ' Clearing first makes a repeated call rebuild exactly maxScenes rows instead of
            ' appending a second set.
            .Rows.Clear()
            ' Slot idx is shown as scene idx + 1, so the rows run from scene 01 to scene 99 before
            ' any sorting.
            For idx = 0 To (maxScenes - 1)

                projRow = New DataGridViewRow()

                With projRow
                    ' CreateCells makes one cell for each grid column, so the cells can be
                    ' addressed by the column indexes taken above.
                    .CreateCells(sceneManagerDataGridView)
                    ' The two-digit format gives idx 0 the value "01", idx 8 the value "09" and
                    ' idx 98 the value "99". This text is later parsed by GetSceneIndex and put
                    ' straight into file names, so saved and looked-up names must use the same
                    ' padding.
                    .Cells(nmNumber).Value = (idx + 1).ToString("D2")

                    ' Name and notes are copied from the list. An unused slot therefore shows the
                    ' emptyString sentinel as its name.
                    .Cells(nm).Value = IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneName()
                    .Cells(nmNotes).Value = IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneNotes()
                    ' The icon is chosen in order: a stored valid flag gives the OK icon,
                    ' otherwise any real name gives the alert icon, and an empty slot gets the
                    ' blank image. The validation pass below may overwrite this choice.
                    If IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneValidStatus Then
                        'A valid scene file exists for this entry
                        projRow.Cells(nmValid).Value = My.Resources.Ok_icon
                    ElseIf IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneName <> Me.emptyString Then
                        'A scene file exists for this entry, but it is potentially out of date with the current hardware config
                        .Cells(nmValid).Value = My.Resources.Alert_icon
                    Else
                        'No scene file exists for this entry
                        .Cells(nmValid).Value = My.Resources.Blank_lock
                    End If

                    ' The lock icon mirrors SceneLockStatus from the list. Lock state is kept only
                    ' in the list and is never read back from the grid.
                    If IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneLockStatus Then
                        projRow.Cells(lockIcon).Value = My.Resources.Scene_lock
                    Else
                        projRow.Cells(lockIcon).Value = My.Resources.Blank_lock
                    End If

                End With

                ' The row is added only after all its cells are filled, so each row enters the
                ' grid complete.
                .Rows.Add(projRow)
                projRow.Dispose()
            Next

        End With

        ' Every named slot's file is read again from disk and checked against the current network.
        ' The valid flags and icons just copied from the list are replaced with fresh results, and
        ' commands are then set for the current row.
        sceneManagerValidateAllScenesCommon()

        ' The "all scenes" menu items are enabled only if at least one slot holds a name.
        ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
    End Sub

    '
    ' Traps all form closing events and ensures that child forms are destroyed as needed
    '

    Dim loadingSceneFlag As Boolean = False
    ''' <summary>
    ''' Only a close the user starts is allowed, and not while a scene transfer is pending.
    ''' Me.Close() from the Close Window item also reports UserClosing, so it follows the same rule.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing Then     ' Child form can only be closed by the user
            ' and the close method should only be invoked 
            ' from this location.
            If loadingSceneFlag Then
                ' loadingSceneFlag is set just before TransferSceneToNIM and cleared in
                ' TransferEventProcessor. The window cannot close between those two points.
                e.Cancel = True
            End If
        Else
            ' Every other close reason is cancelled, for example the parent closing or an
            ' application shutdown. This form therefore stays alive through them.
            e.Cancel = True
        End If
        ' The base call raises the FormClosing event with e.Cancel as set above.
        MyBase.OnFormClosing(e)
    End Sub


    '
    ' Traps the initial show mechanism for the Scene Manager child form 
    '
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        ' The base call raises the Shown event before the stored sort is applied.
        MyBase.OnShown(e)

        Dim sortColumn As DataGridViewColumn
        Dim sortDirection As ListSortDirection

        ' The sort column and direction are kept in memory by SceneManagerSortUtil after every
        ' sort, so reopening the window restores the last order. Nothing means no sort has been
        ' stored, and the rows stay in scene-number order.
        sortColumn = SceneManagerSortUtil_GetSortColumnFromRam()
        sortDirection = SceneManagerSortUtil_GetSortDirectionFromRam()
        If sortColumn IsNot Nothing Then
            ' The column is looked up by name in this grid, because DataGridView.Sort accepts only
            ' a column that belongs to the grid being sorted.
            sceneManagerDataGridView.Sort(sceneManagerDataGridView.Columns(sortColumn.Name), sortDirection)
        End If
    End Sub

    '
    ' Closes the Scene Manager Window
    '

    Private Sub sceneManagerCloseWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerCloseWindowToolStripMenuItem.Click
        ' This goes through OnFormClosing, which refuses the close while a scene is loading.
        Me.Close()
    End Sub

    '
    ' Undoes any operations performed in the Scene Manager
    '
    Private Sub undoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerUndoToolStripMenuItem.Click
        Dim ctlObj As Object
        Dim txtBox As System.Windows.Forms.TextBox

        ' Undo acts only when the active control is a TextBox or a subclass of it. With any other
        ' active control the item does nothing.
        ctlObj = Me.ActiveControl
        Try
            If TypeOf (ctlObj) Is System.Windows.Forms.TextBox Then
                txtBox = CType(ctlObj, Windows.Forms.TextBox)
                If txtBox.CanUndo Then
                    ' Each Undo enables Redo once. Redo repeats the last recorded clipboard action
                    ' rather than reversing this Undo.
                    txtBox.Undo()
                    sceneManagerRedoToolStripMenuItem.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' Exceptions go to the application's central handler and are not shown as a
            ' scene-specific message.
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Redoes any operations undone in the Scene Manager
    '

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerRedoToolStripMenuItem.Click
        Dim ctlObj As Object
        Dim txtBox As System.Windows.Forms.TextBox

        ' Redo needs the active control to be a TextBox, just as Undo does.
        ctlObj = Me.ActiveControl
        Try
            If TypeOf (ctlObj) Is System.Windows.Forms.TextBox Then
                txtBox = CType(ctlObj, Windows.Forms.TextBox)
                ' Re-enact last text edit operation
                Select Case (Me.editOperation)
                    Case "Copy"
                        txtBox.Copy()
                    Case "Cut"
                        txtBox.Cut()
                    Case "Paste"
                        txtBox.Paste()
                End Select
                ' Disabling Redo after one replay allows only one Redo for each Undo.
                sceneManagerRedoToolStripMenuItem.Enabled = False
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Use to cut a Scene Name text line from the Scene Manager
    '
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerCutToolStripMenuItem.Click
        Dim ctlObj As Object
        Dim enteredValue As String

        ' Cut does nothing unless the active control is a TextBox, and then editOperation is left
        ' unchanged.
        ctlObj = Me.ActiveControl

        ' Cut is only used on the Scene Manager data grid view
        If TypeOf (ctlObj) Is System.Windows.Forms.TextBox Then
            Try
                Dim txtBox As System.Windows.Forms.TextBox
                txtBox = CType(ctlObj, Windows.Forms.TextBox)
                txtBox.Cut()
                ' The action is recorded only after a successful Cut, so a failed Cut is never
                ' replayed by Redo.
                Me.editOperation = "Cut"
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
    End Sub

    '
    ' Use to copy a Scene name text line from the Scene Manager
    '
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerCopyToolStripMenuItem.Click
        Dim ctlObj As Object
        Dim lineNumber As Integer
        Dim columnNumber As Integer
        Dim cell As DataGridViewCell
        Dim copyString As String

        ' The clipboard is cleared before either branch runs. Copy with some other active control
        ' therefore leaves the clipboard empty.
        ctlObj = Me.ActiveControl
        lineNumber = 0
        columnNumber = 0
        copyString = ""

        ' Clear the clipboard from any previously copied data
        My.Computer.Clipboard.Clear()

        ' Copy can be used on either the data grid view or one of the scene device
        ' text boxes
        If TypeOf (ctlObj) Is System.Windows.Forms.DataGridView Then
            Try
                ' Only columns 0, 2 and 4 are copied, chosen by position. In the designer order
                ' these are the number, name and notes columns, so moving a column changes what is
                ' copied.
                For columnNumber = 0 To (sceneManagerDataGridView.ColumnCount - 1)
                    ' Get access to the 1st, 3rd, or 5th column only,
                    ' since we are not copying the lock and validity icon columns

                    If ((columnNumber = 0) Or (columnNumber = 2) Or (columnNumber = 4)) Then
                        ' SelectedRows(0) is the single selected row, because the grid allows one
                        ' full-row selection. With no row selected the index fails and the Catch
                        ' below posts the exception.
                        cell = sceneManagerDataGridView.SelectedRows(0).Cells(columnNumber)
                        ' An example: a row with "03", "Intro" and empty notes builds "03  Intro
                        ' ". Each value is followed by two spaces, including the empty notes.
                        copyString = copyString & cell.FormattedValue.ToString & "  "
                    End If
                Next
                ' The newline ends the copied row, so the clipboard text holds one full line.
                copyString = copyString & System.Environment.NewLine
                ' Place all selected fields to the clipboard
                My.Computer.Clipboard.SetText(copyString)
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            End Try
            ' Copy can also be used on any active scene device text box or Scene Name text box
        ElseIf TypeOf (ctlObj) Is System.Windows.Forms.TextBox Then
            Try
                Dim txtBox As System.Windows.Forms.TextBox
                txtBox = CType(ctlObj, Windows.Forms.TextBox)
                txtBox.Copy()
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
        ' Copy is recorded even when neither branch ran, so a later Redo would call Copy on the
        ' next active text box.
        Me.editOperation = "Copy"
    End Sub

    '
    ' Use to paste a Scene name text line to the Scene Manager
    '

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerPasteToolStripMenuItem.Click
        Dim ctlObj As Object

        ctlObj = Me.ActiveControl
        ' Paste is not used on a data grid view
        If TypeOf (ctlObj) Is System.Windows.Forms.TextBox Then
            Try
                Dim txtBox As System.Windows.Forms.TextBox
                txtBox = CType(ctlObj, Windows.Forms.TextBox)
                txtBox.Paste()
                ' Paste is recorded only after it succeeds.
                Me.editOperation = "Paste"
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
    End Sub

    '
    ' Print command.  (This has not been activated yet.)
    '

    Private Sub sceneManagerPrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerPrintToolStripMenuItem.Click
    End Sub

    '
    ' Manually saves the scene in the current row to a new Scene file
    '
    Private Sub sceneManagerSaveScene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerSaveContextMenuItem.Click, sceneManagerSaveButton.Click, sceneManagerSaveSceneToolStripMenuItem.Click

        Dim saveDlgResult As DialogResult
        Dim sceneName As String

        ' The name comes from the grid cell, not the list, so a name typed but not yet committed
        ' as a rename is the one saved.
        sceneName = GetSceneName().Trim

        ' A blank or sentinel name becomes a default built from the row number. For example, row
        ' "07" gets the name "Scene 07".
        If sceneName.Length = 0 OrElse sceneName = emptyString.Trim Then
            sceneName = "Scene " & GetSceneNumberString()
        End If

        ' The chosen name is written back to the grid before validation, because validation, the
        ' prompts and GetSceneFileName all read it from the cell.
        SetSceneName(sceneName)

        ' ValidateUISceneName shows its own warning and returns False for blank names or names
        ' with invalid file-name characters. In that case nothing is saved.
        If ValidateUISceneName() Then
            ' The existence check builds the file name from the name stored in the list. "Exists"
            ' therefore means this slot already has a file under its last saved name.
            If SceneFileAlreadyExists() Then
                saveDlgResult = NetworkManagerMessageBox.ShowMB(Me, "Do you want to overwrite the Scene """ & GetSceneName() & """?", "Scene Overwrite", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If saveDlgResult = Windows.Forms.DialogResult.Yes Then
                    ' SaveCurrentScene captures the live network and writes it under the grid's
                    ' current name. The list entry is then updated to that name so that later
                    ' lookups build the same file name.
                    SaveCurrentScene()
                    If Not sceneSaveFailed Then
                        IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = GetSceneName
                        ' The scene is marked valid at once, because it was just captured from the
                        ' network it will be checked against.
                        IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = True
                        sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, Me.sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Ok_icon
                    End If
                End If
            Else
                Dim saveAsMsgBoxDialogResponse As Boolean
                ' sceneFirstSave returns True when the user declined or no project is open. The
                ' grid cell then goes back to the name stored in the list, which is the sentinel
                ' for a new slot.
                saveAsMsgBoxDialogResponse = sceneFirstSave()
                If saveAsMsgBoxDialogResponse Then
                    SetSceneName(IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName)
                End If
            End If
        End If
    End Sub


    '
    ' Recalls a previously saved Scene file from the Scene Manager into the live network
    '

    Private Sub sceneManagerRecallScene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerRecallButton.Click, sceneManagerRecallContextMenuItem.Click, sceneManagerRecallSceneToolStripMenuItem.Click
        ' Recall loads the current row's file and, if it still matches the hardware, starts
        ' sending it to the network.
        RecallCurrentScene()
    End Sub

    '
    ' Clears a Scene file from the Scene Manger and deletes it from the disk
    '

    Private Sub sceneManagerClearScene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerClearContextMenuItem.Click, sceneManagerClearButton.Click, sceneManagerClearSceneToolStripMenuItem.Click
        ClearCurrentScene()
        ' Clearing may leave no named slot, so the "all scenes" menu items are checked again.
        ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
    End Sub

    '
    ' Clears all Scene files from the Scene Manager and deletes them from the disk
    '

    Private Sub sceneManagerClearAllScenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerClearAllContextMenuItem.Click, sceneManagerClearAllScenesToolStripMenuItem.Click
        ClearAllScenes()
        ' After clearing, only locked slots may still hold names, which decides whether the "all"
        ' items stay enabled.
        ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
    End Sub

    '
    ' Clears the default value from the DataGridView location column if the user selects that location for editing
    '
    Private Sub sceneManagerDataGridView_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles sceneManagerDataGridView.CellBeginEdit
        Select Case (e.ColumnIndex)
            Case Me.sceneManagerSceneNameColumn.Index
                ' The check uses the list, not the cell, so only a slot that is truly empty has
                ' its placeholder removed. isSceneNameChanged then treats an empty cell over an
                ' empty slot as unchanged.
                If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = emptyString Then
                    sceneManagerDataGridView(e.ColumnIndex, sceneManagerDataGridView.CurrentRow.Index).Value = ""
                End If

        End Select
    End Sub

    '
    ' Keeps track of edit events in the Scene Manager DataGridView but does not alter the active Scene file
    '

    Private Sub sceneManagerDataGridView_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles sceneManagerDataGridView.CellEndEdit

        Dim saveAsMsgBoxDialogResponse As Boolean
        Dim renameMsgBoxDialogResponse As DialogResult

        Dim errorMsgText As String = ""
        Dim sceneNameChanged As Boolean = False
        Dim undoName As String = ""
        Dim fileDeleteSts As Boolean = False

        Dim enteredValue As Object
        Dim sceneNotesString As String

        ' This is read before the column is known, so the notes branch reads it but never uses it.
        Dim sceneName As String = GetSceneName().Trim

        Try
            Select Case (e.ColumnIndex)
                Case Me.sceneManagerSceneNameColumn.Index

                    ' When the name is unchanged the stored name is restored in the Else branch
                    ' below. This also puts the sentinel back after CellBeginEdit blanked it.
                    If isSceneNameChanged() Then

                        ' An example: deleting the whole name of scene 05 leaves "", which becomes
                        ' "Scene 05" and then continues as a rename.
                        If sceneName.Length = 0 OrElse sceneName.Trim = emptyString.Trim Then
                            sceneName = "Scene " & GetSceneNumberString()
                        End If

                        ' Update the DataGridView value in case ValidateUISceneName() alters the value of sceneName 
                        SetSceneName(sceneName)

                        ' When the name fails validation, the Else branch restores the list's
                        ' stored name into the cell.
                        If ValidateUISceneName() Then
                            ' An existing file under the old stored name means this edit is a
                            ' rename, not a first save.
                            If SceneFileAlreadyExists() Then
                                renameMsgBoxDialogResponse = NetworkManagerMessageBox.ShowMB(Me.ParentForm, "Do you want to rename the Scene " & GetSceneNumberString() & " as """ & sceneName & """?", "Scene Rename", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                If renameMsgBoxDialogResponse = Windows.Forms.DialogResult.Yes Then
                                    ' The source path is built from the list's stored name and the
                                    ' target from the new grid name. File.Move throws if the
                                    ' target already exists. The outer Catch then posts the
                                    ' exception, and the list keeps the old name.
                                    System.IO.File.Move(GetSceneDirectory() & GetExistingSceneListFileName, GetSceneDirectory() & GetSceneFileName)
                                    ' The list changes only after the file has moved, so the list
                                    ' and the file name stay paired.
                                    IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = sceneName

                                ElseIf renameMsgBoxDialogResponse = Windows.Forms.DialogResult.No Then
                                    ' Here sceneNameChanged means "restore the stored name". On
                                    ' No, the cell reverts and the file is left untouched.
                                    sceneNameChanged = True
                                End If

                            Else
                                ' With no file yet, the user is asked to save a new scene. True
                                ' comes back when the user declined or no project is open, and the
                                ' cell is then restored.
                                sceneNameChanged = sceneFirstSave()
                            End If

                            If sceneNameChanged Then
                                SetSceneName(IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName)
                            End If

                        Else 'Bad filename
                            ' Undo the bad filename change
                            undoName = IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName
                            ' A rejected name is never stored. The cell goes back to whatever name
                            ' the list holds.
                            SetSceneName(undoName)
                        End If

                    Else  'No valid name/number change
                        ' Undo the bad name change
                        undoName = IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName
                        SetSceneName(undoName)
                    End If

                Case Me.sceneManagerSceneNotesColumn.Index
                    sceneNotesString = ""
                    ' The value is read through CurrentRow instead of e.RowIndex. This relies on
                    ' the edited cell still being in the current row when editing ends.
                    enteredValue = sceneManagerDataGridView(sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value
                    If enteredValue IsNot Nothing Then             ' Need to check to avoid exception
                        sceneNotesString = enteredValue.ToString   ' when a DataGridView cell value is in
                    End If                                         ' original transient state (i.e., Nothing)

                    ' Notes are stored only in the list entry. Nothing is written to the scene
                    ' file here.
                    IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneNotes = sceneNotesString

            End Select

            ' After any edit, both the "all" items and the current-row commands are recalculated,
            ' because a first save or a restore can change whether the slot is empty.
            ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()

        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Tracks changes in the Scene selection and enables or disables commands based on whether the scene has a saved file

    Private Sub sceneManagerDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sceneManagerDataGridView.SelectionChanged
        ' When a project is open
        ' Enable the Load Scene button because there are some scene files we might want to load
        If FileIOUtil.FileIOUtilGetLoadInProgress() = False Then
            ' Commands are not updated during a file load or before any rows exist, because the
            ' update reads CurrentRow and the list. The upper bound is a fixed 99, the same as
            ' maxScenes.
            If (sceneManagerDataGridView.Rows.Count > 0 And sceneManagerDataGridView.Rows.Count <= 99) Then
                EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
            End If
        End If
    End Sub


    '
    ' Handles changes in the current cell selection used to update the Scene DataGridView with the currently active Scene and/or display a context menu for the Scene DataGridView
    '
    Private Sub sceneManagerDataGridView_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles sceneManagerDataGridView.CellMouseClick

        Dim nmSortedColumn As DataGridViewColumn
        Dim sceneSortOrder As ListSortDirection
        Select Case (e.Button)
            Case Windows.Forms.MouseButtons.Left

                ' A negative RowIndex is a header click. The sort stored in memory is applied
                ' again so that the row order matches the current cell values.
                If (e.RowIndex < 0) Then
                    'Handles additional sort processing due to data cell insertions.

                    nmSortedColumn = SceneManagerSortUtil_GetSortColumnFromRam()
                    sceneSortOrder = SceneManagerSortUtil_GetSortDirectionFromRam()
                    If nmSortedColumn IsNot Nothing Then
                        sceneManagerDataGridView.Sort(sceneManagerDataGridView.Columns(nmSortedColumn.Name), sceneSortOrder)
                    End If
                End If
            Case Windows.Forms.MouseButtons.Right

                ' Right-clicks on headers are ignored, so the context menu opens only over a scene
                ' row.
                If e.RowIndex >= 0 Then   ' Disable right-click reaction on column header or Scene Name Label
                    Dim cell As DataGridViewCell
                    cell = sceneManagerDataGridView(e.ColumnIndex, e.RowIndex)

                    ' User right clicked in a cell within the datagrid
                    If sceneManagerDataGridView.Rows(e.RowIndex).Selected = False Then
                        sceneManagerDataGridView.ClearSelection()
                        sceneManagerDataGridView.Rows(e.RowIndex).Selected = True
                        sceneManagerDataGridView.CurrentCell = cell
                    End If
                    ' Show the context menu
                    sceneManagerContextMenuStrip.Show(Cursor.Position.X, Cursor.Position.Y)
                End If
        End Select

        ' Update the scene controls
        If (e.RowIndex >= 0 And FileIOUtil.FileIOUtilGetLoadInProgress() = False) AndAlso sceneManagerDataGridView.CurrentCell.IsInEditMode = False Then
            ' The commands are refreshed after a click on a row, unless a cell is being edited.
            ' During editing the dirty-state handler keeps them disabled.
            ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
        End If
    End Sub

    '
    ' Handles updates to the Scene DataGridView when a cell value is changed.
    '
    Private Sub sceneManagerDataGridView_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles sceneManagerDataGridView.CellValueChanged
        ' Updates are skipped while the cell is in edit mode. This keeps the commands disabled by
        ' CurrentCellDirtyStateChanged from being switched back on before the edit ends.
        If (e.RowIndex >= 0 AndAlso sceneManagerDataGridView.CurrentCell.IsInEditMode = False) Then
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
        End If
    End Sub

    '
    ' Locks a Scene in the Scene Manager
    '
    Private Sub sceneManagerLockSceneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerLockContextMenuItem.Click, sceneManagerLockSceneToolStripMenuItem.Click
        Try
            ' Locking an empty slot is ignored. The Save and Clear commands are not updated here,
            ' and the next EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands call
            ' applies the lock to them.
            If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName <> emptyString Then
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneLockStatus = True
                sceneManagerDataGridView(sceneManagerLockColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Scene_lock
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Locks all Scenes in the Scene Manager
    '
    Private Sub sceneManagerLockAllScenesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sceneManagerLockAllContextMenuItem.Click, sceneManagerLockAllScenesToolStripMenuItem.Click
        Dim ndx, idx As Integer
        ndx = 0
        idx = 0

        Try
            ' For each named slot, the visible rows are searched for the row whose number cell
            ' matches the slot. After sorting, slot idx is usually not at row idx.
            For idx = 0 To (maxScenes - 1)
                If (IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneName <> emptyString) Then
                    For ndx = 0 To sceneManagerDataGridView.Rows.GetLastRow(Windows.Forms.DataGridViewElementStates.Visible)
                        ' An example: with the grid sorted by name, scene "05" might sit at row 0.
                        ' CInt("05") = 5 matches idx 4 + 1, so row 0 gets the lock icon for slot
                        ' 4.
                        If CInt(sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, ndx).Value) = (idx + 1) Then
                            IxsaBexMDIParent.Scene_List.ProjScenes(idx).SceneLockStatus = True
                            sceneManagerDataGridView(sceneManagerLockColumn.Index, ndx).Value = My.Resources.Scene_lock
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Unlocks a Scene in the Scene Manager
    '

    Private Sub sceneManagerUnlockSceneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerUnlockContextMenuItem.Click, sceneManagerUnlockSceneToolStripMenuItem.Click
        Try
            If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName <> emptyString Then
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneLockStatus = False
                sceneManagerDataGridView(sceneManagerLockColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Blank_lock
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Unlocks all Scenes in the Scene Manager
    '

    Private Sub sceneManagerUnlockAllScenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerUnlockAllContextMenuItem.Click, sceneManagerUnlockAllScenesToolStripMenuItem.Click
        Dim ndx As Integer

        Try
            ' Every slot and every visible row is unlocked, named or empty. With all rows visible,
            ' the mismatch between row order and slot order after sorting therefore does not
            ' change the result.
            For ndx = 0 To sceneManagerDataGridView.Rows.GetLastRow(Windows.Forms.DataGridViewElementStates.Visible)
                IxsaBexMDIParent.Scene_List.ProjScenes(ndx).SceneLockStatus = False
                sceneManagerDataGridView(sceneManagerLockColumn.Index, ndx).Value = My.Resources.Blank_lock
            Next
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '
    ' Manually checks if a Scene file exists and is valid based on the current configuration
    '
    Private Sub sceneManagerValidateSceneSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerValidateContextMenuItem.Click, sceneManagerValidateSceneSettingsToolStripMenuItem.Click
        ' The existence check uses the list's stored name, which is the name the file was last
        ' saved or renamed under.
        If SceneFileAlreadyExists() Then
            ' ValidateScene reads the file again and checks it against the current network, so the
            ' result reflects the hardware as it is now.
            If ValidateScene(GetSceneNumberString()) Then
                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Ok_icon
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = True
            Else
                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Alert_icon
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
            End If
        Else
            ' A missing file marks the slot invalid with the alert icon and writes the expected
            ' file name to the event log.
            NetworkManagerMessageBox.ShowMB(Me, "No Scene file exists for this entry.", "Scene Valid Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Alert_icon
            IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Missing Scene file: " & GetExistingSceneListFileName)
        End If

        ' The Recall commands depend on the valid flag just set, so they are recalculated.
        EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()

    End Sub

    '
    ' Manually checks all files that exist are valid based on the current configuration
    '
    Private Sub sceneManagerValidateAllSceneSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerValidateAllContextMenuItem.Click, sceneManagerValidateAllSceneSettingsToolStripMenuItem.Click
        ' The menu items share the routine that also runs on load and from
        ' SceneManagerRefreshSceneValidation.
        sceneManagerValidateAllScenesCommon()
    End Sub

    '
    ' Manually checks all files that exist are valid based on the current configuration
    '
    Private Sub sceneManagerValidateAllScenesCommon()
        Dim sceneIdx, rowIdx As Integer

        sceneIdx = 0
        rowIdx = 0

        Try
            ' Empty slots are skipped. Their valid flags and icons are left as they were.
            For sceneIdx = 0 To (maxScenes - 1)
                If (IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneName <> emptyString) Then
                    For rowIdx = 0 To sceneManagerDataGridView.Rows.GetLastRow(Windows.Forms.DataGridViewElementStates.Visible)
                        ' The row is matched by number because sorting moves rows. Rows are
                        ' searched up to the last visible one.
                        If (CInt(sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, rowIdx).Value) = (sceneIdx + 1)) Then
                            ' The padded number text ("05") is passed so that ValidateScene builds
                            ' the same Scene_05_<name>.nms name used when saving.
                            If ValidateScene(sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, rowIdx).Value.ToString) Then
                                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, rowIdx).Value = My.Resources.Ok_icon
                                IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneValidStatus = True
                            Else
                                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, rowIdx).Value = My.Resources.Alert_icon
                                IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneValidStatus = False
                            End If
                        End If
                    Next
                End If
            Next

            ' Valid flags may have changed for the current row, which controls whether Recall is
            ' available.
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ' 
    ' Acts on the Scene Manager Save Scene command.
    '
    ''' <summary>
    ''' Set by SaveCurrentScene when the last capture or write did not complete.
    ''' </summary>
    Private sceneSaveFailed As Boolean = False

    Private Sub SaveCurrentScene()
        sceneSaveFailed = False
        Try
            ' Clearing first means the saved file holds only what TransferSceneFromNIM captures
            ' now.
            Me.mySceneContent.ClearScene()
            Me.nim = IxsaBexMDIParent.NMI
            ' This fills mySceneContent from the live network through the interface.
            Me.mySceneContent.TransferSceneFromNIM(Of Scene_XML_Class)(False)
            ' The path uses the grid's current name, so the caller must set the list name to match
            ' afterwards.
            Me.mySceneContent.SaveToXML(GetSceneDirectory() & GetSceneFileName())
        Catch ex As Exception
            ' Any failure, whether capturing or writing, is logged and shown as a save problem.
            ' Nothing is thrown to the caller.
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Corrupt Scene file: " & GetSceneFileName)
            sceneSaveFailed = True
            NetworkManagerMessageBox.ShowMB(Me, "Unable to save the Scene file.  Make sure the file is not Read-only", "Scene Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    '
    ' Acts on the Scene Manager Recall Scene command
    '
    Private Sub RecallCurrentScene()

        ' The flag becomes True only once a transfer actually starts below, so every failure path
        ' leaves the window closable.
        loadingSceneFlag = False

        Try
            Me.mySceneContent.ClearScene()
            ' The file is located by the list's stored name, not by an edited cell value.
            If SceneFileAlreadyExists() Then                                         'Scene Content is :
                Dim vrs As ValidationStsType
                Try
                    ' LoadFromXml returns a new object. Assigning it to the WithEvents field moves
                    ' TransferSceneToNIMEvent onto that object.
                    Me.mySceneContent = Me.mySceneContent.LoadFromXml(Of Scene_XML_Class)(GetSceneDirectory() & GetExistingSceneListFileName)
                Catch ex As Exception
                    EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Incompatible Scene format: " & GetExistingSceneListFileName)
                    ' The load failure is logged here and then passed to the outer Catch, which
                    ' marks the slot invalid and tells the user.
                    Throw ex
                End Try
                Me.nim = IxsaBexMDIParent.NMI
                ' Validation checks the loaded scene against the network reached through NMI.
                vrs = Me.mySceneContent.ValidateScene(False)
                ' Any status numerically below InvalidParamError counts as loadable. Statuses from
                ' InvalidParamError upward block the recall.
                If vrs < ValidationStsType.VALIDATION_ERROR Then
                    ' The wait cursor, the disabled commands, the disabled child forms and the
                    ' flag are all set before the transfer starts. TransferEventProcessor undoes
                    ' them when the completion event arrives.
                    Windows.Forms.Application.UseWaitCursor = True
                    DisableAllSceneAndProjectCommandsDuringLoad()
                    DisableAllChildFormsDuringLoad()
                    loadingSceneFlag = True
                    Me.mySceneContent.TransferSceneToNIM(False)
                Else
                    ' The alert icon and the invalid flag are set only for a named row. A warning
                    ' is shown in every case.
                    If (sceneManagerDataGridView(Me.sceneManagerSceneNameColumn.Index, Me.sceneManagerDataGridView.CurrentRow.Index).Value.ToString <> emptyString) Then
                        sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Alert_icon
                        IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
                        EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
                    End If
                    NetworkManagerMessageBox.ShowMB(Me, "This Scene is no longer valid with the current hardware configuration.", "Scene Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Else                                                                     'No File available
                ' With no file, the slot is marked invalid so that Recall is disabled for it, and
                ' the user is told to choose another scene.
                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Alert_icon
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
                EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
                NetworkManagerMessageBox.ShowMB(Me, "No Scene file exists for this entry. Choose a valid Scene.", "Scene Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Missing Scene file: " & GetExistingSceneListFileName)
            End If
        Catch ex As Exception                                                        'In case of corrupt/incompatible file
            ' This also covers exceptions from TransferSceneToNIM, which happen after the child
            ' forms were disabled. That is why they are re-enabled and the cursor is reset here.
            sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Alert_icon
            IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
            ' The exception text follows the sentence directly, with no separator.
            NetworkManagerMessageBox.ShowMB(Me, "Invalid Scene file. Choose a valid Scene." & ex.Message, "Scene Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Invalid Scene file: " & GetExistingSceneListFileName)
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
            If loadingSceneFlag Then
                loadingSceneFlag = False
                With IxsaBexMDIParent
                    .appSaveProjectToolStripMenuItem.Enabled = True
                    .appSaveProjectAsToolStripMenuItem.Enabled = True
                    .appOpenProjectToolStripMenuItem.Enabled = True
                    .appNewProjectToolStripMenuItem.Enabled = True
                    .appCloseProjectToolStripMenuItem.Enabled = True
                End With
            End If
            EnableAllChildFormsDuringLoad()
            Windows.Forms.Application.UseWaitCursor = False
            Me.Cursor = Cursors.Arrow   ' default
        End Try
    End Sub

    '
    ' Disables all the Network Manager Child Forms when an active load is in progress
    '
    Private Sub DisableAllChildFormsDuringLoad()
        ' Only visible children are disabled. This form is itself an MDI child, so it is disabled
        ' too, which blocks further commands until the transfer completes.
        For Each childForm As Form In IxsaBexMDIParent.MdiChildren
            If childForm.Visible Then
                childForm.Enabled = False
            End If
        Next
    End Sub

    '
    ' Enables all the Network Manager Child Forms when an active load has finished
    '
    Private Sub EnableAllChildFormsDuringLoad()
        ' Refresh repaints each re-enabled form so that it shows values changed by the scene load.
        For Each childForm As Form In IxsaBexMDIParent.MdiChildren
            If childForm.Visible Then
                childForm.Enabled = True
                childForm.Refresh()
            End If
        Next
    End Sub

    '
    ' Acts on the Scene Manager Clear Scene command
    '
    Private Sub ClearCurrentScene()
        ' When no file exists this stays DialogResult.None, so the delete branch below is skipped.
        Dim deleteDialogResult As DialogResult

        If SceneFileAlreadyExists() Then
            deleteDialogResult = NetworkManagerMessageBox.ShowMB(Me, "Are you sure you want to clear the Scene """ & GetSceneName() & """?", "Scene Clear Status", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        Else
            NetworkManagerMessageBox.ShowMB(Me, "There is no Scene file to clear", "Scene Clear Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Missing Scene file: " & GetExistingSceneListFileName)
        End If

        ' The file is deleted only after the user confirms.
        If deleteDialogResult = Windows.Forms.DialogResult.Yes Then
            Try
                ' File.Delete does not throw for a missing file. The Catch therefore handles
                ' access or path errors, such as a read-only file.
                System.IO.File.Delete(GetSceneDirectory() & GetExistingSceneListFileName())
                ' The slot is reset to empty in both the list and the grid. The lock status is not
                ' changed here.
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = emptyString
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneNotes = ""
                IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = False
                SetSceneName(emptyString)
                sceneManagerDataGridView(sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = ""
                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Blank_lock
            Catch
                NetworkManagerMessageBox.ShowMB(Me, "Unable to clear the Scene file.  Make sure the file is not Read-only", "Scene Clear Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Corrupt Scene file: " & GetExistingSceneListFileName)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This clears every named slot that is not locked, after a single confirmation. Each file is
    ''' deleted before its list entry and row are reset.
    ''' </summary>
    Private Sub ClearAllScenes()
        Dim clearAllDialogResult As DialogResult
        Dim sceneIdx, rowIdx As Integer
        Dim sceneFile As String = ""
        sceneIdx = 0
        sceneFile = ""
        rowIdx = 0

        clearAllDialogResult = NetworkManagerMessageBox.ShowMB(Me, "Are you sure you want to clear all the unlocked Scenes for this project? This cannot be undone.", "Scene Clear Status", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If clearAllDialogResult = Windows.Forms.DialogResult.Yes Then
            For sceneIdx = 0 To (maxScenes - 1)
                ' Both conditions are always evaluated, because And does not short-circuit. Empty
                ' slots and locked slots are skipped.
                If IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneName.ToString <> emptyString And IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneLockStatus = False Then
                    For rowIdx = 0 To sceneManagerDataGridView.Rows.GetLastRow(Windows.Forms.DataGridViewElementStates.Visible)
                        ' The row is found by its number text, so a sorted grid still clears the
                        ' right row.
                        If CInt(sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, rowIdx).Value) = (sceneIdx + 1) Then
                            ' The file name comes from the stored list name. For example, scene 12
                            ' named "Live" gives Scene_12_Live.nms.
                            sceneFile = "Scene_" & sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, rowIdx).Value.ToString() & "_" & IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneName & ".nms"
                            Try
                                ' Each file has its own Try, so one failed delete does not stop
                                ' the rest. A failed slot keeps its name and notes.
                                System.IO.File.Delete(GetSceneDirectory() & sceneFile)
                                IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneName = emptyString
                                sceneManagerDataGridView(sceneManagerSceneNameColumn.Index, rowIdx).Value = emptyString
                                IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneNotes = ""
                                sceneManagerDataGridView(sceneManagerSceneNotesColumn.Index, rowIdx).Value = ""
                                IxsaBexMDIParent.Scene_List.ProjScenes(sceneIdx).SceneValidStatus = False
                                sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, rowIdx).Value = My.Resources.Blank_lock
                            Catch
                                NetworkManagerMessageBox.ShowMB(Me, "Unable to clear the Scene " & sceneFile & ". Make sure the file is not Read-only.", "Scene Clear Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Missing/Corrupt Scene file: " & sceneFile)
                            End Try
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The "all scenes" commands are enabled if at least one slot is named. The auto-loader item is
    ''' also shown when the parent's flag allows it.
    ''' </summary>
    Private Sub ControlClearLockUnlockValidateAllScenesMenuItemVisiblity()
        Dim clearLockUnlockValidateIdx As Integer
        clearLockUnlockValidateIdx = 0

        ' Everything is disabled first, so the commands stay off when every slot is empty.
        sceneManagerClearAllScenesToolStripMenuItem.Enabled = False
        sceneManagerClearAllContextMenuItem.Enabled = False
        sceneManagerLockAllScenesToolStripMenuItem.Enabled = False
        sceneManagerLockAllContextMenuItem.Enabled = False
        sceneManagerUnlockAllScenesToolStripMenuItem.Enabled = False
        sceneManagerUnlockAllContextMenuItem.Enabled = False
        sceneManagerValidateAllSceneSettingsToolStripMenuItem.Enabled = False
        sceneManagerValidateAllContextMenuItem.Enabled = False
        For clearLockUnlockValidateIdx = 0 To (maxScenes - 1)
            If IxsaBexMDIParent.Scene_List.ProjScenes(clearLockUnlockValidateIdx).SceneName.ToString <> emptyString Then
                sceneManagerClearAllScenesToolStripMenuItem.Enabled = True
                sceneManagerClearAllContextMenuItem.Enabled = True
                sceneManagerLockAllScenesToolStripMenuItem.Enabled = True
                sceneManagerLockAllContextMenuItem.Enabled = True
                sceneManagerUnlockAllScenesToolStripMenuItem.Enabled = True
                sceneManagerUnlockAllContextMenuItem.Enabled = True
                sceneManagerValidateAllSceneSettingsToolStripMenuItem.Enabled = True
                sceneManagerValidateAllContextMenuItem.Enabled = True
                ' The auto-loader item is only ever made enabled and visible here. Emptying the
                ' slots does not hide it again.
                If IxsaBexMDIParent.sceneAutoLoader_EnabledFlag Then
                    sceneManagerLaunchAutoLoaderToolStripMenuItem.Enabled = True
                    sceneManagerLaunchAutoLoaderToolStripMenuItem.Visible = True
                End If

                ' Setting the loop variable to its last value makes Next end the loop after this
                ' pass, so the scan stops at the first named slot.
                clearLockUnlockValidateIdx = maxScenes - 1
            End If
        Next
    End Sub

    '
    ' Ensures that the Scene Manager menu settings are enabled/disabled based on the state of the
    ' current Scene file on the disk
    '
    Private Sub EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
        ' While the parent reports a project load, all single-scene commands stay disabled
        ' regardless of the row.
        If IxsaBexMDIParent.UIProjectLoad Then
            DisableAllSceneCommandsDuringLoad()
        Else
            Try
                ' The current row's slot is found through its number cell. A missing current row
                ' throws, and the Catch below posts the exception.
                If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName.ToString <> emptyString Then
                    sceneManagerValidateSceneSettingsToolStripMenuItem.Enabled = True
                    sceneManagerValidateContextMenuItem.Enabled = True
                    sceneManagerLockSceneToolStripMenuItem.Enabled = True
                    sceneManagerLockContextMenuItem.Enabled = True
                    sceneManagerUnlockSceneToolStripMenuItem.Enabled = True
                    sceneManagerUnlockContextMenuItem.Enabled = True
                    ' Recall is offered only for a slot whose file last passed validation.
                    If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus Then
                        sceneManagerRecallButton.Enabled = True
                        sceneManagerRecallContextMenuItem.Enabled = True
                        sceneManagerRecallSceneToolStripMenuItem.Enabled = True
                    Else
                        sceneManagerRecallButton.Enabled = False
                        sceneManagerRecallContextMenuItem.Enabled = False
                        sceneManagerRecallSceneToolStripMenuItem.Enabled = False
                    End If
                    ' A locked scene cannot be saved over, cleared, renamed or annotated. Lock and
                    ' Unlock stay enabled, so the lock can always be removed.
                    If IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneLockStatus Then
                        sceneManagerSaveButton.Enabled = False
                        sceneManagerSaveContextMenuItem.Enabled = False
                        sceneManagerSaveSceneToolStripMenuItem.Enabled = False
                        sceneManagerClearButton.Enabled = False
                        sceneManagerClearContextMenuItem.Enabled = False
                        sceneManagerClearSceneToolStripMenuItem.Enabled = False
                        sceneManagerDataGridView(Me.sceneManagerSceneNameColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = True
                        sceneManagerDataGridView(Me.sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = True
                    Else
                        sceneManagerSaveButton.Enabled = True
                        sceneManagerSaveContextMenuItem.Enabled = True
                        sceneManagerSaveSceneToolStripMenuItem.Enabled = True
                        sceneManagerClearButton.Enabled = True
                        sceneManagerClearContextMenuItem.Enabled = True
                        sceneManagerClearSceneToolStripMenuItem.Enabled = True
                        sceneManagerDataGridView(Me.sceneManagerSceneNameColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = False
                        sceneManagerDataGridView(Me.sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = False
                    End If
                Else
                    ' For an empty slot only Save is offered. Notes stay read-only until
                    ' sceneFirstSave makes them writable, while the name cell is left as it was.
                    sceneManagerSaveButton.Enabled = True
                    sceneManagerSaveContextMenuItem.Enabled = True
                    sceneManagerSaveSceneToolStripMenuItem.Enabled = True
                    sceneManagerClearButton.Enabled = False
                    sceneManagerClearContextMenuItem.Enabled = False
                    sceneManagerClearSceneToolStripMenuItem.Enabled = False
                    sceneManagerRecallButton.Enabled = False
                    sceneManagerRecallContextMenuItem.Enabled = False
                    sceneManagerRecallSceneToolStripMenuItem.Enabled = False
                    sceneManagerValidateSceneSettingsToolStripMenuItem.Enabled = False
                    sceneManagerValidateContextMenuItem.Enabled = False
                    sceneManagerLockSceneToolStripMenuItem.Enabled = False
                    sceneManagerLockContextMenuItem.Enabled = False
                    sceneManagerUnlockSceneToolStripMenuItem.Enabled = False
                    sceneManagerUnlockContextMenuItem.Enabled = False
                    sceneManagerDataGridView(Me.sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = True
                End If
            Catch ex As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            End Try
        End If
    End Sub

#Region "Scene Manager Utility Functions"

    '
    ' Utility functions used by the Scene Manager
    '
    'Returns the full scene directory, based on the project directory
    Private Function GetSceneDirectory() As String
        Dim sceneDir As String
        ' The folder is always relative to the current project. For example, a project directory
        ' "Show" gives "Show\Project Scenes\".
        sceneDir = IxsaBexMDIParent.CurrentProjectDirectory & "\Project Scenes\".Replace("\"c, IO.Path.DirectorySeparatorChar)
        Return sceneDir
    End Function

    'Returns the lock/validate/clean up file name 
    Private Function GetSceneFileName() As String
        Dim sceneFile As String = ""

        ' The name is built from the grid's number and name cells. For example, "03" and "Intro"
        ' give "Scene_03_Intro.nms". Save and rename targets use this form.
        sceneFile = "Scene_" & Me.GetSceneNumberString() & "_" & Me.GetSceneName() & ".nms"
        Return sceneFile
    End Function

    'Returns the lock/validate/clean up file name
    Private Function GetSceneFileName(ByVal rowIdx As Integer) As String
        Dim sceneFile As String = ""

        ' Same as above for any row, so the auto loader and the transfer event can name a scene
        ' that is not the current row.
        sceneFile = "Scene_" & Me.GetSceneNumberString(rowIdx) & "_" & Me.GetSceneName(rowIdx) & ".nms"
        Return sceneFile
    End Function

    'Returns the lock/validate/clean up file name 
    Private Function GetExistingSceneListFileName() As String
        Dim sceneFile As String = ""

        ' The name is built from the list's stored name, which is what the file on disk is called
        ' until a save or rename updates it. Existence checks, rename sources, recall and clear
        ' targets and log messages use this form.
        sceneFile = "Scene_" & Me.GetSceneNumberString() & "_" & IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex).SceneName & ".nms"
        Return sceneFile
    End Function

    'Returns the scene number in string format
    Private Function GetSceneNumberString() As String
        Dim sceneNumber As String = ""
        ' The padded text such as "05" is returned unchanged, so callers get the same form used in
        ' file names.
        sceneNumber = Me.sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, Me.sceneManagerDataGridView.CurrentRow.Index).Value.ToString
        Return sceneNumber
    End Function

    'Returns the scene number in string format
    Private Function GetSceneNumberString(ByVal rowIdx As Integer) As String
        Dim sceneNumber As String = ""
        sceneNumber = Me.sceneManagerDataGridView(Me.sceneManagerNumberColumn.Index, rowIdx).Value.ToString
        Return sceneNumber
    End Function

    ' Returns the index into the Scene Manager data structure
    Private Function GetSceneIndex() As Integer

        ' The default of -1 is returned when the number text does not parse. Callers index
        ' ProjScenes with the result directly.
        Dim iValue As Integer = -1

        If sceneManagerDataGridView.CurrentRow.Index > -1 Then
            If Integer.TryParse(GetSceneNumberString, iValue) Then
                ' An example: "05" parses to 5, and subtracting 1 gives slot 4.
                iValue = iValue - 1 ' shift from base 1 to base 0 index
            End If
        End If
        Return iValue

    End Function

    ' Gets the current validity status
    Private Function GetSceneValidityStatus() As Boolean

        Dim sceneValidity As Boolean = True

        ' This returns the stored flag, not a fresh check. Use ValidateScene to read the file
        ' again.
        sceneValidity = IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex).SceneValidStatus
        Return sceneValidity

    End Function

    ' Returns the scene name in string format
    Private Function GetSceneName() As String
        Dim sceneName As String = ""
        Dim objResult As Object = sceneManagerDataGridView(sceneManagerSceneNameColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value
        If objResult IsNot Nothing Then             ' Need to check to avoid exception
            sceneName = objResult.ToString          ' when a DataGridView cell value is in
        End If                                      ' original transient state (i.e., Nothing)

        ' An empty string is returned for an unset cell. The sentinel and any other text are
        ' returned as they are.
        Return sceneName
    End Function

    ' Returns the scene name in string format
    Private Function GetSceneName(ByVal rowIdx As Integer) As String
        Dim sceneName As String = ""
        Dim objResult As Object = sceneManagerDataGridView(sceneManagerSceneNameColumn.Index, rowIdx).Value
        If objResult IsNot Nothing Then             ' Need to check to avoid exception
            sceneName = objResult.ToString          ' when a DataGridView cell value is in
        End If                                      ' original transient state (i.e., Nothing)

        Return sceneName
    End Function

    ' Sets the Scene name in the current DataGridView sceneNameColumn
    Private Sub SetSceneName(ByVal sceneName As String)
        ' The value is written to the current row, which raises the grid's CellValueChanged event.
        sceneManagerDataGridView(sceneManagerSceneNameColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = sceneName
    End Sub

    ' Validates the Scene name entered by the user into the UI.
    ' Note that a return value of false will cause the caller
    ' to allow the user to change the value.
    Private Function ValidateUISceneName() As Boolean

        Dim resp As Boolean = True

        ' The sentinel and an empty cell are both rejected. Callers have already replaced blank
        ' names with a default, so this mainly catches direct use.
        If GetSceneName() = emptyString Or GetSceneName() = "" Then
            resp = False
            Dim dlgResult As Windows.Forms.DialogResult
            dlgResult = NetworkManagerMessageBox.ShowMB(Me, "A Scene name cannot be blank", "Scene Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            Dim c As Char


            Dim isBadFileName As Boolean = False
            Dim cName As String = GetSceneName()
            ' Every character is compared with Path.GetInvalidFileNameChars, because the name
            ' becomes part of the file name. For example, "A/B" is rejected for its '/'.
            For idx As Integer = 0 To cName.Length - 1
                c = cName(idx)
                For Each char1 As Char In System.IO.Path.GetInvalidFileNameChars()
                    If c = char1 Then
                        isBadFileName = True
                    End If
                Next char1
            Next idx
            If isBadFileName Then
                resp = False
                Dim dlgResult As Windows.Forms.DialogResult
                dlgResult = NetworkManagerMessageBox.ShowMB(Me, "Please enter a valid Scene file name. Invalid character found in the file name!", "Scene Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If
        ' False tells the caller to restore the stored name or skip the save, and the user has
        ' already been warned.
        Return resp

    End Function

    ' Validates the scene number and name combination
    Private Function ValidateScene(ByVal sceneNumber As String) As Boolean
        ' False is returned for an empty slot, a missing or unreadable file, or a validation
        ' status of InvalidParamError or worse.
        Dim resp As Boolean = False
        Dim fileName As String = ""
        Try
            localSceneValidationObject.ClearScene()
            ' An example: sceneNumber "05" gives CInt 5 - 1 = slot 4, and its stored name builds
            ' the file name.
            If (IxsaBexMDIParent.Scene_List.ProjScenes(CInt(sceneNumber) - 1).SceneName <> emptyString) Then
                fileName = "Scene_" & sceneNumber & "_" & IxsaBexMDIParent.Scene_List.ProjScenes(CInt(sceneNumber) - 1).SceneName & ".nms"
                ' LoadFromXml returns a new object, which replaces the validation field.
                ' mySceneContent is left alone.
                localSceneValidationObject = localSceneValidationObject.LoadFromXml(Of Scene_XML_Class)(GetSceneDirectory() & fileName)
                Me.nim = IxsaBexMDIParent.NMI
                Dim vrs As ValidationStsType
                vrs = localSceneValidationObject.ValidateScene(False)
                ' This applies the same pass threshold as RecallCurrentScene, so a scene that
                ' validates here is also accepted for recall.
                If vrs < ValidationStsType.VALIDATION_ERROR Then
                    resp = True
                Else
                    resp = False
                End If
            End If
        Catch     ' If a file is either missing or potentially corrupt
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, "Missing/corrupt Scene file: " & fileName)
        End Try

        Return resp
    End Function

    ' Validates if the Scene file already exists
    Private Function SceneFileAlreadyExists() As Boolean
        Dim resp As Boolean = False
        Dim fileName As String = ""

        ' The check is made against the name last stored in the list, not the grid cell.
        If System.IO.File.Exists(GetSceneDirectory() & GetExistingSceneListFileName) Then
            resp = True
        Else
            resp = False
        End If

        Return resp
    End Function

    '
    ' Disables a number of Project Manager and application-level commands during an active load
    '
    Private Sub DisableAllSceneAndProjectCommandsDuringLoad()
        'Disable scene manager buttons
        DisableAllSceneCommandsDuringLoad()
        ' The project commands are disabled as well, so the project cannot be saved, closed or
        ' switched while a scene is being sent. TransferEventProcessor enables them again.
        With IxsaBexMDIParent
            'Disable project manager buttons
            .appSaveProjectToolStripMenuItem.Enabled = False
            .appSaveProjectAsToolStripMenuItem.Enabled = False
            .appOpenProjectToolStripMenuItem.Enabled = False
            .appNewProjectToolStripMenuItem.Enabled = False
            .appCloseProjectToolStripMenuItem.Enabled = False
        End With
    End Sub
    '
    ' Disables all the Scene Manager commands during an active load
    '
    Private Sub DisableAllSceneCommandsDuringLoad()
        ' Only single-scene commands are affected. The "all scenes" items keep their state.
        sceneManagerSaveButton.Enabled = False
        sceneManagerSaveContextMenuItem.Enabled = False
        sceneManagerSaveSceneToolStripMenuItem.Enabled = False
        sceneManagerClearButton.Enabled = False
        sceneManagerClearContextMenuItem.Enabled = False
        sceneManagerClearSceneToolStripMenuItem.Enabled = False
        sceneManagerRecallButton.Enabled = False
        sceneManagerRecallContextMenuItem.Enabled = False
        sceneManagerRecallSceneToolStripMenuItem.Enabled = False
        sceneManagerValidateSceneSettingsToolStripMenuItem.Enabled = False
        sceneManagerValidateContextMenuItem.Enabled = False
        sceneManagerLockSceneToolStripMenuItem.Enabled = False
        sceneManagerLockContextMenuItem.Enabled = False
        sceneManagerUnlockSceneToolStripMenuItem.Enabled = False
        sceneManagerUnlockContextMenuItem.Enabled = False
        ' Notes are locked through the current row only, so this needs a current row.
        sceneManagerDataGridView(Me.sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = True
    End Sub

    '
    ' Event processor for the Scene Manager
    '
    Private Sub TransferEventProcessor(ByVal sts As DeviceTransferStatusType, ByVal errstr As String) Handles mySceneContent.TransferSceneToNIMEvent
        ' The current row's file name is the default for the log message. The auto-loader branch
        ' below replaces it.
        Dim sceneFile As String = GetSceneFileName()
        ' Clearing the flag lets the window close again once the transfer has ended.
        loadingSceneFlag = False

        ' The commands are restored for the current row. This call disables them again if a
        ' project load is still running.
        EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()

        'Added to reinitiate the Single Node Overview screen if loaded
        Dim networkOverviewSortColumn As DataGridViewColumn = NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortColumn()
        Dim networkOverviewSortDirection As ListSortDirection = NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortDirection()
        ' Only the first visible overview form found is re-sorted, so its rows reflect the values
        ' the scene just changed.
        For Each childForm As Form In IxsaBexMDIParent.MdiChildren
            If childForm.Visible Then
                'Added to reinitiate the Single Node Overview screen if loaded
                If childForm.Name = "NetworkOverview1ChildForm" Then
                    Dim dgv As NetworkManagerDataGridView = NetworkOverview1ChildForm.networkOverview1DataGridView
                    dgv.Sort(dgv.Columns(networkOverviewSortColumn.Name), networkOverviewSortDirection)
                    Exit For
                End If
            End If
        Next
        ' This re-enables the project commands that DisableAllSceneAndProjectCommandsDuringLoad
        ' turned off before the transfer.
        With IxsaBexMDIParent
            .appSaveProjectToolStripMenuItem.Enabled = True
            .appSaveProjectAsToolStripMenuItem.Enabled = True
            .appOpenProjectToolStripMenuItem.Enabled = True
            .appNewProjectToolStripMenuItem.Enabled = True
            .appCloseProjectToolStripMenuItem.Enabled = True
        End With

        ' This undoes DisableAllChildFormsDuringLoad, including on this form.
        EnableAllChildFormsDuringLoad()

        Windows.Forms.Application.UseWaitCursor = False
        Me.Cursor = Cursors.Arrow   ' default

        ' On an error the user sees the error text. The auto loader is continued only from the
        ' success branch, so a failed transfer does not lead to the next scene.
        If sts = DeviceTransferStatusType.TRANSFER_ERROR Then
            NetworkManagerMessageBox.ShowMB(Me, "An error occurred while downloading the Scene to the network." & vbCrLf & errstr, "Scene Load Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning)
        Else
            If (Me.autoLoadActive) Then
                ' autoLoadIdx is used as a row index here. This matches the auto loader, which
                ' only sends a scene whose row index equals its slot.
                sceneFile = GetSceneFileName(Me.autoLoadIdx)               'Write scene transfer status to event log
            End If

            EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Scene loaded to network: " & sceneFile)
            If (Me.autoLoadActive) Then                       'Scene transfer request was made from auto loader
                ' Each completed transfer starts the next one, so the auto loader runs as a chain
                ' of events on the UI thread, not as a loop or a thread.
                sceneManagerAutoLoadEngine()                 'engine, then reinitialize the auto loader.  This is
            End If                                           'required because the scene transfer function is
        End If                                               'asynchronous and doesn't complete at return of the call

    End Sub

#End Region

    '
    ' Manages data grid view column sorting by ensuring that data that must
    ' be sorted according to requirements is, indeed, so else sorted as
    ' found 
    '
    Private Sub sceneManagerDataGridView_SortCompare(ByVal sender As Object, e As DataGridViewSortCompareEventArgs) Handles sceneManagerDataGridView.SortCompare
        Dim sortState As Boolean
        Dim cellvalue1 As String
        Dim cellvalue2 As String
        Dim sortReady As Boolean
        Dim dgv As DataGridView
        dgv = CType(sender, DataGridView)

        sortState = True


        ' The cell values are compared as text, so the number column sorts correctly only because
        ' every number is zero-padded.
        cellvalue1 = e.CellValue1.ToString()
        cellvalue2 = e.CellValue2.ToString()

        sortReady = True

        'If caller sender is this grid view and one of the rows is blank for the Scene name, there may be a need
        'to coerse the sort result to incorporate non-blank rows at the top of the grid view.
        If (dgv.SortOrder = System.Windows.Forms.SortOrder.Ascending) AndAlso (e.Column.Name = "sceneManagerSceneNameColumn") Then

            ' The adjustment applies when exactly one of the two rows is empty. For example,
            ' "Zebra" against the sentinel gives -1, so named scenes come before empty slots.
            If (cellvalue1 = Me.emptyString) Xor (cellvalue2 = Me.emptyString) Then
                sortReady = False
                If (cellvalue1 = Me.emptyString) Then
                    e.SortResult = 1
                Else
                    e.SortResult = -1
                End If
            End If
        End If

        If (sortReady) Then   ' Standard sort processing
            ' String.Compare uses the current culture's ordering.
            e.SortResult = System.String.Compare(cellvalue1, cellvalue2)
        End If
        ' Ties are broken by number text, so equal values always sort in a fixed order. Padding
        ' makes "02" sort before "10".
        If (e.SortResult = 0) AndAlso (e.Column.Name <> "sceneManagerNumberColumn") Then
            'coerse sub sort to be by scene number to ensure always the same sort result
            ' if the sort column value for two rows is the same
            e.SortResult = System.String.Compare(Me.sceneManagerDataGridView.Rows(e.RowIndex1).Cells.Item("sceneManagerNumberColumn").Value.ToString(), Me.sceneManagerDataGridView.Rows(e.RowIndex2).Cells.Item("sceneManagerNumberColumn").Value.ToString())
        End If
        ' Setting Handled makes the grid use SortResult instead of its own comparison.
        e.Handled = True
    End Sub

    '
    ' Handles processing needed when the sort state of the DataGridView has changed.
    '
    Private Sub sceneManagerDataGridView_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles sceneManagerDataGridView.Sorted
        ' The new column and direction are stored in memory for OnShown and header clicks to apply
        ' again. The commands are then recalculated for the row that is current after sorting.
        SceneManagerSortUtil_GetSortParametersFromGrid()
        EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()

    End Sub

    '
    ' Handles processing needed when the current cell selection has changed.  Forces current cell selection
    ' to always return a cell in the Lock column.
    '
    Private Sub sceneManagerDataGridView_PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As System.Windows.Forms.DataGridViewCellEventArgs) Handles sceneManagerDataGridView.PreviewSetCurrentCellAddress
        'Disable scene validity icon and Scene grid column as current cell
        If (e.ColumnIndex > -1) AndAlso (e.ColumnIndex = sceneManagerSceneValidColumn.Index OrElse e.ColumnIndex = sceneManagerNumberColumn.Index) Then
            ' Because e is passed ByRef, replacing it moves the current cell to the lock column of
            ' the same row. For example, clicking the number cell of row 3 makes cell (lock, 3)
            ' current.
            e = New DataGridViewCellEventArgs(sceneManagerLockColumn.Index, e.RowIndex)
        End If
    End Sub

    '
    ' Handles processing associated with keyboard events triggered in the Scene Manager DataGridView
    '
    Private Sub sceneManagerDataGridView_ProcDataGridViewKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles sceneManagerDataGridView.ProcDataGridViewKey
        ' Columns in designer order are number 0, lock 1, name 2, valid 3 and notes 4. The moves
        ' below rely on valid sitting between name and notes.
        Dim dgv As DataGridView = sceneManagerDataGridView
        If dgv.CurrentCell IsNot Nothing Then

            ' A pending edit is committed first, so CellEndEdit runs its rename or save logic
            ' before the current cell moves.
            If (e.KeyCode = Windows.Forms.Keys.Tab) Then
                ' Handle condition where tab key is pressed with cursor in edit box
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                End If

                If Not e.Shift Then
                    handleTabKey(dgv)
                Else   ' Cell reverse direction when the Shift key low level modifier is pressed with the tab key
                    handleShiftTabKey(dgv)
                End If

                ' This statement is used to suppress to tab next-control/tab previous-control default key
                ' event handler in the base form class
                ' This also fixes the problem of an out-mode tab key while the current cell is a checkbox
                e.Handled = True


            ElseIf (e.KeyCode = Windows.Forms.Keys.Enter) Then
                ' Enter switches edit mode: it ends an active edit, or starts one on a writable
                ' cell with its text selected.
                If dgv.CurrentCell.IsInEditMode Then
                    dgv.EndEdit()
                Else
                    If dgv.CurrentCell.ReadOnly = False Then
                        dgv.BeginEdit(True)
                    End If
                End If
                e.Handled = True

            ElseIf (e.KeyCode = Windows.Forms.Keys.Left) Then
                ' An example: from notes (4), the cell to the left is valid (3), so the cursor
                ' moves to name (2). From lock (1) it stays put, which keeps the number column out
                ' of reach.
                Dim retValue As Integer = dgv.CurrentCellAddress.X
                If dgv.CurrentCell.IsInEditMode = False Then
                    If (Me.sceneManagerSceneValidColumn.Index = (retValue - 1)) Then
                        retValue = retValue - 2     ' Disable cell movement to scene valid icon
                    ElseIf (Me.sceneManagerLockColumn.Index <> retValue) Then
                        retValue = retValue - 1
                    End If
                    dgv.CurrentCell = dgv(retValue, dgv.CurrentCellAddress.Y)
                End If
                e.Handled = True

            ElseIf (e.KeyCode = Windows.Forms.Keys.Right) Then
                ' An example: from name (2), the cell to the right is valid (3), so the cursor
                ' moves to notes (4). From notes it stays put.
                Dim retValue As Integer = dgv.CurrentCellAddress.X
                If dgv.CurrentCell.IsInEditMode = False Then
                    If (Me.sceneManagerSceneValidColumn.Index = (retValue + 1)) Then
                        retValue = retValue + 2      ' Disable cell movement to scene valid icon
                    ElseIf (Me.sceneManagerSceneNotesColumn.Index <> retValue) Then
                        retValue = retValue + 1
                    End If
                    dgv.CurrentCell = dgv(retValue, dgv.CurrentCellAddress.Y)
                End If
                e.Handled = True

            ElseIf (e.KeyCode = Windows.Forms.Keys.Up) Or (e.KeyCode = Windows.Forms.Keys.Down) Then
                ' Disable keyboard cell entry when the up or down arrow key is down
                ' or the current cell is a checkbox type
                If dgv.IsCurrentCellDirty Then
                    ' While the current cell has uncommitted changes, Up and Down are consumed, so
                    ' the row cannot change with the edit pending.
                    e.Handled = True
                End If

            ElseIf (e.KeyCode = Windows.Forms.Keys.Delete) AndAlso (dgv.CurrentCell.ReadOnly = False) AndAlso (dgv.SelectedRows.Count < 2) AndAlso (dgv.CurrentCell.IsInEditMode = False) Then
                ' Handle condition where delete key is pressed with cursor not in edit box
                dgv.BeginEdit(True)
                ' Delete blanks the editor but commits nothing yet. When editing ends, CellEndEdit
                ' turns a blank name into "Scene NN" and asks whether to rename.
                dgv.EditingControl.Text = ""
                e.Handled = True

            ElseIf (e.KeyCode = Windows.Forms.Keys.Space) AndAlso (dgv.SelectedRows.Count < 2) Then  ' Handle condition when the space bar is pressed
                ' This handles the lock/unlock command
                If dgv.CurrentCellAddress.X = Me.sceneManagerLockColumn.Index Then
                    ' Space on the lock column toggles the lock through the menu handlers. Passing
                    ' Nothing as the event arguments is harmless because those handlers never read
                    ' them.
                    If (IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneLockStatus = True) Then
                        sceneManagerUnlockSceneToolStripMenuItem_Click(Me, Nothing)
                    Else
                        sceneManagerLockSceneToolStripMenuItem_Click(Me, Nothing)
                    End If

                    e.Handled = True
                End If
            End If

        Else ' current cell is nothing

            ' This statement is used to suppress to tab next-control/tab previous-control default key
            ' event handler in the base form class
            ' This also fixes the problem of an out-mode tab key while the current cell is a checkbox
            If (e.KeyCode = Windows.Forms.Keys.Tab) Then
                ' With no current cell, Tab starts at the first row's lock cell and Shift+Tab
                ' starts at the last row's notes cell.
                If Not e.Shift Then
                    handleTabKey(dgv)
                Else   ' Cell reverse direction when the Shift key low level modifier is pressed with the tab key
                    handleShiftTabKey(dgv)
                End If
                e.Handled = True
            End If
        End If

    End Sub

    '
    ' Handles processing associated with keyboard events triggered in the Scene Manager DataGridView (Dialog version - must be coded for)
    '
    Private Sub sceneManagerDataGridView_ProcDialogKey(ByVal sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs) Handles sceneManagerDataGridView.ProcDialogKey
        ' The dialog-key path uses the same handler, so Tab, Enter and the arrow keys behave alike
        ' whichever key stage sees them first.
        sceneManagerDataGridView_ProcDataGridViewKey(sender, e)
    End Sub

    '
    ' Encapsulates all processing needed when the tab key is pressed
    '
    Private Sub handleTabKey(ByRef dgv As DataGridView)

        If dgv.CurrentCell IsNot Nothing Then
            Dim rowIdx As Integer = dgv.CurrentCellAddress.Y
            Dim retValue As Integer = dgv.CurrentCellAddress.X
            ' An example: from name (2), the next cell is valid (3), so Tab jumps to notes (4).
            ' From lock (1), Tab moves to name (2).
            If (Me.sceneManagerSceneValidColumn.Index = (retValue + 1)) Then
                retValue = retValue + 2   ' Disable cell movement to SceneValid read only column
            ElseIf (Me.sceneManagerSceneNotesColumn.Index = retValue) Then
                ' End of line processing . . .
                If (rowIdx + 1) < dgv.RowCount Then
                    ' From notes, Tab wraps to the next row's lock cell. On the last row the
                    ' cursor stays on notes.
                    rowIdx = rowIdx + 1
                    retValue = Me.sceneManagerLockColumn.Index
                End If
            Else
                retValue = retValue + 1
            End If

            ' The row is selected explicitly, so the full-row highlight follows the new current
            ' cell even when it moves to another row.
            dgv.ClearSelection()
            dgv.Rows(rowIdx).Selected = True
            dgv.CurrentCell = dgv(retValue, rowIdx)
        Else
            dgv.Rows(0).Selected = True
            dgv.CurrentCell = dgv(Me.sceneManagerLockColumn.Index, 0)
        End If

    End Sub

    '
    ' Encapsulates all processing needed when the Shift-tab key is pressed
    '
    Private Sub handleShiftTabKey(ByRef dgv As DataGridView)
        If dgv.CurrentCell IsNot Nothing Then
            Dim rowIdx As Integer = dgv.CurrentCellAddress.Y
            Dim retValue As Integer
            retValue = dgv.CurrentCellAddress.X
            ' An example: from notes (4), the cell before it is valid (3), so Shift+Tab moves to
            ' name (2). From name (2) it moves to lock (1).
            If (Me.sceneManagerSceneValidColumn.Index = (retValue - 1)) Then
                retValue = retValue - 2   ' Disable cell movement to SceneValid read only column
            ElseIf (Me.sceneManagerLockColumn.Index = retValue) Then
                ' End of the line processing . . .
                If rowIdx > 0 Then
                    ' From lock, Shift+Tab wraps to the previous row's notes cell. On row 0 the
                    ' cursor stays on lock.
                    rowIdx = rowIdx - 1
                    retValue = Me.sceneManagerSceneNotesColumn.Index
                End If
            Else
                retValue = retValue - 1
            End If

            dgv.ClearSelection()
            dgv.Rows(rowIdx).Selected = True
            dgv.CurrentCell = dgv(retValue, rowIdx)
        Else
            ' With no current cell, Shift+Tab starts from the end of the grid.
            dgv.Rows(dgv.RowCount - 1).Selected = True
            dgv.CurrentCell = dgv(Me.sceneManagerSceneNotesColumn.Index, dgv.RowCount - 1)
        End If
    End Sub

    '
    ' Handles Save As.. when first saving a scene file
    '

    Private Function sceneFirstSave() As Boolean
        Dim saveDlgResult As DialogResult
        Dim localFileName As String = ""
        ' This returns True when nothing was saved, because the user answered No, the save failed,
        ' or no project directory exists. Callers then restore the stored name.
        Dim sceneSaveFirstCaller As Boolean = False
        Dim msgBoxInfo As String = ""
        Dim sceneName As String = ""


        ' The name is read from the grid, where the caller has already placed a validated or
        ' default name.
        sceneName = Me.GetSceneName()

        ' Scene files belong to a project, so saving needs the project directory to exist.
        If IO.Directory.Exists(IxsaBexMDIParent.CurrentProjectDirectory) Then
            ' Ask the user to confirm saving the Scene
            msgBoxInfo = "Do you want to save the Scene as """ & sceneName & """?"
            saveDlgResult = NetworkManagerMessageBox.ShowMB(Me, msgBoxInfo, "Scene Save", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If saveDlgResult = Windows.Forms.DialogResult.Yes Then
                ' After saving, the slot takes the new name, becomes valid, and gets writable
                ' notes and enabled Lock commands. The rest is refreshed by the caller.
                Me.SaveCurrentScene()
                If sceneSaveFailed Then
                    sceneSaveFirstCaller = True
                Else
                    IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = sceneName
                    IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneValidStatus = True
                    sceneManagerDataGridView(sceneManagerSceneValidColumn.Index, sceneManagerDataGridView.CurrentRow.Index).Value = My.Resources.Ok_icon
                    sceneManagerDataGridView(Me.sceneManagerSceneNotesColumn.Index, sceneManagerDataGridView.CurrentRow.Index).ReadOnly = False

                    sceneManagerLockContextMenuItem.Enabled = True
                    sceneManagerLockSceneToolStripMenuItem.Enabled = True
                End If


            ElseIf saveDlgResult = Windows.Forms.DialogResult.No Then
                sceneSaveFirstCaller = True
            End If
        Else

            sceneSaveFirstCaller = True

            NetworkManagerMessageBox.ShowMB(Me, "Scenes are stored as part of a project. Create a new project or open an existing project first.", "Scene Save Warning", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
        Return sceneSaveFirstCaller

    End Function

    ' Verifies if the user changed the Scene name or
    ' if the user edited a cell but then went back
    ' and changed the value back to the original scene name
    Private Function isSceneNameChanged() As Boolean

        Dim resp As Boolean = True

        ' AndAlso binds more tightly than OrElse. The name counts as unchanged when it equals the
        ' stored name, or when it is blank and the slot is empty. For example, stored "Intro" and
        ' cell "Intro" give False, while cell "Live" gives True.
        If (GetSceneName() = IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName) _
            OrElse (GetSceneName() = "") AndAlso (IxsaBexMDIParent.Scene_List.ProjScenes(GetSceneIndex()).SceneName = emptyString) Then

            resp = False
        End If

        Return resp
    End Function

    Private Sub sceneManagerDataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sceneManagerDataGridView.CurrentCellDirtyStateChanged
        ' As soon as a cell has uncommitted text, the single-scene commands are disabled, so
        ' nothing runs on a half-typed name. CellEndEdit or CellValueChanged turns them back on.
        If sceneManagerDataGridView.IsCurrentCellDirty Then
            'Disable scene manager buttons
            sceneManagerSaveButton.Enabled = False
            sceneManagerSaveSceneToolStripMenuItem.Enabled = False
            sceneManagerSaveContextMenuItem.Enabled = False
            sceneManagerClearButton.Enabled = False
            sceneManagerClearSceneToolStripMenuItem.Enabled = False
            sceneManagerClearContextMenuItem.Enabled = False
            sceneManagerRecallButton.Enabled = False
            sceneManagerRecallSceneToolStripMenuItem.Enabled = False
            sceneManagerRecallContextMenuItem.Enabled = False
            sceneManagerValidateSceneSettingsToolStripMenuItem.Enabled = False
            sceneManagerValidateContextMenuItem.Enabled = False
            sceneManagerLockSceneToolStripMenuItem.Enabled = False
            sceneManagerUnlockSceneToolStripMenuItem.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' These entry points do nothing unless this form is currently one of the parent's MDI
    ''' children.
    ''' </summary>
    Friend Sub SceneManagerRefreshSceneValidation()
        If IxsaBexMDIParent.MdiChildren.Contains(Me) Then
            sceneManagerValidateAllScenesCommon()
        End If
    End Sub

    ''' <summary>
    ''' The parent calls this when a project load starts, so scene commands are disabled until
    ''' SceneManagerRestoreSceneCommands is called.
    ''' </summary>
    Friend Sub SceneManagerDisableSceneCommandsDuringProjectLoad()
        If IxsaBexMDIParent.MdiChildren.Contains(Me) Then
            DisableAllSceneCommandsDuringLoad()
        End If
    End Sub

    ''' <summary>
    ''' This recalculates the commands for the current row. If the parent still reports a project
    ''' load, they stay disabled.
    ''' </summary>
    Friend Sub SceneManagerRestoreSceneCommands()
        If IxsaBexMDIParent.MdiChildren.Contains(Me) Then
            EnableOrDisableSaveClearRecallLockValidateUnlockSceneCommands()
        End If
    End Sub

#Region "Scene Auto Loader"

    ''' <summary>
    ''' The Abort button sets this flag, and the engine checks it before each slot. A transfer
    ''' already running still completes, and the engine then stops when that transfer's event calls
    ''' it again.
    ''' </summary>
    Private autoLoadAbort As Boolean = False

    ''' <summary>
    ''' This is the slot index of the scene most recently sent. TransferEventProcessor reads it to
    ''' name the file in its log entry.
    ''' </summary>
    Private autoLoadIdx As Integer
    ''' <summary>
    ''' TransferEventProcessor checks this flag to decide whether a finished transfer should start
    ''' the next auto-load step.
    ''' </summary>
    Private autoLoadActive As Boolean = False

#Region "Scene Auto Load Engine"

    Private Sub sceneManagerAutoLoadEngineInit()

        autoLoadAbort = False

        ' Starting at the last slot makes the first increment wrap to 0, so the first cycle begins
        ' with scene 01.
        autoLoadIdx = maxScenes - 1

        Me.autoLoadActive = True

        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Scene Loader init complete.  Starting Auto Load Engine.")

        ' The first scene is sent directly. Each later scene is started from
        ' TransferEventProcessor.
        sceneManagerAutoLoadEngine()

    End Sub

    Private Sub sceneManagerAutoLoadEngine()
        Dim iCtr As Integer
        Dim sceneAutoLoadFinished As Boolean
        Dim rowCtr As Integer

        sceneAutoLoadFinished = True
        iCtr = 0

        Try
            ' One call examines at most maxScenes slots. It stops after starting one transfer, or
            ' after a full lap with nothing loadable, and in that case no further step is
            ' scheduled.
            While sceneAutoLoadFinished = True AndAlso (autoLoadAbort = False AndAlso iCtr < maxScenes)
                ' An example: after slot 98 the index wraps to 0, which repeats the cycle without
                ' end until Abort is pressed.
                If (autoLoadIdx >= maxScenes - 1) Then
                    autoLoadIdx = 0
                Else
                    autoLoadIdx = autoLoadIdx + 1
                End If

                ' This writes a progress trace to the console, such as "autoLoadIdx =4 out of 99".
                Console.WriteLine("autoLoadIdx =" & autoLoadIdx.ToString & " out of " & maxScenes.ToString)
                If (IxsaBexMDIParent.Scene_List.ProjScenes(autoLoadIdx).SceneName <> emptyString) Then
                    rowCtr = autoLoadIdx
                    ' The row is taken to be the slot index, so a slot is sent only while its row
                    ' has not moved. For example, if sorting puts "09" at row 4, slot 4 is skipped
                    ' in that lap.
                    If (CInt(Me.sceneManagerDataGridView(sceneManagerNumberColumn.Index, rowCtr).Value) = autoLoadIdx + 1) Then
                        ' The file is validated first in the separate validation object, then
                        ' loaded again into mySceneContent so that its events reach
                        ' TransferEventProcessor.
                        If ValidateScene(sceneManagerDataGridView(sceneManagerNumberColumn.Index, rowCtr).Value.ToString) Then
                            'Insert the current setup into the NIM collection
                            Me.mySceneContent.ClearScene()
                            Me.mySceneContent = Me.mySceneContent.LoadFromXml(Of Scene_XML_Class)(GetSceneDirectory() & GetSceneFileName(rowCtr))
                            Me.nim = IxsaBexMDIParent.NMI

                            Dim vrs As ValidationStsType
                            vrs = Me.mySceneContent.ValidateScene(False)

                            ' This uses the same pass threshold as manual recall. A scene that
                            ' fails it is skipped and the loop moves to the next slot.
                            If vrs < ValidationStsType.VALIDATION_ERROR Then  'device data has been validated at file load time
                                ' Unlike manual recall, only the commands are disabled here. The
                                ' child forms stay enabled, so the Abort button remains usable.
                                DisableAllSceneAndProjectCommandsDuringLoad()

                                Me.mySceneContent.TransferSceneToNIM(False)

                                ' Ending the loop keeps at most one transfer running. The next
                                ' slot is taken up when this transfer's completion event arrives.
                                sceneAutoLoadFinished = False
                            End If
                        End If
                    End If
                End If

                iCtr = iCtr + 1
            End While
        Catch ex As Exception
            ' An exception here ends the current call without starting a transfer, so the chain
            ' stops.
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
        End Try

    End Sub

#End Region

    Private Sub LaunchAutoLoaderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerLaunchAutoLoaderToolStripMenuItem.Click
        Dim autoLoaderWarning As DialogResult

        autoLoaderWarning = NetworkManagerMessageBox.ShowMB(Me, "This will launch the Scene Manager Auto Loader.  All scenes for this project will be consecutively loaded one at a time, " & vbCrLf & _
                             "and then this process will repeat.  The Auto Loader will run continuously until cancelled by the user via the Abort button." & vbCrLf & vbCrLf & _
                             "Are you sure you want to run the Auto Loader?", "Scene File Auto Loader", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        ' The loader starts only after the user confirms the continuous-run warning.
        If autoLoaderWarning = Windows.Forms.DialogResult.Yes Then
            ' The launch item is disabled and Abort is shown, so only one auto-load chain can be
            ' started from this window at a time.
            sceneManagerLaunchAutoLoaderToolStripMenuItem.Enabled = False
            sceneManagerAutoLoadAbortButton.Visible = True
            sceneManagerAutoLoadAbortButton.Enabled = True
            sceneManagerAutoLoadEngineInit()
        End If

    End Sub


    Private Sub sceneManagerAutoLoadAbortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sceneManagerAutoLoadAbortButton.Click
        ' Abort only sets the flag and restores the buttons. A transfer already sent is not
        ' cancelled and still finishes through TransferEventProcessor.
        Me.autoLoadAbort = True
        Me.sceneManagerAutoLoadAbortButton.Visible = False
        Me.sceneManagerAutoLoadAbortButton.Enabled = False
        Me.sceneManagerLaunchAutoLoaderToolStripMenuItem.Enabled = True
        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Scene Auto Load Engine shutting down.")
    End Sub

#End Region

End Class
