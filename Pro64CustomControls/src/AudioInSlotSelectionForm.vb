Imports Pro64CustomControls.SlotSelectedEventArgs


Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

Imports System.ComponentModel

''' <summary>
''' Collects the slot buttons once, fills their state from DeviceResources when the form is shown,
''' lets arrow keys and the wheel move a selection cursor, and reports one slot through
''' SlotSelected. A click reports the clicked slot; Escape, closing or losing focus reports the
''' unchanged current slot.
''' </summary>
Public Class AudioInSlotSelectionForm
    Implements IDeviceResources

    ' Allows caller to fetch the target audio device from this one,
    '  so that there is no difference in the caller's interface between
    '  this, and other selection forms.
    Public Event SlotSelected(ByVal sender As Object, ByVal e As SlotSelectedEventArgs)

    ''' <summary>
    ''' Must be set before the form is shown, since OnShown fills nothing while it is Nothing.
    ''' </summary>
    Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal value As DeviceResources)

            _resources = value

        End Set
    End Property
    ''' <summary>
    ''' Index into NMIDevice.AudioInChans; while it holds INVALID_AUDIO_CHAN_VALUE, OnShown leaves
    ''' every button at its designer defaults.
    ''' </summary>
    Public Property ChanIndex() As Integer
        Get
            Return _chanIndex
        End Get
        Set(ByVal value As Integer)
            _chanIndex = value
        End Set
    End Property
    Public Property ChanId() As String
        ' User-settable text box that holds the audio channel ident value
        Get
            Return _Channel.Text
        End Get
        Set(ByVal value As String)
            _Channel.Text = value
        End Set
    End Property
    Public Property ChanName() As String
        ' User-settable text box that holds the audio channel name value
        Get
            Return _ChannelDescriptor.Text
        End Get
        Set(ByVal value As String)
            _ChannelDescriptor.Text = value
        End Set
    End Property
    Public Property ChanDevice() As String
        ' User-settable text box that holds the audio channel device value
        Get
            Return _DeviceDescriptor.Text
        End Get
        Set(ByVal value As String)
            _DeviceDescriptor.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Reported back on Escape, close and deactivate, and used as a key into the button dictionary,
    ''' so it must be 0 to 63 or the None button's 255.
    ''' </summary>
    Public Property ChanCurrentSlot() As Integer
        ' Numeric backing field that holds the audio slot value currently applied to the audio channel
        Get
            Return _chanCurrentSlot
        End Get
        Set(ByVal value As Integer)
            _chanCurrentSlot = value
        End Set
    End Property

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        For Each ctrl As Control In _ButtonPanel.Controls
            ' Every child of _ButtonPanel must be an AudioInSlotIdButton, because CType throws on
            ' any other control type.
            Dim button As AudioInSlotIdButton = CType(ctrl, AudioInSlotIdButton)
            If button IsNot Nothing Then
                ' hook click event on each button
                AddHandler button.Click, New System.EventHandler(AddressOf SlotSelectButtonPressed)
                ' Add button to dictionary
                _slotSelectButtons.Add(button.SlotId, button)
            End If
        Next

    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)

        ' Both guards must hold, or _currentUserSelection stays Nothing and later key or wheel
        ' input has no cursor to move from.
        If DeviceResources IsNot Nothing AndAlso ChanIndex <> Constants.INVALID_AUDIO_CHAN_VALUE Then

            ChanId = "Channel " & DeviceResources.NMIDevice.AudioInChans(ChanIndex).IdText
            ChanName = Formatter.FormatAudioChanLabel(DeviceResources.NMIDevice.AudioInChans(ChanIndex).IdText, DeviceResources.NMIDevice.AudioInChans(ChanIndex).Label)
            ChanDevice = DeviceResources.NMIDevice.DeviceLabel
            ChanCurrentSlot = DeviceResources.NMIDevice.AudioInChans(ChanIndex).AnetSlot

            ' show which slots are already allocated and the allocation source
            For i As Integer = 0 To Constants.MAX_AUDIO_SLOT_VALUE
                ' Assumes AudioSlotList and the button dictionary both hold an entry for every
                ' index from 0 to MAX_AUDIO_SLOT_VALUE.
                Dim slotInfo As NMIAudioSlotInfo = DeviceResources.NMI.AudioSlotList(i)
                If slotInfo.AllocationStatus = AudioSlotAllocationStatus.AUDIO_SLOT_ALLOCATED Then
                    _slotSelectButtons(i).SlotInUse = True
                    ' The owner text is the channel label plus the device label, or "Ch" with the
                    ' channel id when no label is set.
                    If slotInfo.SourceChannelLabel IsNot Nothing AndAlso slotInfo.SourceChannelLabel.Length > 0 Then
                        _slotSelectButtons(i).SlotOwnerDescription = slotInfo.SourceChannel.Label & ", " & slotInfo.SourceDevice.DeviceLabel
                    Else
                        _slotSelectButtons(i).SlotOwnerDescription = "Ch " & slotInfo.SourceChannel.IdText & ", " & slotInfo.SourceDevice.DeviceLabel
                    End If
                Else
                    _slotSelectButtons(i).SlotInUse = False
                    _slotSelectButtons(i).SlotOwnerDescription = "Slot Available"
                End If
            Next

            ' The None button has no allocation entry, so its description is filled separately
            ' with the invalid-slot text in quotes.
            _slotSelectButtons(Constants.INVALID_AUDIO_SLOT_VALUE).SlotOwnerDescription = " """ & Constants.INVALID_AUDIO_SLOT_DIGIT_TEXT & """ "

            ' Highlight current slot assignment and set focus
            _slotSelectButtons(ChanCurrentSlot).BackColor = Color.LightGreen
            ' Giving the current slot focus makes keyboard and wheel navigation start from the
            ' assigned slot.
            _slotSelectButtons(ChanCurrentSlot).Select()
            _currentUserSelection = _slotSelectButtons(ChanCurrentSlot)

        End If

        MyBase.OnShown(e)
    End Sub
    ' Fire events
    Private Sub SlotSelectButtonPressed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim button As AudioInSlotIdButton = CType(sender, AudioInSlotIdButton)
        OnSlotSelected(button.SlotId)

    End Sub
    ''' <summary>
    ''' Every reporting path ends here. The flag only silences the close and deactivate fallbacks; a
    ''' later click or Escape still raises the event again.
    ''' </summary>
    Public Sub OnSlotSelected(ByVal slotValue As Integer)

        _slotSelected = True ' Dialog is releasing the caller before Form has a chance to Close. so this flag prevents extra event firing.

        Dim message As New SlotSelectedEventArgs(slotValue)
        RaiseEvent SlotSelected(Me, message)

    End Sub
    ''' <summary>
    ''' Buttons form a four-column grid where slot = row * 4 + column, with None (255) above row 0.
    ''' For example, Up from 6 gives 2, and Up from 2 gives 255. Down from 57 gives 61, Down from
    ''' 255 gives 0, and 60 to 63 stay put.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As System.Windows.Forms.Keys) As Boolean

        ' Set initial slot ID value to current stored value
        Dim slotId As Integer = _currentUserSelection.SlotId

        If keyData = Keys.Up Then

            If slotId > 3 AndAlso slotId <> Constants.INVALID_AUDIO_SLOT_VALUE Then
                slotId -= 4
            Else
                slotId = Constants.INVALID_AUDIO_SLOT_VALUE
            End If

        ElseIf keyData = Keys.Down Then

            If slotId < 60 Then
                slotId += 4
            ElseIf slotId = Constants.INVALID_AUDIO_SLOT_VALUE Then
                slotId = 0
            End If
        ElseIf keyData = Keys.Right Then

            ' Right stops at column 3; 7 Mod 4 = 3, so slot 7 stays.
            If slotId Mod 4 < 3 AndAlso slotId <> Constants.INVALID_AUDIO_SLOT_VALUE Then
                slotId += 1
            End If

        ElseIf keyData = Keys.Left Then

            ' The None check matters here because 255 Mod 4 = 3, which would step to 254, a key
            ' with no button.
            If slotId Mod 4 > 0 AndAlso slotId <> Constants.INVALID_AUDIO_SLOT_VALUE Then
                slotId -= 1
            End If

        ElseIf keyData = Keys.Escape Then
            ' Escape reports the unchanged slot, so it acts as cancel.
            OnSlotSelected(ChanCurrentSlot)
            Return True ' exit function after other handler code has executed
        Else
            ' Keys other than arrows and Escape, such as Tab or Enter, keep their default dialog
            ' handling.
            Return MyBase.ProcessDialogKey(keyData)
        End If

        _currentUserSelection = _slotSelectButtons(slotId)
        _currentUserSelection.Select()

        ' Returning True consumes the arrow key, so the base class does not also move focus.
        Return True

    End Function
    Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
        If Not _slotSelected Then ' Don't fire event if another one is already in progress (or has already fired)
            OnSlotSelected(ChanCurrentSlot)
        End If
        MyBase.OnFormClosed(e)
    End Sub
    ''' <summary>
    ''' Clicking outside the tool window deactivates it, which reports the current slot like a
    ''' cancel.
    ''' </summary>
    Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
        If Not _slotSelected Then ' Don't fire event if another one is already in progress (or has already fired)
            OnSlotSelected(ChanCurrentSlot)
        End If
        MyBase.OnDeactivate(e)
    End Sub
    ''' <summary>
    ''' Wheel up steps back one slot and goes from 0 to None; None stays None. Wheel down steps
    ''' forward, 63 stays put, and None goes to 0. A Delta of 0 counts as wheel up.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim slotId As Integer = _currentUserSelection.SlotId
        If e.Delta >= 0 Then
            If slotId <> Constants.INVALID_AUDIO_SLOT_VALUE Then
                If slotId > 0 Then
                    slotId -= 1
                Else
                    slotId = Constants.INVALID_AUDIO_SLOT_VALUE
                End If
            Else
                slotId = Constants.INVALID_AUDIO_SLOT_VALUE
            End If
        Else
            If slotId < Constants.MAX_AUDIO_SLOT_VALUE Then
                slotId += 1
            Else
                If slotId = Constants.INVALID_AUDIO_SLOT_VALUE Then
                    slotId = 0
                End If
            End If
        End If

        _currentUserSelection = _slotSelectButtons(slotId)
        _currentUserSelection.Select()

    End Sub

#Region "Private Fields"

    Private _resources As DeviceResources
    ''' <summary>
    ''' Keyed by SlotId: 0 to 63 for slot buttons and 255 for None.
    ''' </summary>
    Private _slotSelectButtons As New Dictionary(Of Integer, AudioInSlotIdButton)()
    Private _chanCurrentSlot As Integer = Constants.INVALID_AUDIO_SLOT_VALUE
    Private _chanIndex As Integer = Constants.INVALID_AUDIO_CHAN_VALUE

    ''' <summary>
    ''' Nothing until OnShown passes its guard.
    ''' </summary>
    Private _currentUserSelection As AudioInSlotIdButton

    ''' <summary>
    ''' Only ever set to True, so after the first report, closing or deactivating never reports
    ''' again.
    ''' </summary>
    Private _slotSelected As Boolean = False

#End Region

End Class
