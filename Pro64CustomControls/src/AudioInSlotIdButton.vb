''' <summary>
''' Descendent class of the core Windows Button class intended to more cleanly
''' display and allow user interaction with audio input slots on a Pro64 audio
''' input channel.
''' </summary>
Public Class AudioInSlotIdButton
    Inherits System.Windows.Forms.Button

    'data memebers
    Private _slotId As Integer = Constants.INVALID_AUDIO_SLOT_VALUE
    Private _slotInUse As Boolean = False
    Private _slotOwnerDescription As String = ""    ' Data to identify owner of this slot 
    Private _toolTip As New ToolTip
    Private _slotFont As Font = Nothing

    ''' <summary>
    ''' The properties are assigned through their setters so the regular black font and the
    ''' formatted invalid-slot caption apply from the start, not just the field defaults.
    ''' </summary>
    Sub New()
        MyBase.New()

        InitializeComponent()
        SlotInUse = False
        SlotId = Constants.INVALID_AUDIO_SLOT_VALUE
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'AudioInSlotIdButton
        '
        Me.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlatAppearance.BorderSize = 0
        Me.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Size = New System.Drawing.Size(28, 18)
        Me.UseMnemonic = False
        Me.UseVisualStyleBackColor = False
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Overridden to disable focus rectangle.
    ''' </summary>
    ''' <remarks>
    ''' We will override the inherited Button OnPaint event to redraw
    ''' a focus rectangle, so making it non-visible here
    ''' simpifies the whole equation.
    ''' </remarks>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            ' Returning False stops the base button from drawing its own focus cue, leaving the
            ' border drawn in OnPaint as the only focus indicator.
            Return False
        End Get
    End Property

    Public Property SlotInUse() As Boolean
        Get
            Return _slotInUse
        End Get
        Set(ByVal Value As Boolean)
            _slotInUse = Value
            ' Only the text style and colour change. Each set builds a new Font from the current
            ' one, italic and grey when in use and regular and black otherwise, and Invalidate
            ' forces the repaint.
            Dim oldFont As Font = _slotFont
            If _slotInUse Then
                'if we are in use, display area should be italic text with a gray background
                _slotFont = New Font(Me.Font, FontStyle.Italic)
                Me.ForeColor = Drawing.Color.Gray
            Else
                'if not in-use, revert font to regular and text background to black
                _slotFont = New Font(Me.Font, FontStyle.Regular)
                Me.ForeColor = Drawing.Color.Black
            End If
            Me.Font = _slotFont
            If oldFont IsNot Nothing Then oldFont.Dispose()

            Me.Invalidate()
        End Set
    End Property

    Public Property SlotId() As Integer
        Get
            Return _slotId
        End Get
        Set(ByVal Value As Integer)
            ' Any value that Limits.IsSlotIdValid rejects collapses to INVALID_AUDIO_SLOT_VALUE.
            ' The caption is regenerated on every set through MyBase.Text, because the shadowed
            ' Text setter discards values.
            If (Not Limits.IsSlotIdValid(Value)) Then
                _slotId = Constants.INVALID_AUDIO_SLOT_VALUE
            Else
                _slotId = Value
            End If

            MyBase.Text = Formatter.FormatAudioSlotIdAsText(_slotId)
        End Set
    End Property


    ''' <summary>
    ''' Tooltip data which will be used to helpil identify the owner of the input slot
    ''' to the user when the slotId button is hovered over
    ''' </summary>
    ''' <value>        typically an circuit/channel description</value>
    Public Property SlotOwnerDescription() As String
        Get
            Return _slotOwnerDescription
        End Get
        Set(ByVal Value As String)
            _slotOwnerDescription = Value
            ' A null or empty description only deactivates the tooltip. A non-empty one reapplies
            ' the delays and text each time, and ShowAlways lets the tip appear even when the form
            ' is inactive.
            If Not _slotOwnerDescription Is Nothing AndAlso _slotOwnerDescription.Length > 0 Then
                _toolTip.AutoPopDelay = Constants.toolTipAutoPopDelay
                _toolTip.InitialDelay = Constants.toolTipInitialDelay
                _toolTip.ReshowDelay = Constants.toolTipReshowDelay
                _toolTip.ShowAlways = True

                ' Set up the ToolTip text for hoverover button display
                _toolTip.SetToolTip(Me, _slotOwnerDescription)
                _toolTip.Active = True
            Else
                _toolTip.Active = False
            End If


        End Set
    End Property


    'hide text property, we use slot to set our button text.

    'we never want plain text to be drawn on this button (it should always be assigned a slot number)
    Public Shadows Property Text() As String
        Get
            ' Reads return the caption set by SlotId. Because Shadows is not an override, code
            ' holding the button as a Control still reaches the base Text.
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    'override OnPaint to draw a focus rectangle if the slot button is focussed
    'the default focus rectangle does not provide sufficent contrast to identify
    'the focussed state on the condensed slot buttons.
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim f As Rectangle
        MyBase.OnPaint(e)
        ' Mono draws no caption on a button this low, so the caption is drawn here as well.
        TextRenderer.DrawText(e.Graphics, MyBase.Text, Me.Font, Me.ClientRectangle, Me.ForeColor, _
            TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)

        ' The base paints first so the border lands on top. Width and height are reduced by one
        ' because DrawRectangle covers width plus one pixels; on a 28 by 18 button, the rectangle
        ' 0,0,27,17 traces the outermost pixel ring.
        If Me.Focused Then
            f = New Rectangle
            f.X = 0
            f.Y = 0
            f.Width = Me.Size.Width - 1
            f.Height = Me.Size.Height - 1

            Using bPen As New System.Drawing.Pen(System.Drawing.Color.Black)
                e.Graphics.DrawRectangle(bPen, f)
            End Using
        End If
    End Sub

End Class
