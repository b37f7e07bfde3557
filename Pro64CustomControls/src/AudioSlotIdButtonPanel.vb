Public Class AudioSlotIdButtonPanel
  Inherits System.Windows.Forms.Panel

  ''' <summary>
  ''' Skipping the base call discards wheel input, so the panel never scrolls from it.
  ''' </summary>
  Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
    ' do nothing
  End Sub

End Class
