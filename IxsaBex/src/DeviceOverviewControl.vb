''' <summary>
''' Base overview control; its SetInputFocus does nothing unless a subclass overrides it.
''' </summary>
Public Class DeviceOverviewControl
    Public Overridable Sub SetInputFocus(firstCtrl As Boolean)

    End Sub
End Class
