''' <summary>
''' A cell that shows its value as text and is edited with a DGV_NumericUpDownEditingControl
''' limited to 0 .. Maximum and to MaxInputLength digits.
''' </summary>
Public Class DGV_NumericUpDownCell
    Inherits DataGridViewCell

    Private _maximum As Decimal = 100D
    Private _maxInputLength As Integer = 3

    Public Property Maximum() As Decimal
        Get
            Return _maximum
        End Get
        Set(ByVal value As Decimal)
            _maximum = value
        End Set
    End Property

    Public Property MaxInputLength() As Integer
        Get
            Return _maxInputLength
        End Get
        Set(ByVal value As Integer)
            _maxInputLength = value
        End Set
    End Property

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(DGV_NumericUpDownEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' The editor's text is parsed back into a Decimal when the edit is committed.
    ''' </summary>
    Public Overrides Property ValueType() As Type
        Get
            Return If(MyBase.ValueType, GetType(Decimal))
        End Get
        Set(ByVal value As Type)
            MyBase.ValueType = value
        End Set
    End Property

    Public Overrides ReadOnly Property FormattedValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property

    ''' <summary>
    ''' The base copies only the standard cell state, so the limits are copied here.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim cell As DGV_NumericUpDownCell = DirectCast(MyBase.Clone(), DGV_NumericUpDownCell)
        cell.Maximum = Me.Maximum
        cell.MaxInputLength = Me.MaxInputLength
        Return cell
    End Function

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim editor As DGV_NumericUpDownEditingControl = TryCast(DataGridView.EditingControl, DGV_NumericUpDownEditingControl)
        If editor IsNot Nothing Then
            editor.Maximum = Me.Maximum
            editor.MaxInputLength = Me.MaxInputLength
            editor.Text = If(initialFormattedValue, "").ToString()
        End If
    End Sub

    ''' <summary>
    ''' Digits start an edit directly, as in the slot cells.
    ''' </summary>
    Public Overrides Function KeyEntersEditMode(ByVal e As KeyEventArgs) As Boolean
        If IsKeyCodeNumeric(e.KeyCode) Then
            Return True
        End If
        Return MyBase.KeyEntersEditMode(e)
    End Function

    ''' <summary>
    ''' Paints the background, the border and the formatted value, centred.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, _
        ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, _
        ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        Dim selected As Boolean = (cellState And DataGridViewElementStates.Selected) <> 0
        If (paintParts And DataGridViewPaintParts.Background) <> 0 Then
            Using backBrush As New SolidBrush(If(selected, cellStyle.SelectionBackColor, cellStyle.BackColor))
                graphics.FillRectangle(backBrush, cellBounds)
            End Using
        End If
        If (paintParts And DataGridViewPaintParts.Border) <> 0 Then
            PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)
        End If
        If (paintParts And DataGridViewPaintParts.ContentForeground) <> 0 AndAlso formattedValue IsNot Nothing Then
            TextRenderer.DrawText(graphics, formattedValue.ToString(), cellStyle.Font, cellBounds, _
                If(selected, cellStyle.SelectionForeColor, cellStyle.ForeColor), _
                TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End If
    End Sub

End Class
