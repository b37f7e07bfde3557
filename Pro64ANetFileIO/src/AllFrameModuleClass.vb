Imports Pro64ANetUtil
''' <summary>
''' Pairs a module's slot index with its module type. Both are stored as given, and a new instance
''' holds index 0 and the enum's zero value until assigned.
''' </summary>
Public Class AllFrameModuleClass
    Friend Structure AllFrameModuleSlotStructure
        Public ModuleIdx As Integer
        Public ModuleType As ModuleTypeId
    End Structure

    Private mAllFrameModuleSlots As AllFrameModuleSlotStructure

    Public Property ModuleIdxTag() As Integer
        Get
            Return mAllFrameModuleSlots.ModuleIdx
        End Get
        Set(ByVal value As Integer)
            mAllFrameModuleSlots.ModuleIdx = value
        End Set
    End Property

    Public Property ModuleTypeTag() As ModuleTypeId
        Get
            Return mAllFrameModuleSlots.ModuleType
        End Get
        Set(ByVal value As ModuleTypeId)
            mAllFrameModuleSlots.ModuleType = value
        End Set
    End Property
End Class
