Imports Pro64AnetNim.Util

Public Class AudioOutSlotTextBox
  Inherits System.Windows.Forms.TextBox

  Public Event SlotSelected(ByVal sender As Object, ByVal e As SlotSelectedEventArgs)

  ''' <summary>
  ''' OnKeyDown sets this and the KeyPress that Windows Forms raises next for the same keystroke
  ''' reads it, so that characters from keys Limits.IsKeyCodeNumeric rejects are dropped.
  ''' </summary>
  Private _isKeyPressNumeric As Boolean
  Private _slotId As Integer = INVALID_AUDIO_SLOT_VALUE
  Public Property SlotId() As Integer
    Get
      Return (_slotId)
    End Get
    Set(ByVal VALUE As Integer)
      ' Values that Limits.IsSlotIdValid rejects are stored as INVALID_AUDIO_SLOT_VALUE; every
      ' set rewrites Text and raises SlotSelected, even when the value is unchanged.
      If (Not Limits.IsSlotIdValid(VALUE)) Then
        _slotId = INVALID_AUDIO_SLOT_VALUE
      Else
        _slotId = VALUE
      End If
      Me.Text = Formatter.FormatAudioSlotIdAsDigitText(_slotId)
      OnSlotSelected()
    End Set
  End Property

  Protected Overrides Sub OnPreviewKeyDown(ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
    MyBase.OnPreviewKeyDown(e)
    ' Marking Enter as an input key makes it reach OnKeyDown, where it commits, instead of being
    ' taken as a dialog key.
    If (e.KeyCode = Keys.Enter) Then
      e.IsInputKey = True
    End If
  End Sub


  Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    MyBase.OnKeyDown(e)
    _isKeyPressNumeric = Limits.IsKeyCodeNumeric(e.KeyCode)
    ' The key is suppressed when handleKeyPress used it or when it is not numeric.
    e.Handled = (handleKeyPress(e.KeyCode) Or (Not _isKeyPressNumeric))
  End Sub

  Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
    MyBase.OnKeyPress(e)
    If (_isKeyPressNumeric = False) Then
      e.Handled = True
    End If
  End Sub

  Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
    MyBase.OnClick(e)
    ' Selecting everything lets typed digits replace the whole slot number.
    Me.SelectAll()
  End Sub

  Protected Overridable Sub OnSlotSelected()
    RaiseEvent SlotSelected(Me, New SlotSelectedEventArgs(SlotId))
  End Sub

  Public Sub CommitText()
    ' Going through the SlotId setter turns a bad parse into INVALID_AUDIO_SLOT_VALUE and raises
    ' SlotSelected.
    SlotId = Parser.ParseAudioSlotIdText(Text)
  End Sub

  Protected Overrides Sub OnMouseWheel( _
    ByVal e As System.Windows.Forms.MouseEventArgs _
  )
    MyBase.OnMouseWheel(e)
    ' The wheel only edits the text; nothing is committed until Enter or CommitText.
    If (e.Delta > 0) Then
      handleKeyPress(Keys.Up)
    ElseIf (e.Delta < 0) Then
      handleKeyPress(Keys.Down)
    End If
  End Sub

  Private Function handleKeyPress(ByVal keyVal As System.Windows.Forms.Keys) As Boolean
    Dim handled As Boolean = False
    Dim slotId As Integer
    Dim slotId_b As Integer

    Select Case keyVal
      Case Keys.Enter
        CommitText()
        handled = True
      Case Keys.Up
        slotId = Parser.ParseAudioSlotIdText(Text)
        ' Up counts upward, turns MAX_AUDIO_SLOT_VALUE into the INVALID_AUDIO_SLOT_VALUE text,
        ' and restarts at MIN_AUDIO_SLOT_VALUE from any other value whose successor is invalid;
        ' Down mirrors this in the other direction.
        If (Limits.IsSlotIdValid(slotId + 1)) Then
          Text = Formatter.FormatAudioSlotIdAsDigitText(slotId + 1)
        ElseIf (slotId = MAX_AUDIO_SLOT_VALUE) Then
          Text = Formatter.FormatAudioSlotIdAsDigitText(INVALID_AUDIO_SLOT_VALUE)
        Else
          Text = Formatter.FormatAudioSlotIdAsDigitText(MIN_AUDIO_SLOT_VALUE)
        End If
        ' Arrow edits select the new text, but SlotId and the event wait for a commit.
        Me.SelectAll()
        handled = True
      Case Keys.Down
        slotId_b = Parser.ParseAudioSlotIdText(Text)
        If (Limits.IsSlotIdValid(slotId_b - 1)) Then
          Text = Formatter.FormatAudioSlotIdAsDigitText(slotId_b - 1)
        ElseIf (slotId_b = MIN_AUDIO_SLOT_VALUE) Then
          Text = Formatter.FormatAudioSlotIdAsDigitText(INVALID_AUDIO_SLOT_VALUE)
        Else
          Text = Formatter.FormatAudioSlotIdAsDigitText(MAX_AUDIO_SLOT_VALUE)
        End If
        Me.SelectAll()
        handled = True

    End Select

    Return (handled)
  End Function

  Private Sub InitializeComponent()
    Me.SuspendLayout()
    '
    'AudioOutSlotTextBox
    '
    Me.ShortcutsEnabled = False
    Me.ResumeLayout(False)

  End Sub

End Class
