Imports System
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridView

''' <summary>
''' This DataGridView editing control class is copied from the MS sample and modified
''' for our more particular usage.  All in one editing class.
''' </summary>
''' <remarks></remarks>
Public Class DGV_NumericUpDownEditingControl
    Inherits NumericUpDown
    Implements IDataGridViewEditingControl

#Region "STATIC VARIABLES"

    ''' <summary>
    ''' These are the Win32 key-down message and the up and down arrow virtual-key codes.
    ''' OnMouseWheel sends them to the inner text box so that a wheel movement acts like an
    ''' arrow key press.
    ''' </summary>
    Const WM_KEYDOWN As Integer = &H100
    Const VK_UP As Integer = &H26
    Const VK_DOWN As Integer = &H28

#End Region

#Region "FIELDS"

    ' backing store for data grid view
    Private dataGridView As DataGridView

    ' Is the editing control in a changed state
    Private myValueChanged As Boolean
    ''' <summary>
    ''' The row of the cell being edited. The grid sets it through EditingControlRowIndex.
    ''' </summary>
    Private rowIndex As Integer
    ' default number of numbers that can be entered.
    Private _maxInputLength As Integer = 3

#End Region

#Region "PROPERTIES"

#Region "MaxInputLength - PUBLIC"

    ''' <summary>
    ''' Maximum number of digits that can be input into the control.  Value 
    ''' returned from fields are key number based.
    ''' </summary>
    ''' <value></value>
    ''' <returns>maximum number of digits</returns>
    ''' <remarks></remarks>
    Public Property MaxInputLength() As Integer
        Get
            Return _maxInputLength
        End Get
        Set(ByVal value As Integer)
            ' The value is not validated. With a limit of 0 or less, a digit key is accepted
            ' only while text is selected, because it then replaces the selection.
            _maxInputLength = value
        End Set
    End Property

#End Region

#End Region

#Region "METHODS"

#Region "NotifyDataGridViewOfValueChange - PRIVATE"
    ''' <summary>
    ''' Whenever the value of the control changes that value must be propagated to
    ''' the DataGridView.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NotifyDataGridViewOfValueChange()
        ' only do this if the value changed to have true
        If Not myValueChanged Then
            ' any notification means information changed
            myValueChanged = True
            ' The grid is told only on the first change, and the flag is cleared only through
            ' EditingControlValueChanged. EditingControlDataGridView must already be set, or
            ' this call fails on Nothing.
            dataGridView.NotifyCurrentCellDirty(True)
        End If
    End Sub

#End Region

#Region "SendMessage - PUBLIC"

    <System.Runtime.InteropServices.DllImport("USER32.DLL", CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

#End Region

#End Region


#Region "IDataGridViewEditingControl Implementation"

#Region "constructor"
    ''' <summary>
    ''' Create a new instance of the Numeric up down Editing control element
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' With TabStop off, tabbing does not stop on the editor itself.
        Me.TabStop = False

    End Sub
#End Region

#Region "OnKeyPress"
    ''' <summary>
    ''' Notify the DataGridView that the contents of the cell
    ''' have changed.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim isValidInput As Boolean = False
        ' This relies on the NumericUpDown's second child being its text box. The cast throws
        ' if that child is anything else.
        Dim textBox As TextBox = CType(Me.Controls(1), TextBox)

        ' allow values that are only numbers
        If Char.IsDigit(e.KeyChar) Then
            ' allow numbers if there is not a max input length or if within the max input length
            If textBox.TextLength < Me._maxInputLength OrElse textBox.SelectionLength > 0 Then
                ' A digit is accepted when the text is below the limit or a selection will be
                ' replaced. With a limit of 3, "120" with no selection rejects a digit, while
                ' "120" with "2" selected accepts one.
                isValidInput = True

            End If
        ElseIf e.KeyChar = ControlChars.Back Then
            ' backspace
            isValidInput = True
        Else
            ' Separators and the minus sign come from the current culture. Only
            ' single-character symbols can match a single key press.
            Dim nfi As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
            Dim decimalSeparator As String = nfi.NumberDecimalSeparator
            Dim groupSeparator As String = nfi.NumberGroupSeparator
            Dim negativeSign As String = nfi.NegativeSign

            ' only allow decimal point when decimal places is not 0
            If Me.DecimalPlaces > 0 AndAlso Not String.IsNullOrEmpty(decimalSeparator) AndAlso decimalSeparator.Length = 1 Then
                ' The decimal separator key is considered only when DecimalPlaces is greater
                ' than 0.
                isValidInput = isValidInput OrElse decimalSeparator(0) = e.KeyChar
            End If

            ' only allow separator when thousands separator is set to true
            If Me.ThousandsSeparator AndAlso Not String.IsNullOrEmpty(groupSeparator) AndAlso groupSeparator.Length = 1 Then
                ' The group separator key is considered only when ThousandsSeparator is on.
                isValidInput = isValidInput OrElse groupSeparator(0) = e.KeyChar
            End If

            ' accept - only if the minimum is negative or maximum is negative
            If Me.Maximum < 0 OrElse Me.Minimum < 0 Then
                If Not String.IsNullOrEmpty(negativeSign) AndAlso negativeSign.Length = 1 Then
                    ' The minus key is considered only when the range reaches below zero, for
                    ' example with Minimum -10.
                    isValidInput = isValidInput OrElse negativeSign(0) = e.KeyChar
                End If
            End If
        End If

        ' Accepted keys, including backspace, go to the base handler and mark the cell dirty.
        ' Rejected keys set Handled, so the character never reaches the text box.
        If isValidInput Then
            MyBase.OnKeyPress(e)

            NotifyDataGridViewOfValueChange()

        Else
            e.Handled = True

        End If

    End Sub
