Option Strict On
Option Explicit On



''' <summary>
''' Holds one scene-device-to-network-device pairing as two integer properties that store and return
''' values unchanged, so callers must keep the network index at one or above and the scene index at
''' zero or above.
''' </summary>
Public Class SceneToNimMapClass

    ' Native Instrument Machine.Device Index. We can have multile devices of the same type per Pro64 network and system. NIM devices indexes start at 1. 0 is invalid device.
    Private mNimDevIndex As Integer
    ' Scene.Device index. We can have multiple devices of the same type per scene. Scene devices start at zero.
    Private mSceneDevIndex As Integer


#Region " Properties "

    Public Property NimDevIndex() As Integer
        Get
            NimDevIndex = mNimDevIndex
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is stored, including zero, which the field comment marks as invalid.
            mNimDevIndex = Value
        End Set
    End Property

    Public Property SceneDevIndex() As Integer
        Get
            SceneDevIndex = mSceneDevIndex
        End Get
        Set(ByVal Value As Integer)
            ' Negative values are stored as given.
            mSceneDevIndex = Value
        End Set
    End Property
#End Region

End Class
