Option Explicit On

Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D

''' <summary>
''' Paints custom content into DataGridView cells from inside CellPainting handlers, with each
''' routine drawing onto the event's Graphics object. Erasing fills the whole cell, so it must run
''' before the other routines or it will cover their strokes. The outlines, the centred status box
''' (with or without a text label) and the link marker are all placed with a shared helper. That
''' helper grows the cell rectangle one pixel up and left and two pixels in size, so strokes land on
''' the grid lines around the cell. Each routine creates its own pens and brushes, disposes them in
''' Finally, and reports any drawing exception to the shared error reporter so it does not escape
''' the paint event.
''' </summary>
Module DataGridViewUtil

    '===============================================================================================================================================================================
    '             Drawing Constants
    '===============================================================================================================================================================================
    Private Const BOOLEAN_BOX_WIDTH_INTEGER As Integer = 10      'should be even
    ''' <summary>
    ''' Centring subtracts half of each dimension with integer division, so an odd size would leave
    ''' the box one pixel off centre; both the status box and the link marker's start point depend
    ''' on these values.
    ''' </summary>
    Private Const BOOLEAN_BOX_HEIGHT_INTEGER As Integer = 10     'should be even

    ''' <summary>
    ''' Length in pixels of the marker's horizontal stroke, measured from its start just right of a
    ''' centred status box.
    ''' </summary>
    Private Const STEREOLINK_INDICATOR_WIDTH_INTEGER As Integer = 10    'should be even

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_EraseCell
    '
    'Purpose:     Clears a cell to an unselected (or selected) state
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_EraseCell(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' The brush starts with the normal back colour and is created before Try so that Finally
        ' can always dispose it.
        Dim backColorBrush As SolidBrush = New SolidBrush(e.CellStyle.BackColor)

        Try
            ' State is a flags value, so the Selected bit is masked out before comparing; a
            ' selected cell is filled with the selection back colour instead.
            If (e.State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected Then
                backColorBrush.Color = e.CellStyle.SelectionBackColor
            End If

            ' Fills the raw cell bounds, not the adjusted ones, so anything painted inside the
            ' cell is covered while the surrounding grid lines are left untouched.
            e.Graphics.FillRectangle(backColorBrush, e.CellBounds)
        Catch exc As Exception
            ' The exception is reported rather than rethrown, so a failed paint can leave this
            ' cell partly drawn but does not stop the grid from painting its other cells.
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            ' Disposed even when the fill throws, since every paint event creates a new brush.
            backColorBrush.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_GetAdjustedCellBounds
    '
    'Purpose:     Adjusts the original cell bounds to:  
    '
    '                 1.) Fit to left    2.) Fit to top    3.) Add 2 to width    4.) Add 2 to height  
    '              
    '             This way, anything drawn in the cell will meet up with the borders.
    '
    'Parameters:  originalCellBounds - bounds to adjust
    '
    'Returns:     New adjusted rectangle
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Private Function DataGridViewUtil_GetAdjustedCellBounds(ByVal originalCellBounds As Rectangle) As Rectangle
        ' Rectangle is a structure, so this is a copy and the caller's bounds are not changed.
        Dim gridBounds As Rectangle = originalCellBounds

        ' A cell at X = 0 keeps its X so the rectangle never starts left of the drawing surface,
        ' but its width still grows by 2, so its right edge ends up one pixel further out than for
        ' an interior cell.
        If gridBounds.X > 0 Then     'don't do the left-most edge
            gridBounds.X = gridBounds.X - 1
        End If

        If gridBounds.Y > 0 Then     'don't do the top-most edge
            gridBounds.Y = gridBounds.Y - 1
        End If

        'so as not to overlap the gridline
        gridBounds.Width = gridBounds.Width + 2
        ' Worked example: a cell at (50, 20, 100, 22) becomes (49, 19, 102, 24), reaching one
        ' pixel past each side, while a cell at (0, 0, 100, 22) becomes (0, 0, 102, 24).
        gridBounds.Height = gridBounds.Height + 2

        ' Every outline, status box and link marker in the module is positioned from this result,
        ' so changing it moves all of them together.
        Return gridBounds
    End Function

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_CellDrawSelectionGridBox
    '
    'Purpose:     Draws a dotted box just inside the cell borders
    '             This way, the selected cell will be highlighted
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_CellDrawSelectionGridBox(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' A dotted black pen sets this outline apart from the solid white outlines drawn by the
        ' box routines below.
        Dim GridPen As New Pen(Color.Black)
        Dim adjustedCellBounds As Rectangle = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

        ' The dash style is set before drawing and applies to all four sides of the rectangle.
        GridPen.DashStyle = DashStyle.Dot

        ' Shrinking by 2 and shifting by 1 undoes the helper's growth: (50, 20, 100, 22) goes to
        ' (49, 19, 102, 24) and back to (50, 20, 100, 22), while an edge cell at (0, 0, 100, 22)
        ' ends at (1, 1, 100, 22) so its dots stay inside the grid.
        adjustedCellBounds.Width = adjustedCellBounds.Width - 2
        adjustedCellBounds.Height = adjustedCellBounds.Height - 2
        adjustedCellBounds.X = adjustedCellBounds.X + 1
        adjustedCellBounds.Y = adjustedCellBounds.Y + 1

        ' The pen and the bounds are prepared before Try, so only the draw call is guarded.
        Try
            e.Graphics.DrawRectangle(GridPen, adjustedCellBounds)
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            GridPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_CellDrawGridBoxFull
    '
    'Purpose:     Draws a box around the cell
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 2/6/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_CellDrawGridBoxFull(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' The full outline uses a solid one-pixel white pen on the adjusted rectangle, which lies
        ' one pixel outside the cell on every side except along the grid's own top and left edges.
        Dim GridPen As New Pen(Color.White)
        Dim adjustedCellBounds As Rectangle

        Try
            adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)
            e.Graphics.DrawRectangle(GridPen, adjustedCellBounds)
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            GridPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_CellDrawGridBoxThreeFourthsLeft
    '
    'Purpose:     Draws a box around three-fourths of the cell, to the left, for the cells of the left column in offline cart grid
    '             This way, the cells of this column will not overlap the top or bottom borders
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_CellDrawGridBoxThreeFourthsLeft(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Draws the top, left and bottom edges with the right side open; paired with the
        ' right-hand variant in the next column, the two cells form a single box with no line
        ' between them.
        Dim GridPen As New Pen(Color.White)
        Dim adjustedCellBounds As Rectangle

        Try
            adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

            ' The top edge spans the full adjusted width, from Left to Right.
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Top, adjustedCellBounds.Right, adjustedCellBounds.Top)
            ' The left edge runs from Top to Bottom, closing the box on this side.
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Top, adjustedCellBounds.Left, adjustedCellBounds.Bottom)
            ' The bottom edge completes the shape; no right edge is drawn.
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Bottom, adjustedCellBounds.Right, adjustedCellBounds.Bottom)
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            GridPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_CellDrawGridBoxThreeFourthsRight
    '
    'Purpose:     Draws a box around three-fourths of the cell, to the right, for the cells of the right column in offline cart grid
    '             This way, the cells of this column will not overlap the top or bottom borders
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_CellDrawGridBoxThreeFourthsRight(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Mirror of the left variant, drawing the top, right and bottom edges and leaving the left
        ' side open.
        Dim GridPen As New Pen(Color.White)
        Dim adjustedCellBounds As Rectangle

        Try
            adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Top, adjustedCellBounds.Right, adjustedCellBounds.Top)
            ' The right edge takes the place of the left variant's left edge; the top and bottom
            ' lines are identical in both variants, so a pair of cells lines up exactly.
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Right, adjustedCellBounds.Top, adjustedCellBounds.Right, adjustedCellBounds.Bottom)
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Bottom, adjustedCellBounds.Right, adjustedCellBounds.Bottom)
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            GridPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_CellDrawGridBoxHalfTopBottom
    '
    'Purpose:     Draws a box around half of the cell, leaving no vertical lines
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '
    'Returns:     None
    '
    'Date Created: 1/29/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_CellDrawGridBoxHalfTopBottom(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Only horizontal lines are drawn, so a cell placed between the left and right variants
        ' carries the shared box's top and bottom across without dividing it.
        Dim GridPen As New Pen(Color.White)
        Dim adjustedCellBounds As Rectangle

        Try
            adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Top, adjustedCellBounds.Right, adjustedCellBounds.Top)
            e.Graphics.DrawLine(GridPen, adjustedCellBounds.Left, adjustedCellBounds.Bottom, adjustedCellBounds.Right, adjustedCellBounds.Bottom)
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            GridPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_DrawBooleanBox
    '
    'Purpose:     Draws a small square in the center of the cell, with the given interior and border colors
    '             Note:  There are minimum dimensions the cell must have to draw this.
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '             boxColor - interior color of the square
    '             borderColor - border color of the square
    '
    'Returns:     None
    '
    'Date Created: 3/18/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_DrawBooleanBox(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal boxColor As Color, ByVal borderColor As Color)
        ' The fill uses boxColor and the outline uses borderColor, so callers can frame the box in
        ' a contrasting colour.
        Dim BooleanBoxBrush As New SolidBrush(boxColor)
        Dim BooleanBoxBorderPen As New Pen(borderColor)

        Dim boxOriginX As Integer = 0
        Dim boxOriginY As Integer = 0
        Dim boxWidth As Integer = BOOLEAN_BOX_WIDTH_INTEGER
        Dim boxHeight As Integer = BOOLEAN_BOX_HEIGHT_INTEGER
        Dim adjustedCellBounds As Rectangle

        Try
            ' The comparisons are strict: a cell 10 pixels or less in width or height draws
            ' nothing and reports nothing, leaving whatever was already painted.
            If e.CellBounds.Width > boxWidth Then
                If e.CellBounds.Height > boxHeight Then

                    adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

                    ' Centring on the adjusted rectangle (49, 19, 102, 24) gives X = 49 + 51 - 5 =
                    ' 95 and Y = 19 + 12 - 5 = 26, so across a cell spanning 50 to 150 the box
                    ' spans 95 to 105.
                    boxOriginX = adjustedCellBounds.Left + (adjustedCellBounds.Width \ 2)
                    boxOriginX = boxOriginX - (boxWidth \ 2)
                    boxOriginY = adjustedCellBounds.Top + (adjustedCellBounds.Height \ 2)
                    boxOriginY = boxOriginY - (boxHeight \ 2)

                    ' FillRectangle covers 10 by 10 pixels while DrawRectangle of the same size
                    ' strokes out to X + 10 and Y + 10, so the outline lies over the fill's top
                    ' and left pixels and just outside its right and bottom.
                    e.Graphics.FillRectangle(BooleanBoxBrush, boxOriginX, boxOriginY, boxWidth, boxHeight)
                    e.Graphics.DrawRectangle(BooleanBoxBorderPen, boxOriginX, boxOriginY, boxWidth, boxHeight)

                End If
            End If
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            BooleanBoxBrush.Dispose()
            BooleanBoxBorderPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_DrawBooleanBoxAndText
    '
    'Purpose:     Draws a small square on the left half of the cell, towards the center, filled with the given color
    '               Draws the accompanying text to the right of the square
    '             Note:  There are minimum dimensions the cell must have to draw this.
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '             boxColor - interior color of the square
    '             displayString - the string to draw next to the box
    '
    'Returns:     None
    '
    'Date Created: 2/6/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_DrawBooleanBoxAndText(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal boxColor As Color, ByVal displayString As String)
        ' The border is always dark blue here, unlike DrawBooleanBox, which takes the border
        ' colour as a parameter.
        Dim BooleanBoxBrush As New SolidBrush(boxColor)
        Dim BooleanBoxBorderPen As New Pen(Color.DarkBlue)

        Dim boxOriginX As Integer = 0
        Dim boxOriginY As Integer = 0
        Dim boxWidth As Integer = BOOLEAN_BOX_WIDTH_INTEGER
        Dim boxHeight As Integer = BOOLEAN_BOX_HEIGHT_INTEGER
        Dim componentSize As SizeF
        Dim adjustedCellBounds As Rectangle

        Try
            componentSize = New SizeF
            ' The cell size is passed as the layout area, so the measured width never exceeds the
            ' cell width; text too long for one line is measured as wrapped, which raises the
            ' height instead.
            componentSize = e.CellBounds.Size
            componentSize = e.Graphics.MeasureString(displayString, e.CellStyle.Font, componentSize)

            ' Both tests must pass: the cell must be wider than the box plus the text width and
            ' taller than the box and the text, whichever is higher, otherwise nothing is drawn.
            If e.CellBounds.Width > boxWidth + componentSize.Width Then
                If e.CellBounds.Height > Math.Max(boxHeight, componentSize.Height) Then

                    adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

                    ' The box, a 5-pixel gap and the text are centred as one group: with adjusted
                    ' bounds (49, 19, 102, 24) and a text width of 40, X = 100 - (10 + 40 + 5) \ 2
                    ' = 100 - 27 = 73.
                    boxOriginX = adjustedCellBounds.Left + (adjustedCellBounds.Width \ 2)
                    ' The backslash operator binds tighter than subtraction, so only the group
                    ' width is halved before it is subtracted; CInt first rounds the fractional
                    ' measured width to a whole pixel.
                    boxOriginX = boxOriginX - (boxWidth + CInt(componentSize.Width) + 5) \ 2
                    boxOriginY = adjustedCellBounds.Top + (adjustedCellBounds.Height \ 2)
                    boxOriginY = boxOriginY - (boxHeight \ 2)

                    e.Graphics.FillRectangle(BooleanBoxBrush, boxOriginX, boxOriginY, boxWidth, boxHeight)
                    e.Graphics.DrawRectangle(BooleanBoxBorderPen, boxOriginX, boxOriginY, boxWidth, boxHeight)
                    ' The text starts 5 pixels past the box (88 in the example above) at the box's
                    ' top Y, so the tops of the text and the box line up rather than their
                    ' centres.
                    e.Graphics.DrawString(displayString, e.CellStyle.Font, Brushes.Black, boxOriginX + boxWidth + 5, boxOriginY)
                End If
            End If
        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            BooleanBoxBrush.Dispose()
            BooleanBoxBorderPen.Dispose()
        End Try

    End Sub

    '===============================================================================================================================================================================
    'Procedure:   DataGridViewUtil_DrawStereoLinkIndicator
    '
    'Purpose:     Draws a line in the cell, to visually indicate that the cell is an element of the stereo-linked list:  (Stereo link)
    '                 - A short horizontal line to the right of the center of the cell
    '                 - Then a vertical line to the top edge if on an odd row, to the bottom edge if on even
    '
    '                           x-----x \
    '           ----- Stereo --|     x  \-- Row odd
    '                           x-----x  /
    '
    '             x-----x
    '              \    |-- Stereo --- Row even
    '               \   x-----x
    '                \ /
    '
    'Parameters:  e - DataGridView event arguments for cell-paint event.
    '             linkColor - color of the stereo link
    '
    'Returns:     None
    '
    'Date Created: 2/6/2010
    '
    'Change Log:  
    '
    '===============================================================================================================================================================================
    Friend Sub DataGridViewUtil_DrawStereoLinkIndicator(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal linkColor As Color)
        ' The two-pixel pen makes the marker heavier than the one-pixel outlines drawn by the
        ' other routines.
        Dim LinkPen As New Pen(linkColor, 2)

        Dim originX As Integer = 0  'x coordinate just right of the center of the cell
        Dim originEndX As Integer = 0
        Dim originY As Integer = 0  'y coordinate of center of the cell
        Dim originEndY As Integer = 0
        Dim adjustedCellBounds As Rectangle

        Try
            adjustedCellBounds = DataGridViewUtil_GetAdjustedCellBounds(e.CellBounds)

            ' Starts one pixel past the right side of a centred status box, which uses the same
            ' half-width: for adjusted bounds (49, 19, 102, 24) the centre is 100, so the
            ' horizontal stroke runs from X = 106 to 116.
            originX = adjustedCellBounds.Left + (adjustedCellBounds.Width \ 2) + (BOOLEAN_BOX_WIDTH_INTEGER \ 2) + 1
            originEndX = originX + STEREOLINK_INDICATOR_WIDTH_INTEGER

            ' Vertical centre of the adjusted rectangle: 24 \ 2 + 19 = 31 in the same example.
            originY = adjustedCellBounds.Height \ 2
            originY = originY + adjustedCellBounds.Top
            originEndY = originY

            e.Graphics.DrawLine(LinkPen, originX, originY, originEndX, originEndY)

            ' The vertical stroke starts where the horizontal one ended, so the two strokes meet
            ' at a corner.
            originX = originEndX

            ' Odd rows go up to the adjusted top (19 in the example) and even rows go down to the
            ' adjusted bottom (43), so rows 0 and 1, 2 and 3, and so on reach toward their shared
            ' boundary; a RowIndex of -1 gives -1 Mod 2 = -1 and takes the bottom branch.
            If e.RowIndex Mod 2 > 0 Then
                originEndY = adjustedCellBounds.Top
            Else : originEndY = adjustedCellBounds.Bottom
            End If

            ' Start and end share the same X, so this is a vertical line, 12 pixels long in the
            ' example, from the cell's centre line to its top or bottom.
            e.Graphics.DrawLine(LinkPen, originX, originY, originEndX, originEndY)

        Catch exc As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        Finally
            LinkPen.Dispose()
        End Try

    End Sub

End Module
