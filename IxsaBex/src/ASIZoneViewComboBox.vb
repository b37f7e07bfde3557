Public Class ASIZoneViewComboBox : Inherits NetworkManagerComboBox
    ''' <summary>
    ''' Returning True makes the control take the key itself, so Tab does not move focus away.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Dim handled As Boolean = False

        Select Case keyData
            Case Keys.Tab
                handled = True
            ' LButton (1) Or Back (8) equals Tab (9), so this case matches Shift+Tab.
            Case Keys.LButton Or Keys.Back Or Keys.Shift
                handled = True
            Case Else
                handled = MyBase.IsInputKey(keyData)
        End Select

        Return handled
    End Function
End Class
