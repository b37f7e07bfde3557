Imports System
Imports Pro64ANetUtil
''' <summary>
''' Keeps one port's label and base slot. The label is trimmed on the way in and on the way out, so
''' "  A1 " reads as "A1", and Nothing reads as String.Empty.
''' </summary>
Public Class ASIPortClass
    Friend Structure ASIPortStructure
        Public Label As String
        Public BaseSlot As AsiPortBaseSlot
    End Structure

    Private mAsiPorts As ASIPortStructure

    Public Property LabelTag() As String
        Get
            If mAsiPorts.Label IsNot Nothing Then
                Return mAsiPorts.Label.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing Then
                mAsiPorts.Label = value.Trim()
            Else
                mAsiPorts.Label = String.Empty
            End If
        End Set
    End Property

    ''' <summary>
    ''' The base slot is stored as given; until it is set, it holds the enum's zero value.
    ''' </summary>
    Public Property BaseSlotTag() As AsiPortBaseSlot
        Get
            Return mAsiPorts.BaseSlot
        End Get
        Set(ByVal value As AsiPortBaseSlot)
            mAsiPorts.BaseSlot = value
        End Set
    End Property
End Class
