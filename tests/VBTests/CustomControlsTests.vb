Imports System.Windows.Forms
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64CustomControls

''' <summary>
''' The slot selection test switches a network manager interface into the supervisor mode, whose
''' commit-as-set behaviour is process wide, so these tests run apart from the others.
''' </summary>
<CollectionDefinition("CustomControls", DisableParallelization:=True)>
Public Class CustomControlsCollection
End Class

''' <summary>
''' Slot entry and slot selection jobs of the custom controls, driven the way a user drives them.
''' </summary>
<Collection("CustomControls")>
Public Class CustomControlsTests

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_CHAR As Integer = &H102

    ''' <summary>
    ''' Hands one keystroke to the control's window procedure, as the message loop does.
    ''' </summary>
    Private Shared Sub PressKey(ByVal ctl As Control, ByVal key As Keys, ByVal ch As Char)
        ctl.WindowTarget.OnMessage(Message.Create(ctl.Handle, WM_KEYDOWN, New IntPtr(key), IntPtr.Zero))
        If ch <> ChrW(0) Then
            ctl.WindowTarget.OnMessage(Message.Create(ctl.Handle, WM_CHAR, New IntPtr(AscW(ch)), IntPtr.Zero))
        End If
    End Sub

    ''' <summary>
    ''' Types the characters into the box and presses Enter.
    ''' </summary>
    Private Shared Sub TypeSlot(ByVal box As AudioInSlotTextBox, ByVal text As String)
        For Each ch As Char In text
            PressKey(box, CType(AscW(Char.ToUpperInvariant(ch)), Keys), ch)
        Next
        PressKey(box, Keys.Enter, ChrW(0))
    End Sub

    <Fact>
    Public Sub TypedSlotNumberGivesInternalSlotId()
        Dim selected As Integer = -1
        Dim box As New AudioInSlotTextBox()
        AddHandler box.SlotSelected, Sub(s, e) selected = e.SlotValue
        TypeSlot(box, "12")
        Assert.Equal(11, box.SlotId)
        Assert.Equal(11, selected)
        Assert.Equal("12", box.Text)
    End Sub

    <Fact>
    Public Sub OutOfRangeSlotNumberIsRefused()
        Dim box As New AudioInSlotTextBox()
        TypeSlot(box, "65")
        Assert.Equal(255, box.SlotId)
        Assert.Equal("- -", box.Text)
    End Sub

    <Fact>
    Public Sub LetterIsNotTyped()
        Dim box As New AudioInSlotTextBox()
        TypeSlot(box, "1a")
        Assert.Equal(0, box.SlotId)
        Assert.Equal("1", box.Text)
    End Sub

    <Fact>
    Public Sub SlotSelectionFormOffersOnlyFreeSlots()
        Dim nmi As New NetworkManagerInterface()
        nmi.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        Dim dev As NMIDevice = nmi.CreateDeviceListItem(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i", Guid.NewGuid(), DateTime.Now)
        ' In the supervisor mode values are committed as they are set, so the first channel
        ' takes slot 5 (shown as 6) at once; the second sits inactive on slot 9.
        nmi.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE
        nmi.SampleRate = SampleRateId.SAMPLE_RATE_048_0
        dev.AudioInChans(0).AnetSlot = 5
        dev.AudioInChans(0).ActiveFlag = True
        dev.AudioInChans(1).AnetSlot = 9
        nmi.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE

        Using form As New AudioInSlotSelectionForm()
            form.DeviceResources = New DeviceResources() With {.NMI = nmi, .NMIDevice = dev}
            form.ChanIndex = 1
            form.Show()
            Application.DoEvents()
            Dim taken As New List(Of Integer)
            Dim pending As New Stack(Of Control)({form})
            While pending.Count > 0
                For Each child As Control In pending.Pop().Controls
                    pending.Push(child)
                    Dim button As AudioInSlotIdButton = TryCast(child, AudioInSlotIdButton)
                    If button IsNot Nothing AndAlso button.SlotInUse Then taken.Add(button.SlotId)
                Next
            End While
            Assert.Equal(New Integer() {5}, taken.ToArray())
            Assert.Equal(9, form.ChanCurrentSlot)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnReadOnlyLedCellKeepsItsValue()
        Using form As New Form()
            Dim g As New DataGridView() With {.AllowUserToAddRows = False, .Parent = form}
            g.Columns.Add(New DGV_LEDBoxColumn())
            g.Rows.Add(False)
            form.Show()
            Application.DoEvents()
            g.Item(0, 0).ReadOnly = True
            g.CurrentCell = g.Item(0, 0)
            DeviceEditTests.Raise(g, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
            Assert.False(CBool(g.Item(0, 0).Value))
        End Using
    End Sub

End Class
