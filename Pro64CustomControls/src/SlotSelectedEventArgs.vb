''' <summary>
''' Event data that carries one slot number. The value is set once by the constructor and
''' exposed read-only, so an event handler cannot change it before later handlers see it.
''' </summary>
Public Class SlotSelectedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Written only by the constructor.
    ''' </summary>
    Private _slotValue As Integer

#Region "Properties"

    ''' <summary>
    ''' Get the associated slot value.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SlotValue() As Integer
        Get
            Return _slotValue
        End Get
    End Property
#End Region

#Region "Methods"

#Region "New"
    ''' <summary>
    ''' Create a new instance of the Slot argument.
    ''' </summary>
    ''' <param name="slotValue">Slot value</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal slotValue As Integer)
        _slotValue = slotValue
    End Sub
#End Region

#End Region

End Class
