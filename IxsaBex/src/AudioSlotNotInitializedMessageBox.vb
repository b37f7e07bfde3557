''' <summary>
''' Single-instance notice that an audio slot has not been initialised. It uses fixed text and the
''' shared displayed flag.
''' </summary>
Class AudioSlotNotInitializedMessageBox
    ''' <summary>
    ''' Set by whichever prompt shows the box and cleared only by ExamineMB. A second call from
    ''' either method while one box is open shows nothing.
    ''' </summary>
    Private Shared displayed As Boolean = False

    Public Shared Function PromptUser(ByVal parent As Form) As DialogResult
        ' Returned unchanged when the guard skips the box, so callers cannot tell a suppressed box
        ' from a Cancel answer.
        Dim result As DialogResult = DialogResult.Cancel

        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            result = NetworkManagerMessageBox.ShowMB(parent, MessageBoxConstants.AudioSlotNotInitializedMessage, _
                                                             MessageBoxConstants.AudioSlotNotInitializedCaption, _
                                                             MessageBoxConstants.AudioSlotNotInitializedButtons, _
                                                             MessageBoxConstants.AudioSlotNotInitializedIcon, _
                                                             MessageBoxDefaultButton.Button1, _
                                                             False, _
                                                             AddressOf ExamineMB)
        End If

        Return result
    End Function

    Public Shared Sub PromptUserAsync(ByVal parent As Form)
        ' Ensure the box is not already displayed
        If displayed = False Then
            displayed = True

            ' No result is returned. The ExamineMB callback still clears the flag when the box is
            ' dismissed.
            NetworkManagerMessageBox.ShowMBAsync(parent, MessageBoxConstants.AudioSlotNotInitializedMessage, _
                                                         MessageBoxConstants.AudioSlotNotInitializedCaption, _
                                                         MessageBoxConstants.AudioSlotNotInitializedButtons, _
                                                         MessageBoxConstants.AudioSlotNotInitializedIcon, _
                                                         MessageBoxDefaultButton.Button1, _
                                                         False, _
                                                         AddressOf ExamineMB)
        End If
    End Sub

    Public Shared Sub ExamineMB(ByVal mb As NetworkManagerMessageBox)
        ' Resets the guard so the next request can show the box again. Nothing else depends on the
        ' user's choice.
        displayed = False
    End Sub
End Class
