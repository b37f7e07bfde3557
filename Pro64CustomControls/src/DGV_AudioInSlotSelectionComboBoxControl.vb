''' <summary>
''' The grid creates this control because it is the input slot cell's EditType. It passes key
''' messages to the inner text entry box, and choosing a slot marks the cell dirty and ends the
''' edit; the input twin of DGV_AudioOutSlotSelectionComboBoxControl.
''' </summary>
Public Class DGV_AudioInSlotSelectionComboBoxControl
    Inherits AudioInSlotSelectionComboBox
    Implements IDataGridViewEditingControl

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
    ''' The setter copies a changed value's string into Text and commits it; Mono hands back the
    ''' unchanged text as the edit begins, which must not commit and end the edit.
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

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Up, Down and Enter always stay with the control; Left, Right, Home, End and Delete stay
    ''' while the caret can still act inside the text box.
    ''' </summary>
    Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Dim box As TextBox = Me._SlotTextEntryBox
        Select Case keyData
            Case Keys.Up, Keys.Down, Keys.Enter
                Return True
            Case Keys.Right
                If box.SelectionLength <> 0 OrElse box.SelectionStart <> box.Text.Length Then Return True
            Case Keys.Left
                If box.SelectionLength <> 0 OrElse box.SelectionStart <> 0 Then Return True
            Case Keys.Home, Keys.End
                If box.SelectionLength <> box.Text.Length Then Return True
            Case Keys.Delete
                If box.SelectionLength > 0 OrElse box.SelectionStart < box.Text.Length Then Return True
        End Select
        Return Not dataGridViewWantsInputKey
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.BackColor = Color.FromArgb(255, dataGridViewCellStyle.BackColor)
        Me.ForeColor = dataGridViewCellStyle.ForeColor
    End Sub

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Text
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        reportChange = False
        If selectAll Then
            Me._SlotTextEntryBox.SelectAll()
        End If
        myValueChanged = False
        reportChange = True
    End Sub

    ''' <summary>
    ''' The first selection after preparation marks the cell dirty; every selection ends the edit,
    ''' which commits Text as the formatted value.
    ''' </summary>
    Protected Overrides Sub OnSlotSelected(ByVal slot As Integer)
        If dataGridView IsNot Nothing Then
            If reportChange AndAlso Not myValueChanged Then
                myValueChanged = True
                dataGridView.NotifyCurrentCellDirty(True)
            End If
            dataGridView.EndEdit()
        End If
        MyBase.OnSlotSelected(slot)
    End Sub

    Public Sub Cleanup()
        MyBase.disposeDropDown()
    End Sub

    ''' <summary>
    ''' Key messages the grid hands to this control are passed on to the slot text entry box.
    ''' </summary>
    Protected Overrides Function ProcessKeyEventArgs(ByRef m As Message) As Boolean
        Me._SlotTextEntryBox.WindowTarget.OnMessage(Message.Create(Me._SlotTextEntryBox.Handle, m.Msg, m.WParam, m.LParam))
        Return True
    End Function

End Class
