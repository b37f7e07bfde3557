Imports Pro64.Common

''' <summary>
''' Module for standard formatting.
''' </summary>
''' <remarks></remarks>
Public Module Formatter

#Region "Methods"

    ''' <summary>
    ''' Ensure that the audio slot value is properly formatted.
    ''' </summary>
    ''' <param name="slotId">Audio slot value.</param>
    ''' <returns>properly formatted audio slot text.</returns>
    ''' <remarks></remarks>
    Public Function FormatAudioSlotIdAsText(ByVal slotId As Integer) As String

        ' validate the slot value
        If Not Limits.IsSlotIdValid(slotId) Then

            ' When the shared limits check rejects slotId, the caller gets the shared
            ' invalid-slot text and no arithmetic is done on the out-of-range id.
            Return Constants.INVALID_AUDIO_SLOT_TEXT

        End If

        ' the slot list represents the slot drivers
        ' in their native AER values.  We outside the driver
        ' bump the value up by 1 to range the slot values
        ' one to 80.  A "real" audio slot is always greater
        ' than zero, with zero representing an unassigned slot.
        ' Tell the world that the audio slot value is 1 greater
        ' than the value used to access the value internal to
        ' the Pro64 system.
        Return (slotId + 1).ToString

    End Function

    ''' <summary>
    ''' Format the audio slot digit to display in a 3 character location.
    ''' </summary>
    ''' <param name="slotId">Audio slot value.</param>
    ''' <returns>Properly formatted string.</returns>
    ''' <remarks></remarks>
    Public Function FormatAudioSlotIdAsDigitText(ByVal slotId As Integer) As String

        ' validate the slot value
        If Not Limits.IsSlotIdValid(slotId) Then

            ' This method differs from FormatAudioSlotIdAsText only in which invalid text it
            ' returns. For a valid id both return slotId + 1, so 0 gives "1" and 79 gives
            ' "80".
            Return Constants.INVALID_AUDIO_SLOT_DIGIT_TEXT

        End If

        ' the digit represents a single location display.
        ' 0 means invalid and all others represent a positive
        ' integer value.  Tell the world that the audio slot 
        ' value is 1 greater than the value used  to access 
        ' the value internal to the Pro64 system.

        Return (slotId + 1).ToString

    End Function

    ''' <summary>
    ''' Get an audio channel label.  If the retrieved label is empty, make one up
    ''' </summary>
    ''' <param name="chanId">Audio channel reference.</param>
    ''' <param name="chanLabel">Audio channel label.</param>
    ''' <returns>properly formatted audio channel label.</returns>
    ''' <remarks></remarks>
    Public Function FormatAudioChanLabel(ByVal chanId As String, ByVal chanLabel As String) As String

        ' A Nothing label and an empty label both count as missing, so a caller can pass
        ' Nothing without getting an exception.
        If (chanLabel Is Nothing) OrElse (chanLabel.Length = 0) Then
            ' A generated label wraps the id as given, so chanId "7" yields "(Ch 7)". A
            ' Nothing id is concatenated as an empty string and yields "(Ch )".
            Return "(Ch " & chanId & ")"
        Else
            ' A non-empty label is returned unchanged, with no trimming.
            Return chanLabel
        End If

    End Function

    ''' <summary>
    ''' Format the output slot text.
    ''' </summary>
    ''' <param name="slotId">Audio slot value.</param>
    ''' <param name="audioPresent">Is there an active input?</param>
    ''' <param name="srcChannelId">Source channel id.</param>
    ''' <param name="srcChannelLabel">Source channel label.</param>
    ''' <param name="srcDeviceLabel">Source device label.</param>
    ''' <returns>properly formatted string.</returns>
    ''' <remarks></remarks>
    Public Function FormatOutputSlotText(ByVal slotId As Integer, ByVal audioPresent As Boolean, ByVal srcChannelId As String, ByVal srcChannelLabel As String, ByVal srcDeviceLabel As String) As String
        ' Format the slot value.
        Dim utilityValue As String = FormatAudioSlotIdAsText(slotId)

        ' Is it connnected to a valid slot.
        If slotId <> Constants.INVALID_AUDIO_SLOT_VALUE Then
            ' Is the audio present?  Could be an unlabled channel.
            If audioPresent = True Then
                ' Is there a channel label
                If (Not srcChannelLabel Is Nothing) AndAlso (srcChannelLabel.Length > 0) Then
                    ' The text starts with the number from FormatAudioSlotIdAsText. For
                    ' example, slotId 4 with label "Mic" and device "Stage" gives "5, Mic,
                    ' Stage".
                    utilityValue += ", " + srcChannelLabel + ", " + srcDeviceLabel
                Else
                    ' An unlabelled channel with active audio uses the same "(Ch id)" form as
                    ' FormatAudioChanLabel. For example, slotId 4, channel "3" and device
                    ' "Stage" give "5, (Ch 3), Stage".
                    utilityValue += ", (Ch " + srcChannelId + "), " + srcDeviceLabel
                End If
            Else
                ' just put in a label
                utilityValue += ", No Active Input"
            End If
        End If

        ' When slotId equals the invalid slot value, no suffix is added and the result is only
        ' what FormatAudioSlotIdAsText returned.
        Return utilityValue

    End Function

    ''' <summary>
    ''' Generate error text for a channel request failure.
    ''' </summary>
    ''' <param name="srcChannelId">Source channel id.</param>
    ''' <param name="srcChannelLabel">Source channel label.</param>
    ''' <param name="srcDeviceLabel">Source device label.</param>
    ''' <returns>properly formatted string</returns>
    ''' <remarks></remarks>
    Public Function FormatChannelRequestErrorText(ByVal srcChannelId As String, ByVal srcChannelLabel As String, ByVal srcDeviceLabel As String) As String

        ' text to return
        Dim utilityValue As String = "(Ch " + srcChannelId + ")"

        ' is there a channel label
        If (Not srcChannelLabel Is Nothing) AndAlso (srcChannelLabel.Length > 0) Then
            ' The channel id always leads the text. For example, "3", "Mic" and "Stage" give
            ' "(Ch 3), Mic, Stage".
            utilityValue += ", " + srcChannelLabel + ", " + srcDeviceLabel
        Else
            ' A missing label is spelled out here instead of being left out, so "3" and
            ' "Stage" give "(Ch 3), Channel Unnamed, Stage".
            utilityValue += ", Channel Unnamed, " + srcDeviceLabel
        End If

        ' The result always has three comma-separated parts, whichever branch ran.
        Return utilityValue

    End Function

#End Region


End Module
