' Offline UI tests for editing device settings. The constructor loads the demo project into the
' running program only when its device list does not already hold nine devices. Each test opens a
' device window through `OpenWindow`. It drives the window's controls with `Raise`, `Toggle`,
' `ChannelSettings` and direct grid edits, and answers any program message box through `Confirm`.
' It then asserts on the matching `NMIDevice` held by the network manager interface. `Pump`
' follows almost every UI step, so that handlers and the messages they queue run before the next
' step or assertion. `Dispose` closes every child window, so the next test starts with no device
' window open.
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO

''' <summary>
''' Device edits offline: the demo project is opened the program's way, a device window is opened
''' as the overview does, and each setting is changed through the window's own controls, menus and
''' confirmations; the change must reach the network manager interface's device.
''' </summary>
Public Class DeviceEditTests
    Implements IDisposable

    ''' <summary>
    ''' The program's MDI parent, kept for the life of one test instance; tests reach device windows
    ''' and the status bar through it.
    ''' </summary>
    Private ReadOnly p As IxsaBexMDIParent
    ''' <summary>
    ''' The parent's network manager interface, the object every assertion reads device state from.
    ''' </summary>
    Private ReadOnly nmi As NetworkManagerInterface

    Public Sub New()
        p = Launch()
        nmi = p.NMI
        ' The demo project is opened once; each test changes and checks only what it sets itself.
        If nmi.DeviceList.Count <> 9 Then Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing every child window here means the next test's `OpenWindow` finds exactly one
        ' window named for its device.
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_CloseAllChildForms()
        ' Lets the close messages run before the next test's constructor touches the forms.
        Pump()
    End Sub

    Friend Shared Sub Pump()
        ' `Settle` is given a condition that only turns true once 300 ms have passed, so the wait
        ' always runs its full length.
        Dim until As DateTime = DateTime.Now.AddMilliseconds(300)
        Settle(Function() DateTime.Now > until)
    End Sub

    Friend Shared Function OpenWindow(ByVal p As IxsaBexMDIParent, ByVal type As DeviceTypeId) As Form
        ' Takes the first device of the requested type; `First` throws if the loaded project has
        ' none.
        Dim dev As NMIDevice = p.NMI.DeviceList.First(Function(d) d.TypeId = type)
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(p.NMI, dev)
        Pump()
        Dim name As String = DeviceDetailsUtil.DeviceDetailsUtil_GetDeviceWindowFormName(dev)
        ' The window is found by the form name the program derives from the device; `Single` fails
        ' the test if zero windows, or more than one, carry that name.
        Return p.MdiChildren.Single(Function(c) c.Name = name)
    End Function

    ''' <summary>
    ''' Raises a control's protected event method as the user's action does (a list closing, a
    ''' choice committed, a key pressed).
    ''' </summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' The search starts at the control's own type because the protected `On...` method may be
        ' declared on any base class.
        Dim t As Type = c.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        While m Is Nothing
            ' Looks for a non-public instance method with one parameter, matched against the
            ' runtime type of `e`. If no type up to `Object` declares it, `t` becomes `Nothing`
            ' and the next lookup throws.
            m = t.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
            t = t.BaseType
        End While
        ' Calling the protected method runs the same handlers a real user action would raise.
        m.Invoke(c, {e})
        Pump()
    End Sub

    ''' <summary>
    ''' Runs the action while the next program message box containing the words is answered with
    ''' the button; returns the text the box showed ("" when none came).
    ''' </summary>
    Friend Shared Function Confirm(ByVal words As String, ByVal button As String, ByVal action As Action) As String
        ' Collects the text of each box answered while the action runs; an empty list joins to "".
        Dim shown As New List(Of String)
        ' The timer lives only for the `Using` block. Disposing it at the end stops it, so later
        ' boxes in the test are not answered by it.
        Using t As Timer = AnswerBox(words, button, shown)
            action()
            ' Lets any box raised after the action returns appear and be answered while the timer
            ' still runs.
            Pump()
        End Using
        ' Several boxes come back joined with "|", so `Assert.Contains` on one box's words still
        ' matches.
        Return String.Join("|", shown)
    End Function

    ''' <summary>
    ''' The network sample rate chosen in the status bar, as the user does.
    ''' </summary>
    Friend Shared Sub ChooseSampleRate(ByVal p As IxsaBexMDIParent, ByVal text As String)
        ' The status bar is expected to hold exactly one combo box, the sample-rate list.
        Dim cb As ToolStripComboBox = p.ParentSystemToolStrip.Items.OfType(Of ToolStripComboBox)().Single()
        ' Compares the rate's integer value with the item's list position plus one. For "48kHz",
        ' at index 1, nothing happens when the value is already 2, so the current rate is never
        ' chosen again.
        If CInt(p.NMI.SampleRate) = cb.Items.IndexOf(text) + 1 Then Return
        Confirm("sample rate", "Yes", Sub() cb.SelectedIndex = cb.Items.IndexOf(text))
    End Sub

    Private Shared Sub Toggle(ByVal g As DataGridView, ByVal col As DataGridViewColumn, ByVal row As Integer)
        ' Making the cell current first, then pumping, lets the grid's cell-enter handling run
        ' before the value changes.
        g.CurrentCell = g.Item(col.Index, row)
        Pump()
        ' Flips the check box cell. A cell holding `Nothing` reads as False and becomes True.
        g.CurrentCell.Value = Not CBool(g.CurrentCell.Value)
        Pump()
    End Sub

    ''' <summary>
    ''' Opens the window's Channel Settings menu as a user does (which sets which items are
    ''' enabled) and clicks the item.
    ''' </summary>
    Private Shared Sub ChannelSettings(ByVal f As Form, ByVal item As Func(Of DeviceMenuControl, ToolStripMenuItem))
        ' Each device window holds exactly one `DeviceMenuControl`; `Single` fails otherwise.
        Dim m As DeviceMenuControl = f.Controls.OfType(Of DeviceMenuControl)().Single()
        ' The drop-down must be shown first because its opening sets which items are enabled, and
        ' `PerformClick` does nothing on a disabled item.
        m.ChannelSettings_ToolStripDropDownButton.ShowDropDown()
        Pump()
        item(m).PerformClick()
        ' Closing the drop-down afterwards keeps it from staying open over the next step.
        m.ChannelSettings_ToolStripDropDownButton.HideDropDown()
        Pump()
    End Sub

    <Fact>
    Public Sub OverviewUserLabelSlotRangeAndGroupReachDevice()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_MIC_IN_0), DevicePodChildForm)
        Dim dev As NMIDevice = f.NimDevice
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ' Opening the window leaves the unlabeled device unlabeled (the box shows only a prompt).
        Assert.Equal("", dev.UserLabel)

        ov.userLabelTextBox.Text = "Stage Left"
        ' A carriage return (character 13) passed as a key press is what commits the typed label
        ' to the device.
        Raise(ov.userLabelTextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("Stage Left", dev.UserLabel)

        ' Index 1 is shown as "Slot 17-32" and stored as base slot 16, so the box shows one-based
        ' slot numbers over a zero-based base.
        ov.inputSlotRangeComboBox.SelectedIndex = 1
        Assert.Contains("Change the Input Slot Range?", Confirm("Slot Range", "Yes", Sub() Raise(ov.inputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty)))
        Assert.Equal(16, CInt(dev.AudioInBaseSlot))
        ov.inputSlotRangeComboBox.SelectedIndex = 2
        ' Answering No must leave both the device's base slot and the box's text at the 17-32
        ' range.
        Confirm("Slot Range", "No", Sub() Raise(ov.inputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty))
        Assert.Equal(16, CInt(dev.AudioInBaseSlot))
        Assert.Equal("Slot 17-32", ov.inputSlotRangeComboBox.Text)

        ' A click on a channel's square in the overview switches the channel on.
        ChooseSampleRate(p, "48kHz")
        ' Channel index 9 is the tenth input, drawn by `inputChannelStatusLabel10`.
        Dim wasActive As Boolean = dev.AudioInChans(9).ActiveFlag
        Raise(ov.inputChannelStatusLabel10, "OnClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.NotEqual(wasActive, dev.AudioInChans(9).ActiveFlag)

        ' Index 1 in the group list is stored as `REMOTE_GROUP_2`.
        ov.remoteControlGroupComboBox.SelectedIndex = 1
        Confirm("Remote Control Group", "Yes", Sub() Raise(ov.remoteControlGroupComboBox, "OnDropDownClosed", EventArgs.Empty))
        Assert.Equal(RemoteCtrlGroupId.REMOTE_GROUP_2, dev.RemoteCtrlGroup)
    End Sub

    <Fact>
    Public Sub MicPreWithoutGroupShowsNoGroup()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_MIC_IN_0), DevicePodChildForm)
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ' Writes the device directly instead of through the window, then waits until the value
        ' reads back.
        f.NimDevice.RemoteCtrlGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF
        Assert.True(Settle(Function() f.NimDevice.RemoteCtrlGroup = RemoteCtrlGroupId.REMOTE_GROUP_OFF))
        ' Leaving the box redraws it from the device.
        Raise(ov.remoteControlGroupComboBox, "OnLeave", EventArgs.Empty)
        ' With the group off, the box redraws with nothing selected (index -1) yet stays visible.
        Assert.Equal(-1, ov.remoteControlGroupComboBox.SelectedIndex)
        Assert.True(ov.remoteControlGroupComboBox.Visible)
    End Sub

    <Fact>
    Public Sub SampleRateChosenInStatusBarIsSetAfterConfirm()
        Dim cb As ToolStripComboBox = p.ParentSystemToolStrip.Items.OfType(Of ToolStripComboBox)().Single()
        ' The list holds the rates the clock master can run at, in order from 44.1kHz.
        Assert.Equal({"44.1kHz", "48kHz", "88.2kHz", "96kHz", "176.4kHz", "192kHz"}, cb.Items.Cast(Of String)().ToArray())
        ' Setting 48kHz first ensures the switch to 96kHz is a real change that raises the
        ' confirmation.
        ChooseSampleRate(p, "48kHz")
        Assert.Equal(SampleRateId.SAMPLE_RATE_048_0, nmi.SampleRate)
        Assert.Contains("Do you want to change the network sample rate?", Confirm("sample rate", "Yes", Sub() cb.SelectedIndex = cb.Items.IndexOf("96kHz")))
        Assert.Equal(SampleRateId.SAMPLE_RATE_096_0, nmi.SampleRate)
        ' Answering No asks once and keeps the rate.
        Dim shown As New List(Of String)
        ' The timer answers No and records each box in `shown`, so the count below can show the
        ' question is asked once.
        Using t As Timer = AnswerBox("sample rate", "No", shown, True)
            cb.SelectedIndex = cb.Items.IndexOf("44.1kHz")
            Pump()
        End Using
        Assert.Equal(1, shown.Count)
        ' After No, the list shows the rate the network kept again, not the refused choice.
        Assert.Equal("96kHz", cb.Text)
        Assert.Equal(SampleRateId.SAMPLE_RATE_096_0, nmi.SampleRate)
        ' Puts the network back at 48kHz so later tests start from the usual rate.
        ChooseSampleRate(p, "48kHz")
    End Sub

    <Fact>
    Public Sub InputChannelNameActiveAndSlotReachDevice()
        ChooseSampleRate(p, "48kHz")
        Assert.Equal(SampleRateId.SAMPLE_RATE_048_0, nmi.SampleRate)
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0), DevicePodChildForm)
        ' Switches the window to its inputs panel so the line-inputs grid is the one in use.
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS)
        Dim ic As DeviceAudioLineInputsControl = f.DeviceInputsCtrl
        Dim g As DataGridView = ic.lineInputsDataGridView
        Dim dev As NMIDevice = f.NimDevice

        g.CurrentCell = g.Item(ic.channelNameColumn.Index, 0)
        ' `BeginEdit(True)` opens the cell's editor with its text selected. `EndEdit` then commits
        ' the typed name as a user's edit would.
        g.BeginEdit(True)
        g.EditingControl.Text = "Kick"
        g.EndEdit()
        Pump()
        Assert.Equal("Kick", dev.AudioInChans(0).Label)

        Dim wasActive As Boolean = dev.AudioInChans(0).ActiveFlag
        Toggle(g, ic.channelActiveFlagColumn, 0)
        Assert.NotEqual(wasActive, dev.AudioInChans(0).ActiveFlag)

        ' Slots are chosen per channel once the input range is matrixed.
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ' Index 4 is matrix mode, the only range in which slots are chosen channel by channel.
        ov.inputSlotRangeComboBox.SelectedIndex = 4
        Confirm("Slot Range", "Yes", Sub() Raise(ov.inputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty))
        Assert.Equal(BaseSlotRangeId.BASE_SLOT_MATRIX_MODE, dev.AudioInBaseSlotRange)
        g.CurrentCell = g.Item(ic.anetSlotIdColumn.Index, 1)
        Pump()
        ' The cell takes the one-based slot number: "20" is stored as slot 19.
        g.CurrentCell.Value = "20"
        Pump()
        Assert.Equal(19, CInt(dev.AudioInChans(1).AnetSlot))
    End Sub

    <Fact>
    Public Sub SlotActiveOnAnotherChannelOfTheDeviceIsRefused()
        ChooseSampleRate(p, "48kHz")
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0), DevicePodChildForm)
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS)
        Dim ic As DeviceAudioLineInputsControl = f.DeviceInputsCtrl
        Dim g As DataGridView = ic.lineInputsDataGridView
        Dim dev As NMIDevice = f.NimDevice
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ov.inputSlotRangeComboBox.SelectedIndex = 4
        Confirm("Slot Range", "Yes", Sub() Raise(ov.inputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty))
        ' Channel 0 must be active so that its slot counts as taken when channel 1 asks for it.
        If Not dev.AudioInChans(0).ActiveFlag Then Toggle(g, ic.channelActiveFlagColumn, 0)
        ' Read as the zero-based slot; the editor is given this value plus one below.
        Dim slot As Integer = dev.AudioInChans(0).AnetSlot

        g.CurrentCell = g.Item(ic.anetSlotIdColumn.Index, 1)
        Pump()
        ' The slot is typed into the cell's editor and committed, as a user does.
        g.BeginEdit(True)
        Dim box As Pro64CustomControls.AudioInSlotSelectionComboBox = CType(g.EditingControl, Pro64CustomControls.AudioInSlotSelectionComboBox)
        ' Typing channel 0's one-based slot into channel 1's editor must raise the warning. The
        ' box is answered with OK.
        Dim shown As String = Confirm("already active", "OK", Sub()
                                                                  box.Text = (slot + 1).ToString()
                                                                  box.CommitText()
                                                              End Sub)
        ' Channel index 0 is named "Channel #1" in the warning.
        Assert.Contains("already active on this device on Channel #1", shown)
        Assert.NotEqual(slot, CInt(dev.AudioInChans(1).AnetSlot))
        ' Once the edit ends the cell shows the channel's slot, not an editor left over it.
        Dim seen As String = If(box.Visible AndAlso box.Parent Is g, box.Text, CStr(g.CurrentCell.FormattedValue))
        Assert.Equal(CStr(dev.AudioInChans(1).AnetSlot + 1), seen)
    End Sub

    <Fact>
    Public Sub MicPreChannelSettingsReachDevice()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_MIC_IN_0), DevicePodChildForm)
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS)
        Dim ic As DeviceAudioLineInputsControl = f.DeviceInputsCtrl
        Dim g As DataGridView = ic.lineInputsDataGridView
        ' Channel index 2 is "Channel 3" in the program's messages.
        Dim chan As NMIAudioInputChan = f.NimDevice.AudioInChans(2)

        ' Mute, phase and low cut switch without asking; pad and +48V each go through a
        ' confirmation below.
        For Each col As DataGridViewColumn In {ic.channelMuteFlagColumn, ic.channelPhaseFlagColumn, ic.channelLowCutFlagColumn}
            Toggle(g, col, 2)
        Next
        Assert.Contains("Toggle the Pad on Channel 3?", Confirm("Pad", "Yes", Sub() Toggle(g, ic.channelPadFlagColumn, 2)))
        Assert.Contains("+48V", Confirm("+48V", "Yes", Sub() Toggle(g, ic.channel48VFlagColumn, 2)))
        g.CurrentCell = g.Item(ic.channelGainColumn.Index, 2)
        g.BeginEdit(True)
        ' The gain is typed as text and committed through the editor; the device stores it as the
        ' number 30.
        g.EditingControl.Text = "30"
        g.EndEdit()
        Pump()
        Assert.True(chan.MuteFlag AndAlso chan.MicPhaseFlag AndAlso chan.MicLowCutFlag AndAlso chan.MicPadFlag AndAlso chan.Mic48VFlag)
        Assert.Equal(30, CInt(chan.MicGain))

        ' Answering No keeps phantom power on.
        Confirm("+48V", "No", Sub() Toggle(g, ic.channel48VFlagColumn, 2))
        Assert.True(chan.Mic48VFlag)
    End Sub

    <Fact>
    Public Sub ChannelSettingsMenuActsOnSelectedChannels()
        ChooseSampleRate(p, "48kHz")
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0), DevicePodChildForm)
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS)
        Dim g As DataGridView = f.DeviceInputsCtrl.lineInputsDataGridView
        Dim dev As NMIDevice = f.NimDevice
        ' Labels are written directly on the device so that the clear-name item has something to
        ' clear.
        dev.AudioInChans(4).Label = "A"
        dev.AudioInChans(5).Label = "B"
        Pump()
        ' Rows 4 and 5 are selected together; the menu items act on the selected rows only.
        g.Rows(4).Selected = True
        g.Rows(5).Selected = True
        Pump()

        ChannelSettings(f, Function(m) m.ChannelSettings_ActivateInputChannel_ToolStripMenuItem)
        Assert.True(dev.AudioInChans(4).ActiveFlag AndAlso dev.AudioInChans(5).ActiveFlag)
        ' Channel 6 was not selected, so activation must leave it inactive.
        Assert.False(dev.AudioInChans(6).ActiveFlag)
        ChannelSettings(f, Function(m) m.ChannelSettings_StereoLinkOn_ToolStripMenuItem)
        Assert.True(dev.AudioInChans(4).StereoLinkFlag AndAlso dev.AudioInChans(5).StereoLinkFlag)
        ChannelSettings(f, Function(m) m.ChannelSettings_ClearInputChannelName_ToolStripMenuItem)
        Assert.Equal("", dev.AudioInChans(4).Label & dev.AudioInChans(5).Label)
        ChannelSettings(f, Function(m) m.ChannelSettings_DeactivateInputChannel_ToolStripMenuItem)
        Assert.False(dev.AudioInChans(4).ActiveFlag OrElse dev.AudioInChans(5).ActiveFlag)
        ' Deactivating the channels also leaves them without stereo link.
        Assert.False(dev.AudioInChans(4).StereoLinkFlag)

        ' Clearing the matrix slots asks first, then frees every channel's slot.
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ' Matrix mode (index 4) is set first, since the clear-all item concerns matrix slot
        ' assignments.
        ov.inputSlotRangeComboBox.SelectedIndex = 4
        Confirm("Slot Range", "Yes", Sub() Raise(ov.inputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty))
        ' The outer `Confirm` answers the clear-all question while `ChannelSettings` opens the
        ' menu and clicks the item.
        Assert.Contains("clear all", Confirm("clear all", "Yes", Sub() ChannelSettings(f, Function(m) m.ChannelSettings_ClearAllInputMatrixSlotAssignments_ToolStripMenuItem)))
        ' Slot 255 is the value the code checks for as no slot assigned, and each channel must
        ' also end up inactive.
        Assert.True(Settle(Function() dev.AudioInChans.All(Function(c) c.AnetSlot = 255 AndAlso Not c.ActiveFlag)))
    End Sub
    <Fact>
    Public Sub OutputChannelSlotAndActiveReachDevice()
        ChooseSampleRate(p, "48kHz")
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0), DevicePodChildForm)
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_OUTS)
        Dim oc As DeviceAudioOutputsControl = f.DeviceOutputsCtrl
        Dim g As DataGridView = oc.outputsDataGridView
        Dim chan As NMIAudioOutputChan = f.NimDevice.AudioOutChans(3)
        Dim ov As CommonDeviceOverviewControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl)
        ' Output slots are set per channel only in matrix mode, as for inputs.
        ov.outputSlotRangeComboBox.SelectedIndex = 4
        Confirm("Slot Range", "Yes", Sub() Raise(ov.outputSlotRangeComboBox, "OnDropDownClosed", EventArgs.Empty))

        g.CurrentCell = g.Item(oc.anetSlotIdColumn.Index, 3)
        Pump()
        ' "40" typed as the one-based slot is stored as slot 39.
        g.CurrentCell.Value = "40"
        Pump()
        Assert.Equal(39, CInt(chan.AnetSlot))
        Dim wasActive As Boolean = chan.ActiveFlag
        Toggle(g, oc.channelActiveFlagColumn, 3)
        Assert.NotEqual(wasActive, chan.ActiveFlag)
        ' A click on a slot cell opens its editor, again after an edit has ended.
        For Each row As Integer In {1, 2}
            g.CurrentCell = g.Item(oc.anetSlotIdColumn.Index, row)
            ' The event args carry the slot column, the row, a local point of (1,1) and a single
            ' left click.
            Raise(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(oc.anetSlotIdColumn.Index, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
            Assert.True(g.IsCurrentCellInEditMode)
            g.EndEdit()
        Next
        ' Output gain is offered only where the device reports it can take one, which offline
        ' devices do not.
    End Sub

    <Fact>
    Public Sub ClockSourceChangeIsConfirmedAndAccepted()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0), DevicePodChildForm)
        Dim cs As DeviceClockSourceControl = CType(f.DeviceOverviewCtrl, CommonDeviceOverviewControl).overviewControlsPanel.Controls.OfType(Of DeviceClockSourceControl)().Single()
        ' Picks the radio button for the source the device is not set to. With word clock desired
        ' the target is AES3; otherwise it is word clock.
        Dim target As RadioButton = If(f.NimDevice.DesiredClkSource = DeviceClkSource.CLK_SRC_WCLK, cs.AES3ClockSourceRadioButton, cs.wordClockSourceRadioButton)
        ' Word clock maps to `CLK_SRC_WCLK` and AES3 maps to `CLK_SRC_DCLK0`.
        Dim want As DeviceClkSource = If(target Is cs.wordClockSourceRadioButton, DeviceClkSource.CLK_SRC_WCLK, DeviceClkSource.CLK_SRC_DCLK0)
        Assert.Contains("Are you sure you want to change the", Confirm("Clock Source", "Yes", Sub() target.PerformClick()))
        Assert.Equal(want, f.NimDevice.DesiredClkSource)
        ' The actual source is asserted equal to the desired one as well, so the change must be
        ' accepted, not only requested.
        Assert.Equal(want, f.NimDevice.ActualClkSource)
    End Sub

    <Fact>
    Public Sub Y2CardConfigurationOkWritesFlags()
        Dim dev As NMIDevice = nmi.DeviceList.First(Function(d) d.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0)
        ' The card dialog is built and shown directly rather than through a device window.
        Dim dlg As New Y2CardConfigDialog(nmi, dev)
        dlg.Show()
        Pump()
        ' Writing the opposite of the current flag makes the test pass from either starting state.
        Dim want As Boolean = Not dev.Y2Ctrl17To32Flag
        dlg.mControlSettingsCheckBox2.Checked = want
        dlg.cardConfigurationSettingsOKButton.PerformClick()
        Pump()
        Assert.Equal(want, dev.Y2Ctrl17To32Flag)
        ' After OK the dialog must be gone, either disposed or hidden.
        Assert.True(dlg.IsDisposed OrElse Not dlg.Visible)
    End Sub

    <Fact>
    Public Sub RciMonitorOutputAndMcsSyncReachDevice()
        ChooseSampleRate(p, "48kHz")
        Dim f As RCIDeviceChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0), RCIDeviceChildForm)
        Dim dev As NMIDevice = nmi.DeviceList.First(Function(d) d.TypeId = DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
        Dim cb As ComboBox = f.RCIOutputChannelsComboBox
        cb.SelectedIndex = cb.Items.IndexOf("05")
        ' Setting `SelectedIndex` in code does not raise `SelectionChangeCommitted`, so the user's
        ' commit is raised by hand.
        Raise(cb, "OnSelectionChangeCommitted", EventArgs.Empty)
        ' The list item "05" is stored as zero-based slot 4.
        Assert.Equal(4, CInt(dev.RciMonitorOutputSlot))
        cb.SelectedIndex = cb.Items.IndexOf("Mute")
        Raise(cb, "OnSelectionChangeCommitted", EventArgs.Empty)
        ' "Mute" is stored as 255, the same no-slot value seen for matrix inputs.
        Assert.Equal(255, CInt(dev.RciMonitorOutputSlot))

        Dim want As Boolean = Not dev.McsSyncModeFlag
        ' Clicks whichever button sets the flag to the opposite of its current value.
        If want Then f.RCIMCSyncOnRadioButton.PerformClick() Else f.RCIMCSSyncOffRadioButton.PerformClick()
        Pump()
        Assert.Equal(want, dev.McsSyncModeFlag)
    End Sub

    <Fact>
    Public Sub MH10PortNameTypedReachesDevice()
        Dim f As MH10DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_MERGER_0), MH10DevicePodChildForm)
        ' The port names panel is shown only after its menu item is clicked.
        f.MH10PortNamesToolStripMenuItem.PerformClick()
        Pump()
        Assert.True(f.MH10PortNamesPanel.Visible)
        Dim g As DataGridView = f.MH10PortNamesDataGridView
        ' Row 1 of the port names grid maps to `MergerPorts(1)`.
        g.CurrentCell = g.Item(f.portNameMH10Column.Index, 1)
        g.BeginEdit(True)
        g.EditingControl.Text = "Booth"
        g.EndEdit()
        Pump()
        Dim dev As NMIDevice = nmi.DeviceList.First(Function(d) d.TypeId = DeviceTypeId.DEVICE_TYPE_MERGER_0)
        Assert.Equal("Booth", dev.MergerPorts(1).Label)
    End Sub

    <Fact>
    Public Sub AsiManagedSlotsAndPortNameReachDevice()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ASI_0), DevicePodChildForm)
        Dim ov As ASIDeviceOverviewControl = CType(f.DeviceOverviewCtrl, ASIDeviceOverviewControl)
        Dim dev As NMIDevice = f.NimDevice
        Assert.Equal("", dev.AsiPorts(1).Label)

        ' The outputs 17-32 text box holds the name of `AsiPorts(1)` and commits on Enter, as the
        ' user label does.
        ov.outputCH1732TextBox.Text = "Lobby"
        Raise(ov.outputCH1732TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal("Lobby", dev.AsiPorts(1).Label)

        Dim managed As Boolean = ov.ManageSlotAssignmentsCheckBox.Checked
        ' `CheckBox.OnClick` flips `Checked` as a user's click does; the box that follows is
        ' answered with OK.
        Confirm("Manage Slot", "OK", Sub() Raise(ov.ManageSlotAssignmentsCheckBox, "OnClick", EventArgs.Empty))
        Assert.NotEqual(managed, ov.ManageSlotAssignmentsCheckBox.Checked)

        ' A zone's output slot range is changed after a confirmation.
        Dim zone As ComboBox = ov.outputCH4964ComboBox
        ' Chooses a different zone range from the current one: index 1 when port 3 sits at base
        ' slot 0, otherwise index 0.
        zone.SelectedIndex = If(dev.AsiPorts(3).BaseSlot = AsiPortBaseSlot.ASI_PORT_BASE_SLOT_0, 1, 0)
        ' The expected base is the selected index plus one as the enum value, so index 1 expects
        ' value 2.
        Dim wantBase As AsiPortBaseSlot = CType(zone.SelectedIndex + 1, AsiPortBaseSlot)
        Assert.Contains("Change the Output Slot Range?", Confirm("Slot Range", "Yes", Sub() Raise(zone, "OnDropDownClosed", EventArgs.Empty)))
        Assert.Equal(wantBase, dev.AsiPorts(3).BaseSlot)

        ' Outputs 33-64 are in the second outputs table.
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_OUTS)
        Dim oc As ASIDeviceAudioOutputsControl = f.DeviceOutputsCtrl_ASI2
        Dim g As DataGridView = oc.outputsDataGridView
        Assert.Equal("Outputs from Network 33-64", oc.outputsTableLabel.Text)
        ' Row 2 of the second table, which begins at output 33 (index 32), is channel index 34.
        g.CurrentCell = g.Item(oc.anetSlotIdColumn.Index, 2)
        Pump()
        ' "7" is the one-based slot, stored as 6.
        g.CurrentCell.Value = "7"
        Pump()
        Assert.Equal(6, CInt(dev.AudioOutChans(34).AnetSlot))
    End Sub

    <Fact>
    Public Sub AllFrameStandbyAndClockSourceReachDevice()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ALLFRAME_0), DevicePodChildForm)
        Dim ov As AllFrameDeviceOverviewControl = CType(f.DeviceOverviewCtrl, AllFrameDeviceOverviewControl)
        Dim sb As AllFrameStandbyControl = ov.AllFrameStandbyControl1
        Dim dev As NMIDevice = f.NimDevice
        ' Clicks the button for the standby state the device is not in.
        Dim target As RadioButton = If(dev.StandbySoftFlag, sb.OffRadioButton, sb.OnRadioButton)
        Dim want As Boolean = Not dev.StandbySoftFlag
        target.PerformClick()
        Pump()
        Assert.Equal(want, dev.StandbySoftFlag)
        ' The clicked button must also stay checked, so the window shows the state it set.
        Assert.True(target.Checked)

        Dim cb As ComboBox = ov.AllFrameClockSourceControl1.audioClockSourceComboBox
        ' The "WORD :D" item is expected to set `CLK_SRC_WCLK_MODULE_03`.
        cb.SelectedIndex = cb.Items.IndexOf("WORD :D")
        Confirm("Clock", "Yes", Sub() Raise(cb, "OnDropDownClosed", EventArgs.Empty))
        Assert.Equal(DeviceClkSource.CLK_SRC_WCLK_MODULE_03, dev.DesiredClkSource)

        ' The digital I/O card's inputs (card D, channels 13-16) take the sample rate converter.
        f.SetPanelView(UI_Device_Entry_Class.PanelViewType.PANELVIEW_INS)
        Dim ic As DeviceAudioLineInputsControl = f.DeviceInputsCtrl
        Dim src As Boolean = dev.AudioInChans(12).SampleRateConverterFlag
        ' Channel index 12 is the first input of card D, whose converter switch the SRC column
        ' holds.
        Toggle(ic.lineInputsDataGridView, ic.channelSRCFlagColumn, 12)
        Assert.NotEqual(src, dev.AudioInChans(12).SampleRateConverterFlag)
    End Sub

    <Fact>
    Public Sub AllFrameAesClockSourceIsRefusedWhileItsCardHasConverters()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ALLFRAME_0), DevicePodChildForm)
        Dim dev As NMIDevice = f.NimDevice
        ' Card D's inputs are channels 13-16; the first of them takes a converter.
        dev.AudioInChans(12).SampleRateConverterFlag = True
        Assert.True(Settle(Function() dev.AudioInChans(12).SampleRateConverterFlag))
        Dim was As DeviceClkSource = dev.DesiredClkSource
        Dim cb As ComboBox = CType(f.DeviceOverviewCtrl, AllFrameDeviceOverviewControl).AllFrameClockSourceControl1.audioClockSourceComboBox
        cb.SelectedIndex = cb.Items.IndexOf("AES :D")
        ' The change is refused with the program's warning, not offered for confirmation.
        Dim shown As String = Confirm("not permitted", "OK", Sub() Confirm("Are you sure", "No", Sub() Raise(cb, "OnDropDownClosed", EventArgs.Empty)))
        Assert.Equal(MessageBoxConstants.AESClkSrcDisallowedMessage, shown)
        ' After the refusal the device's desired source is unchanged.
        Assert.Equal(was, dev.DesiredClkSource)
    End Sub

    <Fact>
    Public Sub AllFrameClockSourceListClosedWithNoneChosenChangesNothing()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ALLFRAME_0), DevicePodChildForm)
        Dim was As DeviceClkSource = f.NimDevice.DesiredClkSource
        Dim cb As ComboBox = CType(f.DeviceOverviewCtrl, AllFrameDeviceOverviewControl).AllFrameClockSourceControl1.audioClockSourceComboBox
        ' With nothing selected when the list closes, no box may appear and the source must stay
        ' as it was.
        cb.SelectedIndex = -1
        Assert.Equal("", Confirm("Clock", "No", Sub() Raise(cb, "OnDropDownClosed", EventArgs.Empty)))
        Assert.Equal(was, f.NimDevice.DesiredClkSource)
    End Sub

    <Fact>
    Public Sub AllFrameStandbyOffClickedWhileOffStaysChecked()
        Dim f As DevicePodChildForm = CType(OpenWindow(p, DeviceTypeId.DEVICE_TYPE_ALLFRAME_0), DevicePodChildForm)
        Dim sb As AllFrameStandbyControl = CType(f.DeviceOverviewCtrl, AllFrameDeviceOverviewControl).AllFrameStandbyControl1
        ' Puts standby off first whatever the starting state, then waits until both the device and
        ' the button agree.
        If f.NimDevice.StandbySoftFlag Then sb.OffRadioButton.PerformClick()
        Assert.True(Settle(Function() Not f.NimDevice.StandbySoftFlag AndAlso sb.OffRadioButton.Checked))
        ' Clicking Off again, while already off, must not clear the button or check On.
        sb.OffRadioButton.PerformClick()
        Pump()
        Assert.True(sb.OffRadioButton.Checked AndAlso Not sb.OnRadioButton.Checked)
    End Sub
End Class
