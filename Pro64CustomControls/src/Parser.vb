Imports System.Globalization

''' <summary>
''' Reads back the text the formatter produces.
''' </summary>
Public Module Parser

    ''' <summary>
    ''' Turns a displayed slot number, which is one more than the internal id, back into the
    ''' internal slot id: "1" gives 0 and "64" gives 63. Text that is not a plain number, or a
    ''' number outside the valid range, gives INVALID_AUDIO_SLOT_VALUE.
    ''' </summary>
    Public Function ParseAudioSlotIdText(ByVal text As String) As Integer
        Dim displayed As Integer
        If text IsNot Nothing AndAlso _
           Integer.TryParse(text.Trim(), NumberStyles.None, CultureInfo.InvariantCulture, displayed) AndAlso _
           Limits.IsSlotIdValid(displayed - 1) Then
            Return displayed - 1
        End If
        Return INVALID_AUDIO_SLOT_VALUE
    End Function

End Module
