Imports Pro64AnetNim

''' <summary>
''' Single-instance warning that some audio slots cannot be used at the current sample rate.
''' PromptUser and PromptUserAsync share the displayed flag, and ExamineMB clears it.
''' </summary>
Class AudioSlotNotAvailableInSampleRateMessageBox
    ''' <summary>
    ''' True from the moment either prompt shows the box until ExamineMB runs. In between, calls
    ''' show nothing.
    ''' </summary>
    Private Shared displayed As Boolean = False

    Public Shared Function PromptUser(ByVal parent As Form, ByVal currentSampleRate As SampleRateUtil.SampleRateId) As DialogResult
        Dim result As DialogResult = DialogResult.Cancel
        Dim disallowedSlots As String = ""

        ' Maps the rate to the slot text for the message. 88.2 or 96 gives "33", and 176.4 or 192
        ' gives "17". Any other rate leaves the empty string, so the message's slot text is blank.
        Select Case currentSampleRate
            Case SampleRateUtil.SampleRateId.SAMPLE_RATE_088_2, SampleRateUtil.SampleRateId.SAMPLE_RATE_096_0
                disallowedSlots = "33"
            Case SampleRateUtil.SampleRateId.SAMPLE_RATE_176_4, SampleRateUtil.SampleRateId.SAMPLE_RATE_192_0
                disallowedSlots = "17"
        End Select

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            ' The first argument is the slot text and the second is the rate's display string. For
            ' example, at SAMPLE_RATE_096_0 the message gets "33" plus whatever display string
            ' SampleRateUtil returns for that ID.
            result = NetworkManagerMessageBox.ShowMB(parent, String.Format(MessageBoxConstants.AudioSlotNotAvailableInSampleRateMessage, disallowedSlots, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate)), _
                                                             MessageBoxConstants.AudioSlotNotAvailableInSampleRateCaption, _
                                                             MessageBoxConstants.AudioSlotNotAvailableInSampleRateButtons, _
                                                             MessageBoxConstants.AudioSlotNotAvailableInSampleRateIcon, _
                                                             MessageBoxDefaultButton.Button1, _
                                                             False, _
                                                             AddressOf ExamineMB)
        End If

        ' Cancel means the guard skipped the box.
        Return result
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form, ByVal currentSampleRate As SampleRateUtil.SampleRateId)
        Dim disallowedSlots As String = ""

        ' Same mapping as PromptUser. It is computed even when the guard then skips the box.
        Select Case currentSampleRate
            Case SampleRateUtil.SampleRateId.SAMPLE_RATE_088_2, SampleRateUtil.SampleRateId.SAMPLE_RATE_096_0
                disallowedSlots = "33"
            Case SampleRateUtil.SampleRateId.SAMPLE_RATE_176_4, SampleRateUtil.SampleRateId.SAMPLE_RATE_192_0
                disallowedSlots = "17"
        End Select

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            NetworkManagerMessageBox.ShowMBAsync(parent, String.Format(MessageBoxConstants.AudioSlotNotAvailableInSampleRateMessage, disallowedSlots, SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(currentSampleRate)), _
                                                         MessageBoxConstants.AudioSlotNotAvailableInSampleRateCaption, _
                                                         MessageBoxConstants.AudioSlotNotAvailableInSampleRateButtons, _
                                                         MessageBoxConstants.AudioSlotNotAvailableInSampleRateIcon, _
                                                         MessageBoxDefaultButton.Button1, _
                                                         False, _
                                                         AddressOf ExamineMB)
        End If
    End Sub

    Public Shared Sub ExamineMB(ByVal mb As NetworkManagerMessageBox)
        ' Only clears the flag so the next call can show the box again. The user's choice has no
        ' other effect.
        displayed = False
    End Sub
End Class
