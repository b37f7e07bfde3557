Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel
''' <summary>
''' A compact slot picker that combines a slot text box with a fly-out button, and re-raises slot
''' selections typed in the text box as its own SlotSelected event. The attached device resources
''' decide whether the button is shown. The control listens to the device's property changes and
''' shows the button only when the base slot equals the matrix value and the chosen channel reports
''' itself present. Clicking the button toggles a pop-out form placed beside the control. Picking a
''' slot there closes and disposes that form, then writes the slot into the text box. Text, SlotId,
''' colors and font all pass through to the text box.
''' </summary>
Public Class AudioInSlotSelectionComboBox
    Implements Pro64CustomControls.IDeviceResources
    Public Event SlotSelected(ByVal sender As Object, _
                              ByVal e As SlotSelectedEventArgs)
    Private _resources As DeviceResources
    Private _slotSelectionPanel As AudioInSlotSelectionForm
    Private _channelIndex As Integer = Constants.INVALID_AUDIO_CHAN_VALUE

    Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal value As DeviceResources)
            ' Unhook from the previous device before swapping, so a replaced device no longer
            ' calls into this control.
            If _resources IsNot Nothing Then
                 RemoveHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
            End If
            _resources = value
            If _resources IsNot Nothing Then
                AddHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
            End If
            ' The new device may differ in base slot or channel presence, so button visibility is
            ' recomputed.
            handleFlyOutButtonState()
        End Set
    End Property
    Public Property IsDropDownOpen() As Boolean
        Get
            ' A panel that exists but is hidden counts as closed.
            If (_slotSelectionPanel Is Nothing) OrElse (Not _slotSelectionPanel.Visible) Then Return False
            Return True
        End Get
        Set(ByVal value As Boolean)
            If Value Then
                If Not(IsDropDownOpen) Then
                    ' Clears any hidden leftover panel so at most one exists; the panel receives
                    ' the device and channel only here, at open time.
                    disposeDropDown()
                    _slotSelectionPanel = New AudioInSlotSelectionForm()
                    _slotSelectionPanel.DeviceResources = DeviceResources
                    _slotSelectionPanel.ChanIndex = Me.ChannelIndex
                    ' Positioning needs the new panel's size, so it runs after construction and
                    ' before Show.
                    positionDropDown()
                    _slotSelectionPanel.Show(FindForm())
                    _slotSelectionPanel.BringToFront()
                    _slotSelectionPanel.Select()
                    AddHandler _slotSelectionPanel.SlotSelected, AddressOf DropDown_SlotSelected
                End If
            Else
                disposeDropDown()
            End If
        End Set
    End Property
    Public Property ChannelIndex() As Integer
        Get
            Return _channelIndex
        End Get
        Set(ByVal value As Integer)
            _channelIndex = Value
            handleFlyOutButtonState()
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            Return _SlotTextEntryBox.Text
        End Get
        Set(ByVal value As String)
            _SlotTextEntryBox.Text = Value
        End Set
    End Property
    Public Property SlotId() As Integer
        Get
            Return _SlotTextEntryBox.SlotId
        End Get
        Set(ByVal value As Integer)
            _SlotTextEntryBox.SlotId = Value
        End Set
    End Property
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return _SlotTextEntryBox.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.ForeColor = value
            _SlotTextEntryBox.ForeColor = value
        End Set
    End Property
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return _SlotTextEntryBox.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
            _SlotTextEntryBox.BackColor = value
        End Set
    End Property
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            _SlotTextEntryBox.Font = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' No panel exists yet, so this only runs disposeDropDown's empty path.
        Me.IsDropDownOpen = False
        _SlotTextEntryBox.Parent = Me
        _FlyOutButton.Parent = Me
    End Sub
    Public Sub CommitText()
        _SlotTextEntryBox.CommitText()
    End Sub
    Protected Sub disposeDropDown()
        If Not(_slotSelectionPanel Is Nothing) Then
            Dim form As AudioInSlotSelectionForm = _slotSelectionPanel
            ' The field is cleared before Close, so IsDropDownOpen already reads False while the
            ' form shuts down.
            _slotSelectionPanel = Nothing
            RemoveHandler form.SlotSelected, AddressOf DropDown_SlotSelected

            form.Close()
            form.Parent = Nothing
            form.Dispose()
        End If
    End Sub
    Protected Sub positionDropDown()
        Dim frm As Form = FindForm()
        ' Requires the control to sit on a form with a parent; FindForm returning Nothing would
        ' throw here.
        Dim formLocation As Point = frm.PointToScreen(New Point(0, 0))
        Dim formEndPoint As Point = frm.PointToScreen(New Point(frm.ClientSize.Width, frm.ClientSize.Height))

        Dim ctlLocation As Point = Me.Parent.PointToScreen(Me.Location)
        Dim dropDownLocation As Point = Me.Parent.PointToScreen(Me.Location)
        ' Takes the control's vertical middle in screen coordinates, so the panel is vertically
        ' centred on the control.
        Dim ctlMiddle As Integer = ctlLocation.Y + (Me.Height \ 2)


        dropDownLocation.X += Me.Width
        dropDownLocation.Y = ctlMiddle - (_slotSelectionPanel.Height \ 2)
        Dim ScreenDevice As Screen = Screen.FromPoint(dropDownLocation)
        ' Example: control at X 1000, width 40, panel width 200, working-area right 1200. The
        ' start is 1040, and 1240 > 1195, so the panel flips left to 1040-40-200-5 = 795;
        ' otherwise it sits at 1045.
        If dropDownLocation.X + (_slotSelectionPanel.Width) > ScreenDevice.WorkingArea.Right - 5 Then
            dropDownLocation.X -= Me.Width
            dropDownLocation.X -= _slotSelectionPanel.Width 
            dropDownLocation.X -= 5
        Else
            dropDownLocation.X += 5
        End If

        ' The bottom is clamped to the form's client bottom first, then the top clamp wins if the
        ' panel is taller than the form. Example: middle 500, height 300 gives Y 350, but with the
        ' form bottom at 600 it becomes 300.
        If (ctlMiddle + _slotSelectionPanel.Height \ 2) > formEndPoint.Y Then
            dropDownLocation.Y = formEndPoint.Y - _slotSelectionPanel.Height
        End If
        If dropDownLocation.Y < formLocation.Y Then
            dropDownLocation.Y = formLocation.Y
        End If

        _slotSelectionPanel.Location = dropDownLocation

    End Sub
    Private Sub DropDown_SlotSelected(sender As Object, e As SlotSelectedEventArgs)
        ' Closing first means the panel is already disposed when the text box receives the value.
        IsDropDownOpen = False
        Me.SlotId = e.SlotValue
    End Sub
    ''' <summary>
    ''' Raised only from the text box's own SlotSelected, not directly by the pop-out.
    ''' </summary>
    Protected Overridable Overloads Sub OnSlotSelected(ByVal slot As Integer)
        RaiseEvent SlotSelected(Me, New SlotSelectedEventArgs(slot))
    End Sub
    Private Sub DropDownButton_Click(sender As Object, e As EventArgs) Handles _FlyOutButton.Click
        IsDropDownOpen = Not(IsDropDownOpen)
    End Sub
    Private Sub TextEntryBox_SlotSelected(sender As Object, e As SlotSelectedEventArgs) Handles _SlotTextEntryBox.SlotSelected
        OnSlotSelected(e.SlotValue)
    End Sub

    Private Sub unhookDevice_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If _resources IsNot Nothing Then
            RemoveHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
        End If
    End Sub

    Private Sub handleDeviceChange(sender As Object, e As PropertyChangedEventArgs)
        ' Only base-slot changes refresh the button; other device properties are ignored.
        If e.PropertyName = "AudioInBaseSlot" Then
            Call handleFlyOutButtonState()
        End If
    End Sub
    Private Sub handleFlyOutButtonState()
        ' AndAlso short-circuits, so the channel array is indexed only with resources present and
        ' a valid channel index.
        If DeviceResources IsNot Nothing AndAlso _
           DeviceResources.NMIDevice.AudioInBaseSlot = Constants.MATRIX_AUDIO_BASE_SLOT_VALUE AndAlso _
           Not(ChannelIndex = Constants.INVALID_AUDIO_CHAN_VALUE) AndAlso _
           DeviceResources.NMIDevice.AudioInChans(ChannelIndex).PresentFlag Then
            _FlyOutButton.Visible = True
            _SlotTextEntryBox.Location = New Point(0, _SlotTextEntryBox.Location.Y)
        Else
            _FlyOutButton.Visible = False
            ' With the button hidden, the text box shifts toward centre; for a width of 40 it
            ' lands at X 8.
            _SlotTextEntryBox.Location = New Point(Me.Width \ 2 - 12, _SlotTextEntryBox.Location.Y)
        End If
        Call Me.Invalidate()
    End Sub
End Class
