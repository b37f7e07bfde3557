Imports Pro64AnetNim.DataInterface.NetworkManager
''' <summary>
''' Bundles a network manager interface with a device so both can be passed around as one object;
''' each property simply stores and returns what is assigned, without checks or change notification.
''' </summary>
Public Class DeviceResources
    Private _nmi As NetworkManagerInterface
    Private _nmiDevice As NMIDevice

    Public Property NMI() As NetworkManagerInterface
        Get
            Return Me._nmi
        End Get
        Set(ByVal Value As NetworkManagerInterface)
            Me._nmi = Value
        End Set
    End Property

    Public Property NMIDevice() As NMIDevice
        Get
            Return Me._nmiDevice
        End Get
        Set(ByVal Value As NMIDevice)
            Me._nmiDevice = Value
        End Set
    End Property
End Class
