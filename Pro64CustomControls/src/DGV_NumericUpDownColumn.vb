''' <summary>
''' Represents a column of the DataGridView containing DGV_NumericUpDownCells as its CellTemplate.
''' Maximum and MaxInputLength are kept on the template, so rows added later receive them.
''' </summary>
Public Class DGV_NumericUpDownColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New DGV_NumericUpDownCell())
    End Sub

    ''' <summary>
    ''' Largest value the editor accepts.
    ''' </summary>
    Public Property Maximum() As Decimal
        Get
            Return DirectCast(CellTemplate, DGV_NumericUpDownCell).Maximum
        End Get
        Set(ByVal value As Decimal)
            DirectCast(CellTemplate, DGV_NumericUpDownCell).Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Largest number of digits that can be typed into the editor.
    ''' </summary>
    Public Property MaxInputLength() As Integer
        Get
            Return DirectCast(CellTemplate, DGV_NumericUpDownCell).MaxInputLength
        End Get
        Set(ByVal value As Integer)
            DirectCast(CellTemplate, DGV_NumericUpDownCell).MaxInputLength = value
        End Set
    End Property

End Class
