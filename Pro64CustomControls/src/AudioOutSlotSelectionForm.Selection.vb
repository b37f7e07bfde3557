Imports Pro64AnetNim.DataInterface.NetworkManager

Partial Public Class AudioOutSlotSelectionForm
  Inherits System.Windows.Forms.Form
  Implements IDeviceResources

  Public Delegate Sub SlotSelectedEventHandler(ByVal sender As Object, ByVal e As SlotSelectedEventArgs)

  ''' <summary>
  ''' Keyed by each button's SlotId and filled once in the constructor; every later lookup, in
  ''' OnShown and in navigation, indexes it directly, so a slot id with no button throws
  ''' KeyNotFoundException.
  ''' </summary>
  Private _slotSelectButtons As New Dictionary(Of Integer, AudioOutSlotIdButton)
  ''' <summary>
  ''' Holds the slot the channel had when the popup opened; Escape, closing and deactivation all
  ''' report this value, which leaves the channel unchanged.
  ''' </summary>
  Private _chanCurrentSlot As Integer = INVALID_AUDIO_SLOT_VALUE
  Private _chanIndex As Integer = INVALID_AUDIO_CHAN_VALUE
  ''' <summary>
  ''' Becomes True on the first report, so OnFormClosed and OnDeactivate do not raise SlotSelected
  ''' a second time.
  ''' </summary>
  Private _slotSelected As Boolean = False

  Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
    Get
      Return (_resources)
    End Get
    Set(ByVal value As DeviceResources)
      _resources = value
    End Set
  End Property

  Public Property ChanIndex() As Integer
    Get
      Return _chanIndex
    End Get
    Set(ByVal Value As Integer)
      _chanIndex = Value
    End Set
  End Property

  Public Property ChanId() As String
    Get
      Return (_Channel.Text)
    End Get
    Set(ByVal Value As String)
      _Channel.Text = Value
    End Set
  End Property

  Public Property ChanDevice() As String
    Get
      Return (_DeviceDescriptor.Text)
    End Get
    Set(ByVal Value As String)
      _DeviceDescriptor.Text = Value
    End Set
  End Property

  Public Property ChanCurrentSlot() As Integer
    Get
      Return _chanCurrentSlot
    End Get
    Set(ByVal Value As Integer)
      _chanCurrentSlot = Value
    End Set
  End Property

  ''' <summary>
  ''' Puts every button on the slot panel, plus the None button on its own panel, into the lookup
  ''' and routes all their clicks to one handler; two buttons with the same SlotId make
  ''' Dictionary.Add throw.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    For Each ctl As Control In _ButtonPanel.Controls
      Dim btn As AudioOutSlotIdButton

      btn = CType(ctl, AudioOutSlotIdButton)
      If (btn IsNot Nothing) Then
        AddHandler btn.Click, AddressOf SlotSelectButtonPressed
        _slotSelectButtons.Add(btn.SlotId, btn)
      End If
    Next
    AddHandler AudioOutSlotIdButtonNone.Click, AddressOf SlotSelectButtonPressed
    _slotSelectButtons.Add(AudioOutSlotIdButtonNone.SlotId, AudioOutSlotIdButtonNone)
  End Sub

  Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
    ' Without resources or a valid channel index, the buttons keep their designer text and no
    ' starting button is set.
    If ((DeviceResources IsNot Nothing) AndAlso (ChanIndex <> INVALID_AUDIO_CHAN_VALUE)) Then
      ChanId = "Channel " & DeviceResources.NMIDevice.AudioOutChans(ChanIndex).IdText
      ChanDevice = DeviceResources.NMIDevice.DeviceLabel
      ChanCurrentSlot = DeviceResources.NMIDevice.AudioOutChans(ChanIndex).AnetSlot
      ' Covers slots 0 through MAX_AUDIO_SLOT_VALUE inclusive; a slot with no audio has all
      ' three source texts blanked, and a slot with audio shows its source channel and device.
      For slot As Integer = 0 To MAX_AUDIO_SLOT_VALUE
        Dim slotInfo As NMIAudioSlotInfo = DeviceResources.NMI.AudioSlotList(slot)

        If (DeviceResources.NMI.AudioSlotList.IsAudioPresent(slot) = True) Then
          _slotSelectButtons(slot).SlotInUse = True
          ' A missing or empty source label is stored as an empty string.
          If ((slotInfo.SourceChannelLabel IsNot Nothing) AndAlso (slotInfo.SourceChannelLabel.Length > 0)) Then
            _slotSelectButtons(slot).SourceChannelLabel = slotInfo.SourceChannelLabel
          Else
            _slotSelectButtons(slot).SourceChannelLabel = ""
          End If
          _slotSelectButtons(slot).SourceChannelId = slotInfo.SourceChannel.IdText
          _slotSelectButtons(slot).SourceDeviceLabel = slotInfo.SourceDevice.DeviceLabel
        Else
          _slotSelectButtons(slot).SourceChannelId = ""
          _slotSelectButtons(slot).SourceChannelLabel = ""
          _slotSelectButtons(slot).SourceDeviceLabel = ""
        End If
      Next
      ' The channel's current slot is highlighted, focused and made the starting point for
      ' navigation.
      _slotSelectButtons(ChanCurrentSlot).BackColor = Color.LightGreen
      _slotSelectButtons(ChanCurrentSlot).Select()
      _currentUserSelection = _slotSelectButtons(ChanCurrentSlot)
    End If
    MyBase.OnShown(e)
  End Sub

  Private Sub SlotSelectButtonPressed(ByVal sender As Object, ByVal e As System.EventArgs)
    OnSlotSelected(CType(sender, AudioOutSlotIdButton).SlotId)
  End Sub

  Public Sub OnSlotSelected(ByVal slotValue As Integer)
    ' The flag is set before the event is raised, so a subscriber that closes the form causes no
    ' second report from OnFormClosed or OnDeactivate.
    _slotSelected = True
    RaiseEvent SlotSelected(Me, New SlotSelectedEventArgs(slotValue))
  End Sub

  Protected Overrides Function ProcessDialogKey( _
    ByVal keyData As System.Windows.Forms.Keys _
  ) As Boolean
    ' Every dialog key goes through processKeyPress, so the arrow keys move between slot buttons
    ' instead of following the default focus order; keys it does not use fall back to the base.
    Return (processKeyPress(keyData))
  End Function

  Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
    ' Wheel up, or a zero delta, moves up one slot and wheel down moves down one; the base
    ' handler is not called.
    If (e.Delta >= 0) Then
      processKeyPress(Keys.Up)
    Else
      processKeyPress(Keys.Down)
    End If
  End Sub

  Private Function processKeyPress(ByVal keyData As System.Windows.Forms.Keys) As Boolean
    ' Up steps back one slot, reaches INVALID_AUDIO_SLOT_VALUE from slot 0 and stays there on
    ' further Up; Down steps forward while below MAX_AUDIO_SLOT_VALUE and otherwise only maps
    ' INVALID_AUDIO_SLOT_VALUE to 0.
    Dim slotVal As Integer = _currentUserSelection.SlotId

    If (keyData = Keys.Up) Then
      If (slotVal <> INVALID_AUDIO_SLOT_VALUE) Then
        If (slotVal > 0) Then
          slotVal -= 1
        Else
          slotVal = INVALID_AUDIO_SLOT_VALUE
        End If
      Else
        slotVal = INVALID_AUDIO_SLOT_VALUE
      End If
    ElseIf (keyData = Keys.Down) Then
      If (slotVal < MAX_AUDIO_SLOT_VALUE) Then
        slotVal += 1
      ElseIf (slotVal = INVALID_AUDIO_SLOT_VALUE) Then
        slotVal = 0
      End If
    ElseIf (keyData = Keys.Escape) Then
      ' Escape cancels by reporting the slot the channel already had.
      OnSlotSelected(ChanCurrentSlot)
      Return (True)
    ElseIf ((keyData = Keys.Right) OrElse (keyData = Keys.Left)) Then

    Else
      Return (MyBase.ProcessDialogKey(keyData))
    End If
    _currentUserSelection = _slotSelectButtons(slotVal)
    _currentUserSelection.Select()
    Return (True)
  End Function

  Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
    ' Closing without a choice still reports the original slot, so the subscriber always
    ' receives a SlotSelected.
    If (_slotSelected = False) Then
      OnSlotSelected(ChanCurrentSlot)
    End If
    MyBase.OnFormClosed(e)
  End Sub

  Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
    ' Clicking outside the popup deactivates it, which counts as cancelling and reports the
    ' original slot.
    If (_slotSelected = False) Then
      OnSlotSelected(ChanCurrentSlot)
    End If
    MyBase.OnDeactivate(e)
  End Sub

End Class
