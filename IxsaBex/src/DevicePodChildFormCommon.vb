Imports Pro64AnetNim

Partial Public Class DevicePodChildFormCommon

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal deviceDataSource As DataInterface.NetworkManager.NMIDevice, ByVal DeviceOverViewControl As DeviceOverviewControl)
        MyBase.New(deviceDataSource, DeviceOverViewControl)
        InitializeComponent()

        ' The count check keeps AudioInChans(0) from being read when the device has no inputs;
        ' only the first input's flag decides the width.
        If NimDevice.AudioInChannelCt > 0 AndAlso NimDevice.AudioInChans(0).MicPreFlag Then
            ' Widens the inputs panel from the designer's 332 pixels.
            DeviceInputsToNetworkPanel.Width = 582
        End If

        ' Panels are registered in layout order: overview, inputs, outputs, then presets below.
        DevicePanelList.Add(DeviceOverviewPanel)
        DevicePanelList.Add(DeviceInputsToNetworkPanel)
        DevicePanelList.Add(DeviceOutputsFromNetworkPanel)
        DevicePanelList.Add(DevicePresetsPanel)

    End Sub

End Class
