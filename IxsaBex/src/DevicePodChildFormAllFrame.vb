Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Window variant with one input and one output panel. Its device constructor registers the
''' overview, input, output and presets panels as DevicePanelList slots 0 to 3.
''' </summary>
Public Class DevicePodChildFormAllFrame

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Sub New(deviceDataSource As NMIDevice, DeviceOverViewControl As DeviceOverviewControl)
        MyBase.New(deviceDataSource, DeviceOverViewControl)

        InitializeComponent()
        DevicePanelList.Add(DeviceOverviewPanel)
        DevicePanelList.Add(DeviceInputsToNetworkPanel)
        DevicePanelList.Add(DeviceOutputsFromNetworkPanel)
        DevicePanelList.Add(DevicePresetsPanel)
    End Sub

End Class
