''' <summary>
''' Channel Naming
''' </summary>
''' <remarks></remarks>
Public Class Channel_Names_Class

#Region "Properties"
    ''' <summary>
    ''' Both names start as Nothing and are stored exactly as assigned, with no trimming, no length
    ''' check and no link between the slot name and the channel name.
    ''' </summary>
    Private mSlotName As String
    Private mChName As String

    Public Property SlotName() As String
        Get
            Return mSlotName
        End Get
        Set(ByVal value As String)
            mSlotName = value
        End Set
    End Property

    Public Property ChName() As String
        Get
            Return mChName
        End Get
        Set(ByVal value As String)
            mChName = value
        End Set
    End Property

#End Region
End Class
