Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

'   A command button that displays information about an audio output slot ID.
'   If the button is updated redraws occur automatically.  So the client only has to update
'   the status information and a standard Invalidate call.
Public Class AudioOutSlotIdButton
    Inherits Button
    ''' <summary>
    ''' Validated copy of the slot; it stays INVALID_AUDIO_SLOT_VALUE until a valid ID is
    ''' assigned.
    ''' </summary>
    Private _slotId As Integer = INVALID_AUDIO_SLOT_VALUE
    Private _slotInUse As Boolean = False
    Private _sourceChanId As String = ""
    Private _sourceChanLabel As String = ""
    Private _sourceDeviceLabel As String = ""
    ''' <summary>
    ''' Tooltip text cached by UpdateToolTip. Only the three source setters rebuild it, so
    ''' SlotId must be assigned before them for the tooltip to reflect the slot.
    ''' </summary>
    Private _sourceDescription As String = ""
    ''' <summary>
    ''' One ToolTip per button, reconfigured and pointed at this button again on every
    ''' UpdateToolTip call.
    ''' </summary>
    Private _toolTip As New System.Windows.Forms.ToolTip()
    Private _slotFont As Font = Nothing

    ''' <summary>
    ''' OnPaint draws its own one-pixel focus box in place of the suppressed cue.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            '   Do not displawy the focus cues.  Here we're turning off the dotted line inside 
            'each button that indicates a button has the focus.
            Return False
        End Get
    End Property

    '   Set to indicate that the slot has an output assigned.
    Public Property SlotInUse() As Boolean
        Get
            Return _slotInUse
        End Get
        Set(ByVal value As Boolean)
            _slotInUse = value
            ' Any assignment, True or False, resets the font to regular and the text to black
            ' before repainting. The font this setter made before is disposed once replaced.
            Dim oldFont As Font = _slotFont
            _slotFont = New Font(Me.Font, FontStyle.Regular)
            Me.Font = _slotFont
            If oldFont IsNot Nothing Then oldFont.Dispose()
            Me.ForeColor = Color.Black
            Me.Invalidate()
        End Set
    End Property

    '   The slot ID returned as an integer.
    Public Property SlotId() As Integer
        Get
            Return _slotId
        End Get
        Set(ByVal idVal As Integer)
            'The incoming setting is processed.  If the slot value is invalid then the invalid slot value is stored.
            If Not Limits.IsSlotIdValid(idVal) Then
                ' The setter neither repaints nor rebuilds the tooltip, so callers follow it
                ' with their own Invalidate and source updates.
                _slotId = INVALID_AUDIO_SLOT_VALUE
                Exit Property
            End If
            _slotId = idVal
        End Set
    End Property

    '   Used to define the channel ID of the source: the 1-based index of the channel within the source device.
    Public Property SourceChannelId() As String
        Get
            Return _sourceChanId
        End Get
        Set(ByVal idVal As String)
            _sourceChanId = idVal
            UpdateToolTip()
        End Set
    End Property

    '   Used to define the channel label of the source, a string of characters that identify the
    'channel in some way.  This property along with the channel ID determines what text is displayed
    'in the button if a slot is defined but not in use.
    Public Property SourceChannelLabel() As String
        Get
            Return _sourceChanLabel
        End Get
        Set(ByVal sourceChanLabel As String)
            _sourceChanLabel = sourceChanLabel
            UpdateToolTip()
        End Set
    End Property

    '   The label name assigned to the device.
    Public Property SourceDeviceLabel() As String
        Get
            Return _sourceDeviceLabel
        End Get
        Set(ByVal value As String)
            _sourceDeviceLabel = value
            UpdateToolTip()
        End Set
    End Property


    '   A protected text value for the button.  Use the Slot ID to define the contents of
    '   the button.
    Public Overloads Property Text() As String

        Set(ByVal str As String)
            '   Do nothing, the text displayed in this subclass of Button is driven by the 
            'slot value.
        End Set

        Get
            ' The text is built from the slot and source fields on every read, and audio
            ' counts as present exactly when SourceDeviceLabel is non-empty. The property is
            ' declared Overloads, so code holding the control as a Button or Control reaches
            ' the base Text instead.
            Return Formatter.FormatOutputSlotText(SlotId, SourceDeviceLabel.Length > 0, SourceChannelId, SourceChannelLabel, SourceDeviceLabel)
        End Get
    End Property


    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' SlotInUse is assigned for its side effects, applying the regular font and black text
        ' at construction.
        SlotInUse = False
        SlotId = INVALID_AUDIO_SLOT_VALUE

    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()

        '   Set up the button so that it resizes to input strings as well as
        'manages its assigned space without surprises.
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlatAppearance.BorderSize = 0
        Me.FlatStyle = FlatStyle.Flat
        Me.Margin = New Padding(0)
        Me.Size = New Size(40, 20)
        Me.UseMnemonic = False
        Me.UseVisualStyleBackColor = False

        Me.ResumeLayout(False)


    End Sub

    ''' <summary>
    ''' Chooses the description in this order. With no valid slot it uses the formatter's slot
    ''' text, and a valid slot without a device label reports no audio. Otherwise the channel
    ''' label, or "Ch" plus the channel ID, is joined to the device label. Example: valid slot,
    ''' empty channel label, ID "3", device "Stage" gives "Ch 3, Stage".
    ''' </summary>
    Private Sub UpdateToolTip()
        'Set the displayed text based on error conditions.
        If SlotId <> INVALID_AUDIO_SLOT_VALUE Then
            '   A slot is associated with the button.
            If SourceDeviceLabel.Length > 0 Then
                '   This property is non-empty if audio is present.
                If SourceChannelLabel.Length > 0 Then
                    _sourceDescription = SourceChannelLabel & ", " & SourceDeviceLabel
                Else
                    _sourceDescription = "Ch " & SourceChannelId & ", " & SourceDeviceLabel
                End If
            Else
                '   No audio source defined.
                _sourceDescription = "No audio is present."
            End If
        Else
            '   No slot is associated with this button.
            _sourceDescription = Formatter.FormatAudioSlotIdAsText(_slotId)
        End If

        '   Link a tooltip control with the button and turn it on.
        If _sourceDescription IsNot Nothing AndAlso _sourceDescription.Length > 0 Then
            ' The tooltip is enabled only while a non-empty description exists; otherwise it
            ' is deactivated.
            _toolTip.AutoPopDelay = toolTipAutoPopDelay
            _toolTip.InitialDelay = toolTipInitialDelay
            _toolTip.ReshowDelay = toolTipReshowDelay
            _toolTip.ShowAlways = True
            _toolTip.SetToolTip(Me, _sourceDescription)
            _toolTip.Active = True
        Else
            _toolTip.Active = False
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base paint runs first, so the focus box and the column text are drawn over the
        ' standard button face. The column text comes from this class's own Text property.
        MyBase.OnPaint(e)

        Dim boundsRect As Rectangle

        '   If the slot button has the focus draw a box around it.  Make it one
        'pixel smaller than the button itself so that you don't encroach into
        'other areas of the screen.
        If Me.Focused Then
            boundsRect = New Rectangle
            boundsRect.X = 0
            boundsRect.Y = 0
            ' DrawRectangle with a one-pixel pen covers Width + 1 pixels. So a 40 by 20 button
            ' gets a 39 by 19 rectangle whose edges land on pixels 0 to 39 and 0 to 19.
            boundsRect.Width = Me.Size.Width - 1
            boundsRect.Height = Me.Size.Height - 1

            Using boundsBoxPen As New System.Drawing.Pen(System.Drawing.Color.Black)
                e.Graphics.DrawRectangle(boundsBoxPen, boundsRect)
            End Using

        End If

        'Now we'll draw the text for the slot, which is the Slot ID and the source name.
        'The risk here is writing into the button and not where the text
        'should go if the button is resized.
        Primitives.DrawAudioIOChannelTextAsColumns(e.Graphics, _
                    New System.Drawing.Rectangle(0, 0, Me.Size.Width, Me.Size.Height), _
                    Me.ForeColor, Me.Font, Text, _
                    25, 1, 132, 2)

    End Sub

End Class
