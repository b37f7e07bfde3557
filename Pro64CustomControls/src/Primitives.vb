''' <summary>
''' Drawing shared by the slot buttons and the slot grids.
''' </summary>
Public Module Primitives

    ''' <summary>
    ''' Draws the comma separated parts of a channel text side by side: the first part in a column
    ''' firstWidth wide, the second firstGap pixels further on in a column secondWidth wide, and
    ''' the rest secondGap pixels further on up to the right edge. The last part present always
    ''' runs to the right edge, so a text without commas uses the whole width.
    ''' </summary>
    Public Sub DrawAudioIOChannelTextAsColumns(ByVal g As Graphics, ByVal bounds As Rectangle, _
            ByVal color As Color, ByVal font As Font, ByVal text As String, _
            ByVal firstWidth As Integer, ByVal firstGap As Integer, _
            ByVal secondWidth As Integer, ByVal secondGap As Integer)
        Dim parts() As String = text.Split(New String() {", "}, 3, StringSplitOptions.None)
        Dim widths() As Integer = {firstWidth, secondWidth}
        Dim gaps() As Integer = {firstGap, secondGap}
        Dim x As Integer = bounds.X
        For i As Integer = 0 To parts.Length - 1
            Dim width As Integer = If(i < parts.Length - 1, widths(i), bounds.Right - x)
            TextRenderer.DrawText(g, parts(i), font, New Rectangle(x, bounds.Y, width, bounds.Height), color, _
                TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            If i < parts.Length - 1 Then x += widths(i) + gaps(i)
        Next
    End Sub

End Module
