' Shares helpers among test classes and then drives the Network Overview window. OverviewApp opens
' a fresh demo copy and waits for its overview. It finds a device's row by type, selects rows as
' Ctrl-click would, and fills the project object as saving does so tests can read what would be
' written. The tests edit grid cells through the editing control and click the header through
' OnMouseClick. They answer dialogs through Answer and click menu items. Then they check device
' flags, grid text and the project. DeviceOf takes the first device of a type, so each test acts
' on that one device.
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil
Imports Pro64_A_Net_File_IO

Friend Module OverviewApp
    ''' <summary>
    ''' Opens a fresh copy of the demo project in the running program, as File > Open Project does,
    ''' and returns the Network Overview once its grid shows the devices.
    ''' </summary>
    Friend Function OpenDemo() As NetworkOverview1ChildForm
        Launch()
        ' The program's load posts its end to the UI thread's context, as under the program's own
        ' message loop.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' Each call opens its own copy of the demo, so edits made by one test do not reach the
        ' next.
        Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
        ' Opening a project closes the windows and reopens those the project lists, the overview
        ' among them.
        Dim overview As NetworkOverview1ChildForm = Nothing
        ' The form is re-read from My.Forms on every poll, since opening a project closes windows
        ' and the default instance may be a new object. The last one seen is captured by the
        ' closure and returned once it is visible with all nine demo devices.
        Assert.True(Settle(Function()
                               overview = IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm
                               Return overview.Visible AndAlso overview.networkOverview1DataGridView.RowCount = 9
                           End Function))
        Return overview
    End Function

    ''' <summary>
    ''' Lets the program run its message loop for a moment, as it does between a user's actions.
    ''' </summary>
    Friend Sub Pause(Optional ByVal ms As Integer = 300)
        ' A fixed deadline: the condition turns true only once the clock passes it, for example
        ' 300 ms after the call by default. Settle's result is ignored because reaching the
        ' deadline is the only aim.
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Settle(Function() DateTime.Now > until)
    End Sub

    ''' <summary>
    ''' Selects the rows of the devices of the given types, as a user does with Ctrl-click.
    ''' </summary>
    Friend Sub SelectRows(ByVal overview As NetworkOverview1ChildForm, ByVal ParamArray types As DeviceTypeId())
        Dim g As DataGridView = overview.networkOverview1DataGridView
        ' CurrentCell is set before ClearSelection because moving the current cell can change the
        ' selection. The loop then selects exactly the rows of the given types. types must hold at
        ' least one entry, since types(0) is read.
        g.CurrentCell = g(overview.locationNetworkOverview1Column.Index, RowOf(overview, types(0)))
        g.ClearSelection()
        For Each t As DeviceTypeId In types
            g.Rows(RowOf(overview, t)).Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Fills the open project from the program's state the way File > Save Project does before
    ''' it writes the file.
    ''' </summary>
    Friend Function ProjectAsSaved() As Project_XML_Class
        Dim p As IxsaBexMDIParent = Launch()
        ' The model, the open child windows and the scene list are copied into p.myProject, and
        ' that same object is returned.
        IxsaBexMDIParentUtil.TransferToProjectProcesses(p.myProject, p.NMI, p.MdiChildren, p.Scene_List)
        Return p.myProject
    End Function

    Friend Function RowOf(ByVal overview As NetworkOverview1ChildForm, ByVal type As DeviceTypeId) As Integer
        ' The index in myNIMDeviceListData is used as the grid row, since the tests read that list
        ' as the devices in the order shown; it is -1 if the device is absent.
        Return overview.myNIMDeviceListData.IndexOf(DeviceOf(overview, type))
    End Function

    Friend Function DeviceOf(ByVal overview As NetworkOverview1ChildForm, ByVal type As DeviceTypeId) As NMIDevice
        ' First throws when no device of the type is in the list, for example one hidden by the
        ' filter.
        Return overview.myNIMDeviceListData.First(Function(d) d.TypeId = type)
    End Function
End Module

