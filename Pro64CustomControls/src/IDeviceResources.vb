''' <summary>
''' Implemented by the controls, forms and grid columns that need the network manager interface
''' and the device they work on.
''' </summary>
Public Interface IDeviceResources
    Property DeviceResources() As DeviceResources
End Interface
