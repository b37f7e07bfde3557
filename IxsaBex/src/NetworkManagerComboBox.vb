Option Strict On

''' <summary>
''' Turns each wheel event into one queued Up or Down keystroke, so scrolling moves the
''' selection by one item.
''' </summary>
Public Class NetworkManagerComboBox
    Inherits ComboBox

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        DirectCast(e, HandledMouseEventArgs).Handled = True
        If e.Delta > 0 Then
            SendKeys.Send("{UP}")
        Else
            SendKeys.Send("{DOWN}")
        End If
    End Sub
End Class