#End Region

#Region "OnValueChanged"
    ''' <summary>
    ''' Value changes made while the control lacks focus, such as setting Value in code, do not
    ''' mark the cell dirty. Only focused changes do.
    ''' </summary>
    Protected Overrides Sub OnValueChanged(ByVal e As System.EventArgs)
        ' The base runs first, so ValueChanged handlers see the new value before the grid is
        ' notified.
        MyBase.OnValueChanged(e)

        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        If (Me.Focused) Then
            NotifyDataGridViewOfValueChange()
        End If
    End Sub
#End Region

#Region "ProcessKeyEventArgs"

    ''' <summary>
    ''' Handles process key arguments
    ''' </summary>
    ''' <param name="m">Windows message</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessKeyEventArgs(ByRef m As System.Windows.Forms.Message) As Boolean

        ' Every key message given to the editor is forwarded to the inner text box and
        ' reported as handled. The base runs only when that child is Nothing.
        Dim textBox As TextBox = CType(Me.Controls(1), TextBox)

        If Not (textBox Is Nothing) Then
            textBox.WindowTarget.OnMessage(Message.Create(textBox.Handle, m.Msg, m.WParam, m.LParam))
            Return True
        End If

        Return MyBase.ProcessKeyEventArgs(m)

    End Function

#End Region

