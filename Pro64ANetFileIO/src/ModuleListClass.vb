Imports Pro64ANetUtil

''' <summary>
''' Wraps one ModuleTypeId, which starts at that enum's zero value until ModuleType is assigned.
''' </summary>
Public Class ModuleListClass
    Private mModuleType As ModuleTypeId
    Public Property ModuleType() As ModuleTypeId
        Get
            Return mModuleType
        End Get
        Set(ByVal Value As ModuleTypeId)
            mModuleType = Value
        End Set
    End Property
End Class
