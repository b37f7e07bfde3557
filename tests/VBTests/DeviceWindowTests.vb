Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

''' <summary>
''' Device window jobs on the demo project, offline: each device opens its own window from the
''' Network Overview, and the device window's menus switch its panels and lock its front panel.
''' </summary>
Public Class DeviceWindowTests

    ''' <summary>
    ''' Selects the device's row and opens its window with the overview's Device > Open Device
    ''' Window item, as a user does.
    ''' </summary>
    Private Shared Function OpenWindow(ByVal overview As NetworkOverview1ChildForm, ByVal type As DeviceTypeId) As Form
        SelectRows(overview, type)
        overview.networkOverviewOpenDeviceWindowToolStripMenuItem.PerformClick()
        Dim p As IxsaBexMDIParent = Launch()
        Assert.True(Settle(Function() p.ActiveMdiChild IsNot overview))
        Return p.ActiveMdiChild
    End Function

    Private Shared Function Menu(ByVal f As Form) As DeviceMenuControl
        Return f.Controls.OfType(Of DeviceMenuControl)().Single()
    End Function

    <Fact>
    Public Sub EachDeviceTypeOpensItsOwnWindowOnce()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim expected As New Dictionary(Of DeviceTypeId, Type) From {
            {DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, GetType(InputDevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, GetType(OutputDevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, GetType(DIODevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_MIC_IN_0, GetType(MicPreDevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_MERGER_0, GetType(MH10DevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_ASI_0, GetType(ASIDevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0, GetType(RCIDeviceChildForm)},
            {DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, GetType(Y2MY16DevicePodChildForm)},
            {DeviceTypeId.DEVICE_TYPE_ALLFRAME_0, GetType(AllFrameDevicePodChildForm)}}
        For Each pair As KeyValuePair(Of DeviceTypeId, Type) In expected
            Dim f As Form = OpenWindow(o, pair.Key)
            Assert.IsType(pair.Value, f)
            Assert.Equal(DeviceOf(o, pair.Key).DeviceLabel, f.Text)
            ' Asked again with the overview in front, the program brings the same window forward.
            o.Activate()
            Assert.Same(f, OpenWindow(o, pair.Key))
            f.Close()
        Next

        ' A Y2 card in 8x8 mode has its own window. The mode is the card's own; offline the program
        ' sets it from the project in supervisor mode, as here.
        Dim y2 As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0)
        Launch().NMI.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE
        y2.Y2My16ModeFlag = False
        Launch().NMI.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        Assert.True(Settle(Function() Not y2.Y2My16ModeFlag))
        Assert.IsType(Of Y2MY08DevicePodChildForm)(OpenWindow(o, DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0))
    End Sub

    <Fact>
    Public Sub ViewMenuShowsThePanelsOfTheChosenView()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim f As DevicePodChildForm = CType(OpenWindow(o, DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0), DevicePodChildForm)
        Dim m As DeviceMenuControl = Menu(f)
        Dim views As New Dictionary(Of ToolStripMenuItem, Boolean()) From {
            {m.View_InputsToNetwork_ToolStripMenuItem, {True, False, False}},
            {m.View_OutputsFromNetwork_ToolStripMenuItem, {False, True, False}},
            {m.View_InputsAndOutputs_ToolStripMenuItem, {True, True, False}},
            {m.View_Presets_ToolStripMenuItem, {True, True, True}},
            {m.View_DeviceOverview_ToolStripMenuItem, {False, False, False}}}
        For Each view As KeyValuePair(Of ToolStripMenuItem, Boolean()) In views
            view.Key.PerformClick()
            Pause()
            Assert.Equal(view.Value, {f.DeviceInputsCtrl.Parent.Visible, f.DeviceOutputsCtrl.Parent.Visible, f.DevicePresetsCtrl.Parent.Visible})
            Assert.True(f.DeviceOverviewCtrl.Parent.Visible)
            Assert.Equal({view.Key}, m.View_ToolStripDropDownButton.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(i) i.Checked))
        Next
    End Sub

    <Fact>
    Public Sub ToolsMenuLocksAndUnlocksTheFrontPanel()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim dev As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        Dim m As DeviceMenuControl = Menu(OpenWindow(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0))
        m.Tools_ToolStripDropDownButton.ShowDropDown()
        m.Tools_LockFrontPanel_ToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() dev.EditLockFlag))
        m.Tools_UnlockFrontPanel_ToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() Not dev.EditLockFlag))
        m.Tools_ToolStripDropDownButton.HideDropDown()
    End Sub

End Class