#Region "OnMouseWheel"
    ''' <summary>
    ''' Each wheel event sends exactly one arrow key, whatever the size of Delta. The base
    ''' handler is not called, so the default NumericUpDown wheel handling does not run.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim textBox As TextBox = CType(Me.Controls(1), TextBox)

        If Not (textBox Is Nothing) Then
            ' perform mouse wheel actions for the cell editing
            ' Mono passes a plain MouseEventArgs, which has no Handled flag.
            Dim handledMouseEventArgs As HandledMouseEventArgs = TryCast(e, HandledMouseEventArgs)
            If handledMouseEventArgs IsNot Nothing Then handledMouseEventArgs.Handled = True

            ' A positive Delta, such as 120 for one notch away from the user, acts as Up. Zero
            ' or a negative Delta acts as Down.
            If e.Delta > 0 Then
                textBox.WindowTarget.OnMessage(Message.Create(textBox.Handle, WM_KEYDOWN, CType(VK_UP, IntPtr), CType(0, IntPtr)))
            Else
                textBox.WindowTarget.OnMessage(Message.Create(textBox.Handle, WM_KEYDOWN, CType(VK_DOWN, IntPtr), CType(0, IntPtr)))
            End If
        End If


    End Sub

#End Region


    ''' <summary>
    ''' This property represents the hosting DataGridView that contains 
    ''' the editing control.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditingControlDataGridView() As System.Windows.Forms.DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            ' The grid assigns this when it hosts the editor. NotifyDataGridViewOfValueChange
            ' and ApplyCellStyleToEditingControl both use it without a Nothing check.
            Return dataGridView
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            dataGridView = value
        End Set
    End Property

    ''' <summary>
    ''' This property represents the formatted value of the cell's contents.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditingControlFormattedValue() As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The getter always formats in the Formatting context. Display-specific behaviour
            ' applies only through direct calls to GetEditingControlFormattedValue.
            Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
        End Get
        Set(ByVal value As Object)
            ' The value must not be Nothing, because ToString is called on it.
            Me.Text = value.ToString()
            ' Mono reads and hands back the value after PrepareEditingControlForEdit, which drops
            ' the selection; it is selected again so the first typed digit replaces the value.
            Me.Select(0, Me.Text.Length)
        End Set
    End Property

    ''' <summary>
    ''' This property represents the rowIndex of the cell that contains
    ''' the editing control.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditingControlRowIndex() As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndex
        End Get
        Set(ByVal value As Integer)
            rowIndex = value
        End Set
    End Property

    ''' <summary>
    ''' This property represents a Boolean value that indicates whether
    ''' the value of the editing control has changed.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EditingControlValueChanged() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            ' Set by NotifyDataGridViewOfValueChange. Resetting it here lets the next change
            ' notify the grid again.
            Return myValueChanged
        End Get
        Set(ByVal value As Boolean)
            myValueChanged = value
        End Set
    End Property

    ''' <summary>
    '''  This property represents the cursor used for the editing panel, 
    '''  that is, the portion of the cell that not occupied by the editing control, if any.
    '''  This property takes into account the editing mode.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EditingPanelCursor() As System.Windows.Forms.Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return Cursors.Default
        End Get
    End Property

    ''' <summary>
    '''  This property overrides the default cell behavior that causes the editing control 
    '''  to be repositioned whenever the value changes.
    '''  Implement this to return the value false if the editing control does not
    '''  need to be repositioned when its value changes.
    ''' </summary>
    ''' <value>When overridden in a derived class, returns the value false, if the editing control does not 
    ''' need to be repositioned when its value changes; otherwise, returns the value true.</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' Returning False means the grid does not re-lay out the editor each time its
            ' value changes.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returning True keeps the key in the editor, and a fall-through ends at the final line.
    ''' For Right with left-to-right text, "42" with the caret after "2" and no selection falls
    ''' through, so the grid can move to the next cell.
    ''' </summary>
    Public Function EditingControlWantsInputKey(ByVal keyData As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Let the DataGridView have everything except for arrow, end, home, and delete keys
        Dim textBox As TextBox
        Select Case keyData
            Case Keys.Right
                textBox = CType(Me.Controls(1), TextBox)
                If Not textBox Is Nothing Then

                    ' If the end of the selection is at the end of the string, let the DataGridView treat the key.
                    If (Me.RightToLeft = RightToLeft.No AndAlso Not (textBox.SelectionLength = 0 And textBox.SelectionStart = textBox.Text.Length)) OrElse (Me.RightToLeft = RightToLeft.Yes And Not (textBox.SelectionLength = 0 And textBox.SelectionStart = 0)) Then
                        Return True
                    End If
                End If
            Case Keys.Left
                textBox = CType(Me.Controls(1), TextBox)
                If Not textBox Is Nothing Then

                    ' If the end of the selection is at the beginning of the string, let the dataGrid view treat the key.
                    If (Me.RightToLeft = RightToLeft.No And Not (textBox.SelectionLength = 0 And textBox.SelectionStart = 0)) OrElse (Me.RightToLeft = RightToLeft.Yes And Not (textBox.SelectionLength = 0 And textBox.SelectionStart = textBox.Text.Length)) Then
                        Return True
                    End If
                End If

            Case Keys.Down
                ' Up and Down always stay with the editor, so the arrows change the number
                ' instead of moving between rows. NumericUpDown keeps Value within
                ' Minimum..Maximum, so at a bound this assigns the same value again.
                If Me.Value <= Me.Minimum Then
                    Me.Value = Me.Minimum
                End If
                Return True
            Case Keys.Up
                If Me.Value >= Me.Maximum Then
                    Me.Value = Me.Maximum
                End If
                Return True

            ' Home and End stay with the editor unless the whole text is selected. For
            ' example, "42" with both characters selected lets the grid decide.
            Case Keys.End, Keys.Home
                textBox = CType(Me.Controls(1), TextBox)
                If Not textBox Is Nothing Then
                    If textBox.SelectionLength <> textBox.Text.Length Then
                        Return True
                    End If
                End If

            Case Keys.Delete
                textBox = CType(Me.Controls(1), TextBox)
                ' Delete stays with the editor while there is a selection or a character after
                ' the caret.
                If Not textBox Is Nothing AndAlso (textBox.SelectionLength > 0 Or textBox.SelectionStart < textBox.Text.Length) Then
                    Return True
                End If
        End Select

        ' Any other key goes to the editor only when the grid does not want it.
        Return Not dataGridViewWantsInputKey
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font


        ' A translucent back color is made opaque and also given to the editing panel.
        ' ForeColor is copied from the style in both cases.
        If dataGridViewCellStyle.BackColor.A < 255 Then
            ' The NumericUpDown control does not support transparent back colors
            Dim opaqueBackColor As Color = Color.FromArgb(255, dataGridViewCellStyle.BackColor)
            Me.BackColor = opaqueBackColor
            dataGridView.EditingPanel.BackColor = opaqueBackColor
        Else
            Me.BackColor = dataGridViewCellStyle.BackColor
        End If
        Me.ForeColor = dataGridViewCellStyle.ForeColor

    End Sub
    Public Function GetEditingControlFormattedValue(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' UserEdit is set only for the duration of the formatting and is restored in Finally,
        ' even when formatting throws.
        Dim oldUserEdit As Boolean = Me.UserEdit
        Try
            ' UserEdit is True for every context except one that includes Display.
            Me.UserEdit = ((context And DataGridViewDataErrorContexts.Display) = 0)
            If Me.ThousandsSeparator Then
                ' The number of decimals follows DecimalPlaces. With 2 decimals, 1234.5
                ' formats as "1,234.50" under "N2" in a culture that uses comma grouping, or
                ' as "1234.50" under "F2".
                Return Me.Value.ToString("N" + Me.DecimalPlaces.ToString())
            Else
                Return Me.Value.ToString("F" + Me.DecimalPlaces.ToString())
            End If
        Catch ex As Exception
        Finally
            Me.UserEdit = oldUserEdit
        End Try
        ' Reached only when formatting threw, because both branches above return.
        Return ""
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit
        Dim textBox As TextBox = CType(Me.Controls(1), TextBox)
        If Not textBox Is Nothing Then
            ' selectAll selects the whole text. Otherwise the caret is placed after the last
            ' character with no selection.
            If selectAll Then
                textBox.SelectAll()
            Else
                textBox.SelectionStart = textBox.Text.Length
            End If
        End If

    End Sub

#End Region

End Class
