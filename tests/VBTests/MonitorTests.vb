' Opens the demo project, opens the Audio Slot Manager or the Virtual Data Cable monitor from the
' main window's menu, and drives their grids, then checks that the device model under Parent().NMI
' follows each edit. Every test starts with OpenProject or OpenSlotManager. Settle then waits for
' each result instead of asserting it at once. DoubleClickCell reaches the grid's protected
' OnCellDoubleClick through reflection. FirstSlotCell renders the monitor grid to a bitmap and
' reads one cell's pixels, so a test can compare what is drawn before and after a label change.
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Audio Slot Manager and Virtual Data Cable monitor on the demo project, offline, opened from
''' the Windows menu and used through their grids as a user does.
''' </summary>
Public Class MonitorTests

    ''' <summary>
    ''' Returns the default instance from My.Forms, the form whose menu items the tests click; the
    ''' device model is read through its NMI property.
    ''' </summary>
    Private Shared Function Parent() As IxsaBexMDIParent
        Return IxsaBex.My.MyProject.Forms.IxsaBexMDIParent
    End Function

    ''' <summary>
    ''' Opens a fresh demo copy; the program's background workers report to the forms context, as
    ''' on a user's UI thread.
    ''' </summary>
    Private Shared Sub OpenProject()
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' OpenDemo asserts its own load and waits until the overview grid shows nine rows, so
        ' every caller starts from the same demo state.
        OpenDemo()
        Assert.True(Loaded())
    End Sub

    Private Shared Function OpenSlotManager() As AudioSlotManagerPodChildForm
        OpenProject()
        ' PerformClick runs the item's Click handlers as a mouse click would. The form is then
        ' taken from My.Forms, so the check below only passes if that default instance is the one
        ' shown.
        Parent().AudioSlotManagerMenuItem.PerformClick()
        Dim asm As AudioSlotManagerPodChildForm = IxsaBex.My.MyProject.Forms.AudioSlotManagerPodChildForm
        ' Showing may finish only after queued messages run, so visibility is polled rather than
        ' asserted at once.
        Assert.True(Settle(Function() asm.Visible))
        Return asm
    End Function

    ''' <summary>
    ''' Double-clicks a cell the way the grid reports a user's double-click.
    ''' </summary>
    Private Shared Sub DoubleClickCell(ByVal g As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' OnCellDoubleClick is protected, so it is found with Instance Or NonPublic and invoked on
        ' the grid. This raises CellDoubleClick for the given column and row without a mouse
        ' position.
        g.GetType().GetMethod("OnCellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(col, row)})
    End Sub

    <Fact>
    Public Sub SlotManagerShowsBothViews()
        Dim asm As AudioSlotManagerPodChildForm = OpenSlotManager()
        ' The owner list has one row per slot, 64 in all. The routing panel starts shown for slot
        ' 1, and its possible input channels fill the second grid.
        Assert.Equal(64, asm._AudioSlotOwnerListDataGridView.RowCount)
        Assert.True(asm._ioRoutingPanel.Visible)
        Assert.Equal("Inputs Assigned to Slot 1", asm.lineInputsWideTableLabel.Text)
        Assert.True(asm._PossibleInputChansDataGridView.RowCount > 0)

        ' The slot-assignments view hides the routing panel and checks its own item; the
        ' slots-and-routing view shows the panel again.
        asm.ViewSlotAssignmentsToolStripMenuItem.PerformClick()
        Assert.False(asm._ioRoutingPanel.Visible)
        Assert.True(asm.ViewSlotAssignmentsToolStripMenuItem.Checked)
        asm.ViewSlotsAndRoutingToolStripMenuItem.PerformClick()
        Assert.True(asm._ioRoutingPanel.Visible)
    End Sub

    <Fact>
    Public Sub SlotManagerEditsReachTheDevices()
        Dim asm As AudioSlotManagerPodChildForm = OpenSlotManager()
        Dim inputs As DataGridView = asm._PossibleInputChansDataGridView
        ' The first input channel of slot 1 in the model; the checks below rely on row 0 of the
        ' input grid showing this channel.
        Dim chan As NMIAudioInputChan = Parent().NMI.AudioSlotList(0).InputChannelList(0)

        ' Channel name typed into the input grid.
        inputs.Focus()
        ' The current cell is set first so BeginEdit opens the editor on the name cell.
        ' BeginEdit(True) selects the existing text, so the assigned text replaces it. The channel
        ' label may change only later, so it is polled.
        inputs.CurrentCell = inputs(asm.PotentialInputChanNameColumn.Index, 0)
        Assert.True(inputs.BeginEdit(True))
        inputs.EditingControl.Text = "Kick"
        inputs.EndEdit()
        Assert.True(Settle(Function() chan.Label = "Kick"))

        ' Active LED clicked (the LED cell toggles the current cell's value), once the network has a
        ' sample rate the channels can run at.
        DeviceEditTests.ChooseSampleRate(Parent(), "48kHz")
        ' The flag is read before the toggle so the check holds whichever state the demo starts
        ' in; only the change is asserted.
        Dim active As Boolean = chan.ActiveFlag
        inputs.CurrentCell = inputs(asm.PotentialInputChanActiveColumn.Index, 0)
        ' Writing the inverted cell value does what the LED click does. CBool converts the cell's
        ' boxed Boolean.
        inputs.CurrentCell.Value = Not CBool(inputs.CurrentCell.Value)
        Assert.True(Settle(Function() chan.ActiveFlag <> active))
        ' The owner list shows the source channel name, so the "Kick" typed above must appear in
        ' slot 1's row.
        Assert.True(Settle(Function() CStr(asm._AudioSlotOwnerListDataGridView(asm.SourceChanNameColumn.Index, 0).FormattedValue) = "Kick"))

        ' The same toggle on the output grid must change the first output channel of slot 1.
        Dim outputs As DataGridView = asm._PossibleOutputChansDataGridView
        Dim outChan As NMIAudioOutputChan = Parent().NMI.AudioSlotList(0).OutputChannelList(0)
        Dim outActive As Boolean = outChan.ActiveFlag
        outputs.CurrentCell = outputs(asm.PotentialOutputChanActiveColumn.Index, 0)
        outputs.CurrentCell.Value = Not CBool(outputs.CurrentCell.Value)
        Assert.True(Settle(Function() outChan.ActiveFlag <> outActive))
    End Sub

    <Fact>
    Public Sub SlotManagerDoubleClickOpensTheDevice()
        Dim asm As AudioSlotManagerPodChildForm = OpenSlotManager()
        ' The device is taken from the model before the double-click, so the window it opens can
        ' be matched by label.
        Dim dev As NMIDevice = Parent().NMI.AudioSlotList(0).InputChannelList(0).AssociatedDevice
        DoubleClickCell(asm._PossibleInputChansDataGridView, asm.PotentialInputDeviceColumn.Index, 0)
        ' Only a caption containing the device label is required, not an exact match.
        Assert.True(Settle(Function() Parent().ActiveMdiChild IsNot Nothing AndAlso Parent().ActiveMdiChild.Text.Contains(dev.DeviceLabel)))
    End Sub

    <Fact>
    Public Sub VdcMonitorListsTheVdcDevices()
        OpenProject()
        Parent().VDCManagerToolStripMenuItem.PerformClick()
        Dim vdc As VDCPodChildForm = IxsaBex.My.MyProject.Forms.VDCPodChildForm
        Assert.True(Settle(Function() vdc.Visible))
        Dim devices As NMIDeviceList = Parent().NMI.VdcCapableDeviceList
        Assert.True(devices.Count > 0)
        ' Two rows come before the device rows, with row 0 holding the "VDC Type" heading. Then
        ' there is one row per VDC-capable device in list order, so devices(0) is at row 2.
        Assert.Equal(2 + devices.Count, vdc.VDCDataGridView.RowCount)
        Assert.Equal("VDC Type", vdc.VDCDataGridView(0, 0).Value)
        Assert.Equal(devices(0).DeviceLabel, vdc.VDCDataGridView(0, 2).Value)
        Assert.Equal(15, vdc.VDCDataGridView.ColumnCount)
    End Sub

    Private Shared Function Uart0(ByVal dev As NMIDevice) As NMIVdcPort
        ' First throws if the device has no UART 0 port.
        Return dev.VdcPorts.First(Function(v) v.Id = Pro64ANetUtil.VDCPortId.VDC_UART_0)
    End Function

    ''' <summary>
    ''' Opens the VDC monitor and returns the pixels it draws in slot 1's cell of the device's row.
    ''' </summary>
    Private Shared Function FirstSlotCell(ByVal dev As NMIDevice) As String
        ' Each call opens the monitor anew and closes it before returning, so two calls give two
        ' separate renderings.
        Parent().VDCManagerToolStripMenuItem.PerformClick()
        Dim vdc As VDCPodChildForm = IxsaBex.My.MyProject.Forms.VDCPodChildForm
        Assert.True(Settle(Function() vdc.Visible))
        Dim g As DataGridView = vdc.VDCDataGridView
        ' Column 1 is slot 1. The row is the device's index in VdcCapableDeviceList plus the two
        ' heading rows, for example index 0 gives row 2. False returns the whole cell even if part
        ' of it is scrolled out of view.
        Dim r As Drawing.Rectangle = g.GetCellDisplayRectangle(1, 2 + Parent().NMI.VdcCapableDeviceList.IndexOf(dev), False)
        Dim pixels As New Text.StringBuilder()
        ' DrawToBitmap renders the grid off screen, so the result does not depend on which window
        ' is on top. Each pixel's ARGB value is appended column by column, so any change drawn in
        ' the cell changes the string.
        Using bmp As New Drawing.Bitmap(g.Width, g.Height)
            g.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, g.Width, g.Height))
            For x As Integer = r.Left To r.Right - 1
                For y As Integer = r.Top To r.Bottom - 1
                    pixels.Append(bmp.GetPixel(x, y).ToArgb())
                Next
            Next
        End Using
        vdc.Close()
        Return pixels.ToString()
    End Function

    <Fact>
    Public Sub VdcMonitorShowsTheTransmitCommentToTheListener()
        OpenProject()
        Dim devices As NMIDeviceList = Parent().NMI.VdcCapableDeviceList
        ' The analog-out device listens on its UART 0 port. The analog-in device's UART 0
        ' transmits with the label "Desk". Both use slot 0 so the listener's slot 1 cell refers to
        ' the transmitter.
        Dim listener As NMIDevice = devices.First(Function(d) d.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0)
        Dim tx As NMIVdcPort = Uart0(devices.First(Function(d) d.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0))
        Dim rx As NMIVdcPort = Uart0(listener)
        tx.Label = "Desk"
        tx.TxSlot = 0
        rx.RxSlot = 0
        ' The slot settings are awaited before the active flags are set, so the ports are enabled
        ' already paired on slot 0.
        Assert.True(Settle(Function() tx.TxSlot = 0 AndAlso rx.RxSlot = 0))
        tx.TxActiveFlag = True
        rx.RxActiveFlag = True
        Assert.True(Settle(Function() tx.TxActiveFlag AndAlso rx.RxActiveFlag AndAlso tx.Label = "Desk"))
        ' The rendering with "Desk" is kept and compared after the transmit label becomes "Stage".
        Dim desk As String = FirstSlotCell(listener)
        tx.Label = "Stage"
        Assert.True(Settle(Function() tx.Label = "Stage"))
        ' The listener's cell shows the comment in place of the type name, so it follows the comment.
        Assert.NotEqual(desk, FirstSlotCell(listener))
    End Sub

End Class
