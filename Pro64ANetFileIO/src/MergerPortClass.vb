Imports System
''' <summary>
''' Holds only a port label and trims it the same way as the other port classes. A label that is
''' Nothing, whether set that way or never assigned, reads back as String.Empty, and surrounding
''' spaces are removed.
''' </summary>
Public Class MergerPortClass
    Friend Structure MergerPortStructure
        Public Label As String
    End Structure

    Private mMergerPorts As MergerPortStructure

    Public Property LabelTag() As String
        Get
            If mMergerPorts.Label IsNot Nothing Then
                Return mMergerPorts.Label.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing Then
                mMergerPorts.Label = value.Trim()
            Else
                mMergerPorts.Label = String.Empty
            End If
        End Set
    End Property
End Class
