Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.Runtime.InteropServices
Imports System.ComponentModel

''' <summary>
''' The grid creates this control because it is the cell's EditType. It passes key messages to the
''' inner text entry box, and choosing a slot marks the cell dirty and ends the edit.
''' </summary>
Public Class DGV_AudioOutSlotSelectionComboBoxControl
  Inherits AudioOutSlotSelectionComboBox
  Implements IDataGridViewEditingControl

  ' messages must still get to combobox from grid handling 'enter'
  ' Can't figure out a way to suppress these such that the combobox works like rest of the cell without them...
  ' ...so turn them back on
  <DllImport("USER32.DLL", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
  Public Shared Overloads Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
  End Function

#Region " IDataGridViewEditingControl "
  ''' <summary>
  ''' The grid sets dataGridView and rowIndex through the interface properties. myValueChanged is
  ''' the dirty flag the grid reads.
  ''' </summary>
  Private dataGridView As DataGridView
  Private myValueChanged As Boolean
  Private rowIndex As Integer
  ''' <summary>
  ''' Stays False until PrepareEditingControlForEdit finishes, so selections made while preparing
  ''' do not mark the cell dirty.
  ''' </summary>
  Private reportChange As Boolean = False

  Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
    Get
      Return dataGridView
    End Get
    Set(ByVal value As DataGridView)
      dataGridView = value
    End Set
  End Property

  ''' <summary>
  ''' The getter returns Text whatever the context. The setter copies a changed value's string
  ''' into Text and then calls CommitText; Mono hands back the unchanged text as the edit begins,
  ''' which must not commit and end the edit.
  ''' </summary>
  Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
    Get
      Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
    End Get
    Set(ByVal value As Object)
      If Me.Text <> value.ToString() Then
        Me.Text = value.ToString()
        CommitText()
      End If
    End Set
  End Property

  Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
    Get
      Return rowIndex
    End Get
    Set(ByVal value As Integer)
      rowIndex = value
    End Set
  End Property

  ''' <summary>
  ''' OnSlotSelected sets this once per edit, and PrepareEditingControlForEdit clears it.
  ''' </summary>
  Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
    Get
      Return myValueChanged
    End Get
    Set(ByVal value As Boolean)
      myValueChanged = value
    End Set
  End Property

  Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
    Get
      Return Cursors.Default
    End Get
  End Property

  ''' <summary>
  ''' Returning False tells the grid not to reposition the control after a value change.
  ''' </summary>
  Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Up, Down and Enter always stay with the control. Left, Right, Home, End and Delete stay only
  ''' while the caret can still act inside the text box. For left-to-right text "12" with the
  ''' caret at 1, Right is kept. At the end, Right goes to the grid, which moves to the next cell.
  ''' Right-to-left text mirrors the checks.
  ''' </summary>
  Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
    Select Case (keyData)
      Case Keys.Up, Keys.Down
        Return True
      Case Keys.Enter
        Return True
      Case Keys.Right
        If Not Me._SlotTextEntryBox Is Nothing Then
          If (Me.RightToLeft = RightToLeft.No And _
              (Me._SlotTextEntryBox.SelectionLength <> 0 Or _
               (Me._SlotTextEntryBox.SelectionStart <> Me._SlotTextEntryBox.Text.Length))) Or _
             (Me.RightToLeft = RightToLeft.Yes And _
              (Me._SlotTextEntryBox.SelectionLength <> 0 Or _
               (Me._SlotTextEntryBox.SelectionStart <> 0))) Then
            Return True
          End If
        End If
      Case Keys.Left
        If Not Me._SlotTextEntryBox Is Nothing Then
          If (Me.RightToLeft = RightToLeft.No And _
              (Me._SlotTextEntryBox.SelectionLength <> 0 Or _
               (Me._SlotTextEntryBox.SelectionStart <> 0))) Or _
             (Me.RightToLeft = RightToLeft.Yes And _
              (Me._SlotTextEntryBox.SelectionLength <> 0 Or _
               (Me._SlotTextEntryBox.SelectionStart <> Me._SlotTextEntryBox.Text.Length))) Then
            Return True
          End If
        End If
      Case Keys.Home, Keys.End
        If Not Me._SlotTextEntryBox Is Nothing Then
          ' Home and End stay with the control unless the selection already spans the whole
          ' text.
          If Me._SlotTextEntryBox.SelectionLength <> Me._SlotTextEntryBox.Text.Length Then
            Return True
          End If
        End If
      Case Keys.Delete
        If Not Me._SlotTextEntryBox Is Nothing Then
          If Me._SlotTextEntryBox.SelectionLength > 0 Or _
             Me._SlotTextEntryBox.SelectionStart < Me._SlotTextEntryBox.Text.Length Then
            Return True
          End If
        End If
    End Select
    ' Any key not kept above, including the arrows at the text edges, goes to whichever side the
    ' grid does not claim.
    Return Not dataGridViewWantsInputKey
  End Function

  ''' <summary>
  ''' Only the font and colours are applied. Alignment and padding from the style are ignored
  ''' here.
  ''' </summary>
  Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
    Me.Font = dataGridViewCellStyle.Font
    Me.BackColor = dataGridViewCellStyle.BackColor
    Me.ForeColor = dataGridViewCellStyle.ForeColor
  End Sub

  Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
    Return Me.Text
  End Function

  ''' <summary>
  ''' Reporting is switched off around SelectAll, and the dirty flag is reset before reporting is
  ''' switched back on. This order keeps preparation from counting as an edit.
  ''' </summary>
  Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    reportChange = False

    If selectAll Then
      Me._SlotTextEntryBox.SelectAll()
    End If

    myValueChanged = False
    reportChange = True
  End Sub

  Private Sub NotifyDataGridViewOfValueChange()
  End Sub

#End Region

  ''' <summary>
  ''' The first selection after preparation marks the cell dirty, exactly once per edit. EndEdit
  ''' then commits Text as the formatted value. After that the base OnSlotSelected runs.
  ''' </summary>
  Protected Overrides Sub OnSlotSelected(ByVal slot As Integer)
    If dataGridView IsNot Nothing Then
      If (reportChange And Not myValueChanged) Then
        myValueChanged = True
        dataGridView.NotifyCurrentCellDirty(True)
      End If

      dataGridView.EndEdit()
    End If
    MyBase.OnSlotSelected(slot)
  End Sub

  Public Sub Cleanup()
    ' Called from the cell's DetachEditingControl, so the drop-down is disposed each time an
    ' edit ends.
    MyBase.disposeDropDown()
  End Sub

  ' Forward key messages to the slot text entry box.
  Protected Overrides Function ProcessKeyEventArgs(ByRef m As System.Windows.Forms.Message) As Boolean
    ' Returning True reports the message as handled, so this control's own KeyDown, KeyPress and
    ' KeyUp processing does not run for it.
    Me._SlotTextEntryBox.WindowTarget.OnMessage(Message.Create(Me._SlotTextEntryBox.Handle, m.Msg, m.WParam, m.LParam))
    Return True
  End Function
End Class
