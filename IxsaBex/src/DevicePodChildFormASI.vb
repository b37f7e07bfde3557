Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Window variant with two equal 377-pixel output panels. Its device constructor registers the
''' overview, both output panels and the presets panel as slots 0 to 3.
''' </summary>
Public Class DevicePodChildFormASI

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Sub New(deviceDataSource As NMIDevice, DeviceOverViewControl As DeviceOverviewControl)
        MyBase.New(deviceDataSource, DeviceOverViewControl)

        InitializeComponent()
        ' This order must match the DevicePanelId values that OnLoad indexes.
        DevicePanelList.Add(DeviceOverviewPanel)
        DevicePanelList.Add(DeviceOutputsFromNetworkPanel_1)
        DevicePanelList.Add(DeviceOutputsFromNetworkPanel_2)
        DevicePanelList.Add(DevicePresetsPanel)
    End Sub

End Class
