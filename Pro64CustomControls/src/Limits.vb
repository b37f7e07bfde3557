''' <summary>
''' Range and key checks shared by the audio slot controls.
''' </summary>
Public Module Limits

    ''' <summary>
    ''' True for an internal slot id from MIN_AUDIO_SLOT_VALUE to MAX_AUDIO_SLOT_VALUE; the invalid
    ''' slot value 255 is not a valid id.
    ''' </summary>
    Public Function IsSlotIdValid(ByVal slotId As Integer) As Boolean
        Return slotId >= MIN_AUDIO_SLOT_VALUE AndAlso slotId <= MAX_AUDIO_SLOT_VALUE
    End Function

    ''' <summary>
    ''' True for the keys that enter or erase a slot number: the digit keys of the main keyboard
    ''' and of the number pad, and Backspace.
    ''' </summary>
    Public Function IsKeyCodeNumeric(ByVal keyCode As Keys) As Boolean
        Return (keyCode >= Keys.D0 AndAlso keyCode <= Keys.D9) OrElse _
               (keyCode >= Keys.NumPad0 AndAlso keyCode <= Keys.NumPad9) OrElse _
               keyCode = Keys.Back
    End Function

End Module
