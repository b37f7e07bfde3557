Namespace My.Resources

    ''' <summary>
    ''' The images the controls draw, made in code.
    ''' </summary>
    Friend Module Resources

        Private _flyoutArrow As Bitmap

        ''' <summary>
        ''' A small right-pointing arrow for the fly-out buttons, made once and shared.
        ''' </summary>
        Friend ReadOnly Property flyout_arrow() As Bitmap
            Get
                If _flyoutArrow Is Nothing Then
                    _flyoutArrow = New Bitmap(7, 7)
                    Using g As Graphics = Graphics.FromImage(_flyoutArrow)
                        g.FillPolygon(Brushes.Black, New Point() {New Point(1, 0), New Point(5, 3), New Point(1, 6)})
                    End Using
                End If
                Return _flyoutArrow
            End Get
        End Property

    End Module

End Namespace
