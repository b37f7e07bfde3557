Imports System.Windows.Forms

''' <summary>
''' A TextBox for entering a slot number. Keys that IsKeyCodeNumeric rejects are swallowed, Up,
''' Down and the mouse wheel step the displayed number, and Enter or CommitText turns the text
''' into SlotId and raises SlotSelected.
''' </summary>
Public Class AudioInSlotTextBox
    Inherits TextBox

    Public Event SlotSelected(ByVal sender As Object, ByVal e As SlotSelectedEventArgs)
    ''' <summary>
    ''' Written in OnKeyDown and read in the OnKeyPress of the same keystroke. KeyPress carries
    ''' a character rather than a key code, so it cannot repeat the numeric test itself.
    ''' </summary>
    Private _isKeyPressNumeric As Boolean
    Private _slotId As Integer = INVALID_AUDIO_SLOT_VALUE

    '   Returns or sets the current slot ID of the text box.
    '   An invalid ID is represented by the value INVALID_AUDIO_SLOT_VALUE.
    Public Property SlotId() As Integer
        Get
            Return _slotId
        End Get
        Set(ByVal value As Integer)

            'The incoming setting is processed.  If the slot value is invalid then the invalid slot value is stored.
            If Not IsSlotIdValid(value) Then
                _slotId = INVALID_AUDIO_SLOT_VALUE
            Else
                _slotId = value
            End If

            ' The text is rebuilt from the stored value, so an out-of-range entry is
            ' redisplayed in the invalid form. SlotSelected is raised on every assignment,
            ' even when the value is unchanged.
            Me.Text = FormatAudioSlotIdAsDigitText(_slotId)
            OnSlotSelected()
        End Set
    End Property

    Protected Overrides Sub OnPreviewKeyDown( _
       ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        MyBase.OnPreviewKeyDown(e)

        If e.KeyCode = Keys.Enter Then
            ' Marking Enter as an input key makes it reach OnKeyDown instead of being taken by
            ' the form as a dialog key.
            e.IsInputKey = True
        End If

    End Sub

    Protected Overrides Sub OnKeyDown( _
        ByVal e As System.Windows.Forms.KeyEventArgs)

        MyBase.OnKeyDown(e)

        _isKeyPressNumeric = IsKeyCodeNumeric(e.KeyCode)
        ' handleKeyPress runs for every key. The key is marked handled when that call acted on
        ' it or when it is not numeric.
        e.Handled = handleKeyPress(e.KeyCode) Or Not _isKeyPressNumeric

    End Sub

    Protected Overrides Sub OnKeyPress( _
        ByVal e As System.Windows.Forms.KeyPressEventArgs)

        MyBase.OnKeyPress(e)

        If Not _isKeyPressNumeric Then
            ' Setting Handled in KeyDown does not stop the matching KeyPress, so the character
            ' is suppressed here as well.
            e.Handled = True
        End If

    End Sub

    Protected Overrides Sub OnClick( _
        ByVal e As System.EventArgs)

        MyBase.OnClick(e)
        ' Selecting everything on click lets the next digits replace the whole number.
        Me.SelectAll()

    End Sub

    Protected Overridable Sub OnSlotSelected()

        RaiseEvent SlotSelected(Me, New SlotSelectedEventArgs(Me.SlotId))

    End Sub

    '   Updates the SlotId using the contents of the display.  This method can be called by the form using the contol
    '   in response to a <CR> keystroke.
    Public Sub CommitText()
        Me.SlotId = ParseAudioSlotIdText( _
                Me.Text)
    End Sub

    Protected Overrides Sub OnMouseWheel( _
        ByVal e As MouseEventArgs)

        MyBase.OnMouseWheel(e)

        ' Each wheel event steps by one whatever the size of Delta. Like the arrow keys, it
        ' only changes Text, and SlotId is not committed until Enter or CommitText.
        If e.Delta > 0 Then
            handleKeyPress(Keys.Up)
        ElseIf e.Delta < 0 Then
            handleKeyPress(Keys.Down)
        End If

    End Sub

    Private Function handleKeyPress( _
        ByVal keyVal As Keys) As Boolean

        Dim retVal As Boolean = False

        Select Case keyVal
            Case Keys.Enter
                CommitText()
                retVal = True

            Case Keys.Up
                ' Steps from the displayed text, not from SlotId, so uncommitted digits are
                ' the base. Past MAX_AUDIO_SLOT_VALUE the text shows the invalid value. Any
                ' other value whose successor is invalid restarts at MIN_AUDIO_SLOT_VALUE.
                Dim currSlotId As Integer = ParseAudioSlotIdText(Me.Text)

                If IsSlotIdValid(currSlotId + 1) Then
                    Me.Text = FormatAudioSlotIdAsDigitText(currSlotId + 1)

                ElseIf currSlotId = MAX_AUDIO_SLOT_VALUE Then
                    Me.Text = Formatter.FormatAudioSlotIdAsDigitText(INVALID_AUDIO_SLOT_VALUE)

                Else
                    Me.Text = Formatter.FormatAudioSlotIdAsDigitText(MIN_AUDIO_SLOT_VALUE)
                End If
                Me.SelectAll()
                retVal = True

            Case Keys.Down
                ' Mirror of Up: stepping below MIN_AUDIO_SLOT_VALUE shows the invalid value,
                ' and other dead ends wrap to MAX_AUDIO_SLOT_VALUE.
                Dim currSlotId As Integer = ParseAudioSlotIdText(Me.Text)

                If IsSlotIdValid(currSlotId - 1) Then
                    Me.Text = FormatAudioSlotIdAsDigitText(currSlotId - 1)

                ElseIf currSlotId = MIN_AUDIO_SLOT_VALUE Then
                    Me.Text = Formatter.FormatAudioSlotIdAsDigitText(INVALID_AUDIO_SLOT_VALUE)

                Else
                    Me.Text = Formatter.FormatAudioSlotIdAsDigitText(MAX_AUDIO_SLOT_VALUE)
                End If
                Me.SelectAll()
                retVal = True

        End Select

        Return retVal

    End Function

End Class
