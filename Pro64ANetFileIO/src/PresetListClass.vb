''' <summary>
''' Holds a single preset name, which stays Nothing until the property is set.
''' </summary>
Public Class PresetListClass
    Private mPresetName As String
    Public Property PresetName() As String
        Get
            Return mPresetName
        End Get
        Set(ByVal Value As String)
            mPresetName = Value
        End Set
    End Property
End Class
