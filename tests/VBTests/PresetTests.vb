' Each test gets a new instance. The constructor opens the demo unless nine devices are already
' loaded. It then opens the 6416i window in the view with presets, and keeps its device, presets
' grid and preset folder. Dispose closes every child window. The tests name presets in the grid,
' which asks for confirmation. They use the Presets menu through Presets, which opens the
' drop-down first. Then they check channel 8's label and the .nmd files on disk.
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO

''' <summary>
''' Device presets offline, through a device window's preset tables and its Presets menu: the
''' files live in the open project's Device Presets folder.
''' </summary>
Public Class PresetTests
    Implements IDisposable

    Private ReadOnly p As IxsaBexMDIParent
    Private ReadOnly f As DevicePodChildForm
    Private ReadOnly dev As NMIDevice
    Private ReadOnly dp As DataGridView
    Private ReadOnly folder As String

    Public Sub New()
        p = Launch()
        ' A project already loaded with nine devices, such as one left by another test class, is
        ' reused instead of reopened.
        If p.NMI.DeviceList.Count <> 9 Then Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
        f = CType(DeviceEditTests.OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0), DevicePodChildForm)
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS_OUTS_AND_PRESETS)
        DeviceEditTests.Pump()
        dev = f.NimDevice
        dp = f.DevicePresetsCtrl.dp1DataGridView
        ' Preset files sit under the project directory in "Device Presets", in the subfolder named
        ' by the device's PresetPath.
        folder = Path.Combine(p.CurrentProjectDirectory, "Device Presets", f.DeviceUserData.PresetPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_CloseAllChildForms()
        DeviceEditTests.Pump()
    End Sub

    Private Sub SetLabel(ByVal text As String)
        ' Channel index 7, the eighth input, carries the label that presets save and recall; the
        ' change is awaited before going on.
        dev.AudioInChans(7).Label = text
        Assert.True(Settle(Function() dev.AudioInChans(7).Label = text))
    End Sub

    Private Sub SelectPreset(ByVal row As Integer)
        dp.CurrentCell = dp.Item(f.DevicePresetsCtrl.presetNameColumn1.Index, row)
        DeviceEditTests.Pump()
    End Sub

    ''' <summary>
    ''' Opens the window's Presets menu as a user does and clicks the item, answering the
    ''' question it asks with the button; returns the text shown.
    ''' </summary>
    Private Function Presets(ByVal item As Func(Of DeviceMenuControl, ToolStripMenuItem), ByVal words As String, ByVal button As String) As String
        ' Single fails unless the window holds exactly one DeviceMenuControl among its direct
        ' controls.
        Dim m As DeviceMenuControl = f.Controls.OfType(Of DeviceMenuControl)().Single()
        m.Presets_ToolStripDropDownButton.ShowDropDown()
        DeviceEditTests.Pump()
        ' Confirm answers the dialog whose text contains the given words with the named button,
        ' and returns the text it showed.
        Dim shown As String = DeviceEditTests.Confirm(words, button, Sub() item(m).PerformClick())
        m.Presets_ToolStripDropDownButton.HideDropDown()
        Return shown
    End Function

    <Fact>
    Public Sub SavedPresetIsRecalled()
        SetLabel("Other")
        SelectPreset(1)
        ' Typing a name into an empty row and confirming saves the current state, label "Other",
        ' as the preset "Keep".
        dp.BeginEdit(True)
        dp.EditingControl.Text = "Keep"
        DeviceEditTests.Confirm("Preset", "Yes", Sub() dp.EndEdit())
        ' Saving again over the named preset asks first.
        SetLabel("Vocal")
        SelectPreset(1)
        ' Saving to a named row asks before overwriting, and Yes stores the label "Vocal".
        Assert.Contains("overwrite the Device Preset ""Keep""", Presets(Function(m) m.Presets_SaveDevicePreset_ToolStripMenuItem, "overwrite", "Yes"))
        SetLabel("Changed")
        SelectPreset(1)
        ' Recalling row 1 after the label changed must bring back "Vocal".
        Presets(Function(m) m.Presets_RecallDevicePreset_ToolStripMenuItem, "Preset", "OK")
        Assert.True(Settle(Function() dev.AudioInChans(7).Label = "Vocal"))
    End Sub

    <Fact>
    Public Sub NamedPresetIsSavedThenClearedAndAllCleared()
        SetLabel("Named")
        SelectPreset(2)
        dp.BeginEdit(True)
        dp.EditingControl.Text = "Mine"
        DeviceEditTests.Confirm("Preset", "Yes", Sub() dp.EndEdit())
        ' Row index 2 is stored as Preset_03 followed by the name, so the number is the row plus
        ' one, in two digits.
        Dim file As String = Path.Combine(folder, "Preset_03_Mine.nmd")
        Assert.True(IO.File.Exists(file))

        SelectPreset(2)
        Assert.Contains("clear the Device Preset ""Mine""", Presets(Function(m) m.Presets_ClearDevicePreset_ToolStripMenuItem, "clear", "Yes"))
        Assert.False(IO.File.Exists(file))

        SelectPreset(0)
        Assert.Contains("clear ALL the Device Presets", Presets(Function(m) m.Presets_ClearAllDevicePresets_ToolStripMenuItem, "clear ALL", "Yes"))
        ' Clear All removes every .nmd file in the device's preset folder.
        Assert.Empty(Directory.GetFiles(folder, "*.nmd"))
    End Sub
End Class
