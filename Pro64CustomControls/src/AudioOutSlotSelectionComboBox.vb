Imports Pro64AnetNim.DataInterface.NetworkManager

Imports System.ComponentModel
Imports System.Windows.Forms

Partial Public Class AudioOutSlotSelectionComboBox
    Implements IDeviceResources

    REM The control consists of an editable text entry box and a button that allows us to expand and close the
    REM popup.
    Public Event SlotSelected(ByVal sender As Object, ByVal e As SlotSelectedEventArgs)

    ''' <summary>
    ''' Device resources whose NMIDevice events this control subscribes to. Assign them only
    ''' through DeviceResources so the handlers follow the object.
    ''' </summary>
    Private _resources As DeviceResources
    ''' <summary>
    ''' The pop-up form, which is Nothing whenever the list is closed. A new instance is created
    ''' on every open and disposed on every close.
    ''' </summary>
    Private _slotSelectionPanel As AudioOutSlotSelectionForm
    ''' <summary>
    ''' Zero-based output channel this control represents. While it is INVALID_AUDIO_CHAN_VALUE
    ''' the fly-out button stays hidden.
    ''' </summary>
    Private _channelIndex As Integer = INVALID_AUDIO_CHAN_VALUE

    '   Provide outside access to device interface resources.  Create a property to access them during class init or
    'from a client form.
    Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal resources As DeviceResources)

            '   If there're resources present unhook the current event handler.
            If Not _resources Is Nothing Then
                ' Detaching from the old device before replacing it stops that device's events
                ' from updating this control and its delegates from keeping the control
                ' reachable.
                RemoveHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
                RemoveHandler _resources.NMIDevice.AudioOutChans.ListChanged, AddressOf handleOutChanChange
            End If

            _resources = resources

            '   If new resources are present, add our event handler.
            If Not _resources Is Nothing Then
                ' Any non-null resources must carry a non-null NMIDevice and AudioOutChans,
                ' since both are dereferenced here.
                AddHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
                AddHandler _resources.NMIDevice.AudioOutChans.ListChanged, AddressOf handleOutChanChange
            End If

            '   Check button state.
            handleFlyOutButtonState()

        End Set
    End Property

    '   IsDropDownOpen
    '   Set to display the drop down.
    '   Booleans.  Set to open the drop down or determine if it's 
    'visible.
    Public Property IsDropDownOpen() As Boolean
        Get
            ' Open means a pop-up exists and is visible. A hidden pop-up that was never
            ' disposed still counts as closed and is replaced on the next open.
            If _slotSelectionPanel Is Nothing OrElse Not _slotSelectionPanel.Visible Then
                Return False
            End If
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Setting True while already open does nothing; setting False always disposes any
            ' pop-up, visible or not.
            If value Then
                '   Open the drop down.
                If Not IsDropDownOpen Then
                    '   If not open and we want it to be, open it.
                    '   Close whatever was open before.
                    '   Clean up before we create a new dropdown.
                    disposeDropDown()

                    '   Create a new dropdown.
                    '   Init the window.
                    _slotSelectionPanel = New AudioOutSlotSelectionForm

                    ' Resources and channel index are copied once when the pop-up opens. Later
                    ' changes to this control's properties do not reach an open pop-up.
                    _slotSelectionPanel.DeviceResources = Me.DeviceResources
                    _slotSelectionPanel.ChanIndex = ChannelIndex

                    '   Position the drop down.
                    positionDropDown()

                    '   Show it.
                    _slotSelectionPanel.Show(Me.FindForm)
                    ' The pop-up is positioned before Show because positionDropDown reads its
                    ' Width and Height and the form's bounds. It is owned by the containing
                    ' form, so this control must sit on a form when opening.
                    _slotSelectionPanel.BringToFront()
                    _slotSelectionPanel.Select()

                    '   Now listen for slot selection commits.
                    AddHandler _slotSelectionPanel.SlotSelected, AddressOf DropDown_SlotSelected

                End If
            Else
                '   Close the dropdown if one is open.
                disposeDropDown()

            End If

        End Set
    End Property

    '   Property. Set and return channel ID (0-based index). Note that this assignment will be passed through to the textbox
    'control which also has an associated channel ID used to identify which input slot is the subject of an entry.
    'The channel ID here identifies where the source is present in the device object.
    Public Property ChannelIndex() As Integer
        Get
            Return _channelIndex
        End Get
        Set(ByVal chanIndex As Integer)
            ' Changing the channel re-evaluates only the fly-out button. The source labels
            ' stay as they are until the text changes.
            _channelIndex = chanIndex
            handleFlyOutButtonState()
        End Set
    End Property

    '   Pass through to the textbox control.
    Public Overloads Property Text() As String
        Get
            Return _SlotTextEntryBox.Text
        End Get
        Set(ByVal value As String)
            ' Both Text and SlotId are held by the text box. The labels here follow its
            ' TextChanged event.
            _SlotTextEntryBox.Text = value
        End Set
    End Property

    '   Pass through to the textbox control.
    Public Property SlotId() As Integer
        Get
            Return _SlotTextEntryBox.SlotId
        End Get
        Set(ByVal value As Integer)
            ' Commits through the text box. Any SlotSelected it raises is relayed by
            ' TextEntryBox_SlotSelected as this control's own event.
            _SlotTextEntryBox.SlotId = value
        End Set
    End Property

    'Pass through the foreground and background color and font specifiers.
    Public Overloads Property ForeColor() As System.Drawing.Color
        Get
            Return _SlotTextEntryBox.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Each color and font setter pushes the value to the base control and all three
            ' children, while the getter reads the text box. So a child changed directly makes
            ' the getter disagree with the rest.
            MyBase.ForeColor = value
            _SlotTextEntryBox.ForeColor = value
            _SrcChanLabel.ForeColor = value
            _SrcDevLabel.ForeColor = value
        End Set
    End Property

    Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return _SlotTextEntryBox.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
            _SlotTextEntryBox.BackColor = value
            _SrcChanLabel.BackColor = value
            _SrcDevLabel.BackColor = value
        End Set
    End Property

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return _SlotTextEntryBox.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            _SlotTextEntryBox.Font = value
            _SrcChanLabel.Font = value
            _SrcDevLabel.Font = value
        End Set
    End Property

    ' 
    '   Control constructor
    ' 
    Public Sub New()
        ' The children are already in Controls after InitializeComponent. Setting
        ' IsDropDownOpen to False runs disposeDropDown, which finds no pop-up yet.
        MyBase.New()
        '   Instantiate the controls.
        InitializeComponent()

        '   Init the dropdown state.
        IsDropDownOpen = False

        '   Connect to the parent container.
        _SlotTextEntryBox.Parent = Me
        _FlyOutButton.Parent = Me
        _SrcChanLabel.Parent = Me
        _SrcDevLabel.Parent = Me

    End Sub

    Public Sub CommitText()
        ' Delegates to the text box, which owns turning the typed text into a slot.
        _SlotTextEntryBox.CommitText()
    End Sub

    Protected Sub disposeDropDown()
        '   Disconnect lazy initialization and event handling.
        If Not _slotSelectionPanel Is Nothing Then
            Dim tempPanel As AudioOutSlotSelectionForm = _slotSelectionPanel
            ' The field is cleared before Close, so IsDropDownOpen already reads False. A
            ' close or open that re-enters during the pop-up's closing events then finds no
            ' pop-up to dispose again.
            _slotSelectionPanel = Nothing

            ' Unhooking SlotSelected first keeps a selection raised while the pop-up closes
            ' from being routed back into this control.
            RemoveHandler tempPanel.SlotSelected, AddressOf DropDown_SlotSelected
            tempPanel.Close()
            tempPanel.Parent = Nothing
            tempPanel.Dispose()

        End If
    End Sub

    '   Location of the drop down.  Set the location based on the parent container so that we keep the
    'drop down within the bounds of the container.
    Protected Sub positionDropDown()
        Dim parentBoundR As Point
        Dim parentBoundT As Point
        Dim parentForm As Form = Me.FindForm
        ' parentBoundT and parentBoundR are the top-left and bottom-right of the form's client
        ' area in screen coordinates. Vertical placement is clamped to that area, horizontal
        ' placement to the screen.
        parentBoundT = parentForm.PointToScreen(New Point(0, 0))
        parentBoundR = parentForm.PointToScreen(New Point( _
                parentForm.ClientSize.Width, parentForm.ClientSize.Height))

        'Calculate X and Y boundaries of the form in screen coordinates.
        Dim parentAnchor As Point = Me.Parent.PointToScreen(Me.Location)
        ' Example: a control at screen (600, 300), 255 wide, with a 200 by 120 pop-up. p
        ' starts at (855, 240), vertically centred on the control's top edge.
        Dim p As Point = Me.Parent.PointToScreen(Me.Location)
        p.X += Me.Width
        p.Y = parentAnchor.Y - (_slotSelectionPanel.Height \ 2)

        '   Which screen are we on?
        Dim hostScreen As Screen = Screen.FromPoint(p)

        'If the X bound of the dropdown list exceeds the bounds of the screen then
        'relocate the dropdown list to extend to the left of the textbox and provide a margin 5
        'pixels wide.
        If p.X + _slotSelectionPanel.Width > hostScreen.WorkingArea.Right - 5 Then
            ' With a working area ending at 1000, 855 + 200 exceeds 995, so X becomes 855 -
            ' (255 + 200 + 5) = 395 and the pop-up ends 5 pixels left of the control.
            ' Otherwise X is 860.
            p.X -= Me.Width + _slotSelectionPanel.Width + 5
        Else
            p.X += 5
        End If

        'If the bounds of the dropdown list exceeds the bottom of the parent container
        'then move the dropdown list up so that its bottom edge sits on the bottom of the container.
        If (parentAnchor.Y + _slotSelectionPanel.Height \ 2) > parentBoundR.Y Then
            ' The test uses the anchor plus half the height, which is where the pop-up's
            ' bottom would fall. With a form bottom at 340, 300 + 60 > 340 moves Y from 240 to
            ' 220.
            p.Y = parentBoundR.Y - _slotSelectionPanel.Height
        End If

        'If the bounds of the dropdown list exceeds the top edge of the parent container then reset the 
        'location so that it sits on that top edge.
        If p.Y < parentBoundT.Y Then
            ' The top clamp runs last, so a pop-up taller than the form is aligned to the
            ' form's top and overflows at the bottom.
            p.Y = parentBoundT.Y
        End If

        _slotSelectionPanel.Location = p

    End Sub


    '   Process the slot selection returned from the dropdown.
    Private Sub DropDown_SlotSelected( _
            ByVal sender As System.Object, _
            ByVal e As SlotSelectedEventArgs)

        ' The pop-up is closed and disposed before the slot is committed, so the commit
        ' happens with the pop-up already gone.
        IsDropDownOpen = False

        '   Commit the slot.
        Me.SlotId = e.SlotValue
    End Sub

    '   Send a slot to the clients of the control.
    Protected Overridable Sub OnSlotSelected( _
            ByVal slot As Integer)

        RaiseEvent SlotSelected(Me, New SlotSelectedEventArgs(slot))

    End Sub

    Private Sub unhookDevice_Disposed( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' A disposed control leaves the device's events, so the device no longer calls into it.
        If Not _resources Is Nothing Then
            RemoveHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
            RemoveHandler _resources.NMIDevice.AudioOutChans.ListChanged, AddressOf handleOutChanChange
        End If
    End Sub

    Private Sub handleDeviceChange( _
            ByVal sender As Object, _
            ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' Other device property notifications are ignored; among device properties, only the
        ' base slot feeds the fly-out decision.
        If e.PropertyName = "AudioOutBaseSlot" Then
            '   Re-evaluate button status.
            handleFlyOutButtonState()
        End If
    End Sub

    Private Sub handleOutChanChange( _
            ByVal sender As Object, _
            ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Only a change to this control's own channel entry re-evaluates the fly-out button.
        If e.NewIndex = ChannelIndex Then
            handleFlyOutButtonState()
        End If

    End Sub

    Private Sub handleFlyOutButtonState()
        '   Determine if the fly out button is appropriate based on what type of device this is.
        If Not Me.DeviceResources Is Nothing Then
            ' The button shows only when resources exist, the device's output base slot equals
            ' MATRIX_AUDIO_BASE_SLOT_VALUE, the channel index is set and that channel's
            ' PresentFlag is True. Every other path hides it.
            If Me.DeviceResources.NMIDevice.AudioOutBaseSlot = MATRIX_AUDIO_BASE_SLOT_VALUE Then
                If ChannelIndex <> INVALID_AUDIO_CHAN_VALUE Then
                    If Me.DeviceResources.NMIDevice.AudioOutChans(ChannelIndex).PresentFlag Then
                        _FlyOutButton.Visible = True
                    Else
                        _FlyOutButton.Visible = False
                    End If
                Else
                    _FlyOutButton.Visible = False
                End If
            Else
                _FlyOutButton.Visible = False
            End If
        Else
            _FlyOutButton.Visible = False
        End If

        Me.Invalidate()

    End Sub

    REM The user has pressed the dropdown button.  Set the dropdown properties.
    Private Sub DropDownButton_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles _FlyOutButton.Click

        ' The button toggles, so a second click closes and disposes the pop-up.
        IsDropDownOpen = Not IsDropDownOpen
    End Sub

    REM A slot ID value has been poked into the text entry box.
    Private Sub TextEntryBox_SlotSelected( _
        ByVal sender As System.Object, _
        ByVal e As SlotSelectedEventArgs) _
        Handles _SlotTextEntryBox.SlotSelected

        ' Re-raises the text box's slot as this control's SlotSelected, with this control as
        ' the sender.
        OnSlotSelected(e.SlotValue)

    End Sub

    '   The contents of the text box have been changed.  Update the source 
    'description labels.
    Private Sub TextEntryBox_TextChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles _SlotTextEntryBox.TextChanged
        ' The labels follow the displayed text rather than SlotId.
        updateAudioLabels()
    End Sub


    Private Sub updateAudioLabels()
        ' Any text that parses to INVALID_AUDIO_SLOT_VALUE clears both labels.
        Dim slotValue As Integer = Parser.ParseAudioSlotIdText(_SlotTextEntryBox.Text)

        If slotValue <> INVALID_AUDIO_SLOT_VALUE Then
            '   Valid.
            If Me.DeviceResources IsNot Nothing Then
                '   If resources are present.
                If Me.DeviceResources.NMI.AudioSlotList.IsAudioPresent(slotValue) Then
                    '   If audio present.
                    _SrcChanLabel.Text = Me.DeviceResources.NMI.AudioSlotList(slotValue).SourceChannelLabel
                    ' An empty channel label falls back to the channel ID in parentheses, so a
                    ' source channel whose IdText is "4" shows "(Ch 4)".
                    If _SrcChanLabel.Text Is Nothing OrElse _SrcChanLabel.Text.Length = 0 Then
                        _SrcChanLabel.Text = "(Ch " & Me.DeviceResources.NMI.AudioSlotList(slotValue).SourceChannel.IdText & ")"
                    End If
                    ' Audio presence is checked in AudioSlotList before it is indexed. A valid
                    ' slot without audio shows "No Active Input" and an empty device label.
                    _SrcDevLabel.Text = Me.DeviceResources.NMI.AudioSlotList(slotValue).SourceDeviceLabel
                Else
                    '   No audio on this slot.
                    _SrcChanLabel.Text = "No Active Input"
                    _SrcDevLabel.Text = ""
                End If
            Else
                '   Nodev resources.
                _SrcChanLabel.Text = ""
                _SrcDevLabel.Text = ""
            End If
        Else
            '   Invalid.
            _SrcChanLabel.Text = ""
            _SrcDevLabel.Text = ""
        End If

        Me.Invalidate()

    End Sub
End Class