''' <summary>
''' Network Overview jobs on the demo project, offline, through the window's own menu items, grid
''' and dialogs.
''' </summary>
Public Class NetworkOverviewTests

    ''' <summary>
    ''' NotifyCurrentCellDirty(True) marks the cell as changed, so EndEdit commits the text set on
    ''' the editing control. EndEdit returns False if validation cancels the edit, which fails the
    ''' assertion.
    ''' </summary>
    Private Shared Sub EditCell(ByVal g As DataGridView, ByVal column As DataGridViewColumn, ByVal row As Integer, ByVal text As String)
        g.CurrentCell = g(column.Index, row)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = text
        g.NotifyCurrentCellDirty(True)
        Assert.True(g.EndEdit())
    End Sub

    Private Shared Function Column(ByVal g As DataGridView, ByVal col As DataGridViewColumn) As List(Of String)
        ' Reads the text the user sees in every row, in display order. Convert.ToString turns a
        ' missing value into "", which is how unlabelled devices compare below.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(col.Index).FormattedValue)).ToList()
    End Function

    <Fact>
    Public Sub GridListsTheDevicesWithTypeSlotRangesAndRemoteGroup()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim g As DataGridView = o.networkOverview1DataGridView
        ' The grid must start with the model's device labels sorted by the default string
        ' comparer, that is, sorted by device name.
        Assert.Equal(Launch().NMI.DeviceList.Select(Function(d) d.DeviceLabel).OrderBy(Function(s) s),
                     Column(g, o.deviceNetworkOverview1Column))
        Dim mic As Integer = RowOf(o, DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
        ' The mic input device covers input slots 1-16 and is in remote group "Group 1"; the
        ' analog output covers output slots 1-16.
        Assert.Equal("1-16", g(o.inputSlotRangeNetworkOverview1Column.Index, mic).FormattedValue)
        Assert.Equal("Group 1", g(o.controlGroupNetworkOverview1Column.Index, mic).FormattedValue)
        Assert.Equal("1-16", g(o.outputSlotRangeNetworkOverview1Column.Index, RowOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0)).FormattedValue)
        Assert.Equal("Filtering: OFF", o.filteringToolStripStatusLabel.Text)
    End Sub

    <Fact>
    Public Sub WindowsMenuReopensTheClosedOverview()
        ' Clicking the overview item in the main window's menu after a close must bring back a
        ' visible overview with all nine rows.
        OpenDemo().Close()
        Launch().appNetworkOverviewToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.Visible AndAlso IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.RowCount = 9))
    End Sub

    <Fact>
    Public Sub LocationUserLabelAndCommentEditedInTheGridReachTheDeviceAndTheProject()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim g As DataGridView = o.networkOverview1DataGridView
        Dim row As Integer = RowOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        Dim dev As NMIDevice = o.myNIMDeviceListData(row)
        EditCell(g, o.locationNetworkOverview1Column, row, "Stage Left")
        EditCell(g, o.userLabelNetworkOverview1Column, row, "Drums")
        EditCell(g, o.commentsNetworkOverview1Column, row, "spare mic")
        ' Location and user label land on NMIDevice properties. The comment is kept in the
        ' device's UserData as a UI_Device_Entry_Class.
        Assert.True(Settle(Function() dev.LocationLabel = "Stage Left" AndAlso dev.UserLabel = "Drums"))
        Assert.Equal("spare mic", CType(dev.UserData, UI_Device_Entry_Class).DevComments)

        ' Scene zero's device entries are matched by unique ID; Single fails if the device is
        ' missing or listed twice.
        Dim saved As Preset_XML_Class = ProjectAsSaved().SceneZeroTag.SceneDevices.Single(Function(d) d.UniqueIDTag = dev.UniqueId)
        Assert.Equal("Stage Left", saved.LocationTextTag)
        Assert.Equal("Drums", saved.UserLabelTextTag)
        Assert.Equal("spare mic", saved.UI_Device.DevComments)
    End Sub

    <Fact>
    Public Sub HeaderClickSortsByTheColumnThenReversesAndTheProjectKeepsIt()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim g As DataGridView = o.networkOverview1DataGridView
        Dim labels As String() = {"Bass", "Drums", "Amp"}
        Dim types As DeviceTypeId() = {DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, DeviceTypeId.DEVICE_TYPE_MIC_IN_0}
        ' Three devices get labels in non-alphabetical order while the other six stay blank. Each
        ' label is polled before the next is set.
        For i As Integer = 0 To 2
            Dim d As NMIDevice = DeviceOf(o, types(i))
            Dim label As String = labels(i)
            d.UserLabel = label
            Assert.True(Settle(Function() d.UserLabel = label))
        Next
        ' A left click on the header, as the grid receives it from the mouse.
        Dim r As Drawing.Rectangle = g.GetCellDisplayRectangle(o.userLabelNetworkOverview1Column.Index, -1, False)
        ' Row index -1 gives the header cell's rectangle. The click lands 5 px inside its top-left
        ' corner and is raised through the protected OnMouseClick.
        Dim click As Action = Sub() DeviceEditTests.Raise(g, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        click()
        ' The first click sorts ascending, so the six blanks come before "Amp", "Bass", "Drums".
        ' The second click reverses the whole order.
        Assert.Equal({"", "", "", "", "", "", "Amp", "Bass", "Drums"}, Column(g, o.userLabelNetworkOverview1Column))
        click()
        Assert.Equal({"Drums", "Bass", "Amp", "", "", "", "", "", ""}, Column(g, o.userLabelNetworkOverview1Column))
        Dim saved As Project_XML_Class = ProjectAsSaved()
        ' The project keeps the sort's property name and its descending direction.
        Assert.Equal("UserLabel", saved.SortPropertyNameTag)
        Assert.Equal(System.ComponentModel.ListSortDirection.Descending, saved.SortDirectionTag)
    End Sub

    <Fact>
    Public Sub FilterDialogHidesTheDevicesOutsideTheCheckedTypesAndSlotRanges()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim g As DataGridView = o.networkOverview1DataGridView
        ' In the dialog the user unticks the MH10 type and the input range 1-16, then presses OK.
        Dim dlg As filterSettingsDialogForm = IxsaBex.My.MyProject.Forms.filterSettingsDialogForm
        ' Answer acts when the shown form is the default dialog instance. Its second function sets
        ' the checks and returns the button to press. The Using block ends the answering once the
        ' menu click returns.
        Using Answer(Function(f) f Is dlg, Function(f)
                                               With dlg.filterSettingsDeviceTypeCheckedListBox
                                                   ' The item is found by the display string of the
                                                   ' MH10 type, so its index follows the list's
                                                   ' contents. Input range item 0 is 1-16.
                                                   .SetItemChecked(.Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0)), False)
                                               End With
                                               dlg.filterSettingsInputSlotRangeCheckedListBox.SetItemChecked(0, False)
                                               Return dlg.filterSettingsOKButton
                                           End Function)
            o.networkOverviewFilterSettingsToolStripMenuItem.PerformClick()
        End Using
        ' Nine rows drop to four, leaving the four types listed, in the order shown.
        Assert.True(Settle(Function() g.RowCount = 4))
        Assert.Equal({"6416o", "AllFrame", "ASI", "RCI"}, o.myNIMDeviceListData.Select(Function(d) d.TypeDescription))
        Assert.Equal("Filtering: ON", o.filteringToolStripStatusLabel.Text)

        Using Answer(Function(f) f Is dlg, Function(f)
                                               ' Reset checks everything again and OK applies it;
                                               ' this time the dialog is opened from the context
                                               ' menu item.
                                               dlg.filterSettingsResetButton.PerformClick()
                                               Return dlg.filterSettingsOKButton
                                           End Function)
            o.viewFilterSettingsContextMenuToolStripMenuItem.PerformClick()
        End Using
        Assert.True(Settle(Function() g.RowCount = 9))
        Assert.Equal("Filtering: OFF", o.filteringToolStripStatusLabel.Text)
    End Sub

    <Fact>
    Public Sub LedIdentifyTurnsOnAndOffForTheSelectionAndAllOff()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim input As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        Dim mh10 As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_MERGER_0)
        ' LED on must set the beacon flag only on the two selected devices, out of nine.
        SelectRows(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, DeviceTypeId.DEVICE_TYPE_MERGER_0)
        o.networkOverviewLEDDeviceIDOnToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() input.BeaconModeFlag AndAlso mh10.BeaconModeFlag))
        Assert.Equal(2, o.myNIMDeviceListData.Where(Function(d) d.BeaconModeFlag).Count())

        ' Off acts only on the selection, so the analog input keeps its LED. All Off then clears
        ' every device whatever is selected.
        SelectRows(o, DeviceTypeId.DEVICE_TYPE_MERGER_0)
        o.networkOverviewLEDDeviceIDOffToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() Not mh10.BeaconModeFlag))
        Assert.True(input.BeaconModeFlag)

        o.networkOverviewAllDeviceIDOffToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() o.myNIMDeviceListData.All(Function(d) Not d.BeaconModeFlag)))
    End Sub

    <Fact>
    Public Sub FrontPanelLockAllLocksTheLockableDevicesAndUnlockFreesOne()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim input As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        Dim output As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0)
        ' Lock All must lock only the two devices that have a lock, leaving the rest unflagged.
        o.networkOverviewLockAllFrontPanelsToolStripMenuItem.PerformClick()
        ' Only the 6416i and 6416o have a front panel lock.
        Assert.True(Settle(Function() input.EditLockFlag AndAlso output.EditLockFlag))
        Assert.Equal(2, o.myNIMDeviceListData.Where(Function(d) d.EditLockFlag).Count())

        ' Unlock and Lock act on the selected device alone; Unlock All then clears every lock.
        SelectRows(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        o.networkOverviewUnlockFrontPanelToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() Not input.EditLockFlag))
        o.networkOverviewLockFrontPanelToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() input.EditLockFlag))
        o.networkOverviewUnlockAllFrontPanelsToolStripMenuItem.PerformClick()
        Assert.True(Settle(Function() o.myNIMDeviceListData.All(Function(d) Not d.EditLockFlag)))
    End Sub

    ''' <summary>
    ''' Types the text into the Edit Numeric ID dialog of the 6416i and presses OK.
    ''' </summary>
    Private Shared Function EnterNumericId(ByVal o As NetworkOverview1ChildForm, ByVal text As String) As NMIDevice
        Dim dev As NMIDevice = DeviceOf(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        SelectRows(o, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0)
        ' The dialog is matched by type rather than by instance. The raw text goes into its box,
        ' so callers can pass blanks or out-of-range numbers.
        Using Answer(Function(f) TypeOf f Is EditNumericIDDialog, Function(f)
                                                                       CType(f, EditNumericIDDialog).numericIDTextBox.Text = text
                                                                       Return CType(f, EditNumericIDDialog).OK_Button
                                                                   End Function)
            o.networkOverviewEditNumericIdToolStripMenuItem.PerformClick()
        End Using
        Return dev
    End Function

    <Fact>
    Public Sub NumericIdEnteredBecomesPartOfTheDeviceName()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim dev As NMIDevice = EnterNumericId(o, "12")
        ' AppId is a UShort, and the device's name in the grid becomes "6416i #12".
        Assert.True(Settle(Function() dev.AppId = 12US))
        Assert.True(Settle(Function() "6416i #12".Equals(o.networkOverview1DataGridView(o.deviceNetworkOverview1Column.Index, RowOf(o, dev.TypeId)).FormattedValue)))
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("1000")>
    Public Sub NumericIdBlankOrOutOfRangeClearsTheId(ByVal text As String)
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim dev As NMIDevice = EnterNumericId(o, "12")
        Assert.True(Settle(Function() dev.AppId = 12US))
        EnterNumericId(o, text)
        ' Both a blank and "1000" reset AppId to 65535 and the label back to "6416i (New Device)".
        Assert.True(Settle(Function() dev.AppId = 65535US AndAlso dev.DeviceLabel = "6416i (New Device)"))
    End Sub

    <Fact>
    Public Sub NumericIdTooLargeToReadLeavesTheIdAsItWas()
        Dim o As NetworkOverview1ChildForm = OpenDemo()
        Dim dev As NMIDevice = EnterNumericId(o, "12")
        Assert.True(Settle(Function() dev.AppId = 12US))
        ' 70000 is above 65535, the largest UShort. Nothing is awaited to change, so Pause gives
        ' the program time to act before checking that AppId stayed 12.
        EnterNumericId(o, "70000")
        Pause()
        Assert.Equal(12US, dev.AppId)
    End Sub

End Class
