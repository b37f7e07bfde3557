Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Windows.Forms

''' <summary>
''' Cell that draws its Boolean value as a small LED square centred in the content area, with fill
''' and border colours taken from the on, off and disabled settings. Clicking or pressing space on
''' an enabled cell toggles the grid's current cell. The channel number and link flag come from a
''' DGV_LEDBoxCellTag stored in Tag.
''' </summary>
Public Class DGV_LEDBoxCell
    Inherits DataGridViewCell

    ''' <summary>
    ''' Fixed LED size in pixels; DrawRectangle outlines the box one pixel wider and taller than
    ''' this.
    ''' </summary>
    Private Const BOOLEAN_BOX_WIDTH_INTEGER As Integer = 10
    Private Const BOOLEAN_BOX_HEIGHT_INTEGER As Integer = 10

    ''' <summary>
    ''' Fixed colour of the link glyph; unlike the LED colours, it is neither exposed nor copied by
    ''' Clone.
    ''' </summary>
    Dim deviceDetailsStereoLinkActiveOnColor As Color = Color.FromArgb(255, 128, 158, 180)

    ''' <summary>
    ''' The five colours start as Color.Empty, whose alpha is zero, until set through the column or
    ''' directly, so an unset colour paints nothing visible.
    ''' </summary>
    Private myLedOnColor As Color
    Private myLedOffColor As Color
    Private myLedDisabledColor As Color
    Private myLedEnabledBorderColor As Color
    Private myLedDisabledBorderColor As Color
    ''' <summary>
    ''' Only the caller's half of Enabled: the getter also reports False while the cell is ReadOnly,
    ''' and Clone does not copy this field.
    ''' </summary>
    Private myEnabled As Boolean = True
    Private myLinkEnabled As Boolean = False

    Public Property LEDOnColor() As Color
        Get
            Return myLedOnColor
        End Get
        Set(ByVal value As Color)
            myLedOnColor = value
        End Set
    End Property

    Public Property LEDOffColor() As Color
        Get
            Return myLedOffColor
        End Get
        Set(ByVal value As Color)
            myLedOffColor = value
        End Set
    End Property

    Public Property LEDDisabledColor() As Color
        Get
            Return myLedDisabledColor
        End Get
        Set(ByVal value As Color)
            myLedDisabledColor = value
        End Set
    End Property

    Public Property LEDEnabledBorderColor() As Color
        Get
            Return myLedEnabledBorderColor
        End Get
        Set(ByVal value As Color)
            myLedEnabledBorderColor = value
        End Set
    End Property

    Public Property LEDDisabledBorderColor() As Color
        Get
            Return myLedDisabledBorderColor
        End Get
        Set(ByVal value As Color)
            myLedDisabledBorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Paint uses this to choose the disabled colours and to suppress the link glyph.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            If Not myEnabled OrElse Me.ReadOnly Then
                Return False
            End If

            Return True
        End Get
        Set(ByVal value As Boolean)
            myEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' True only when Tag holds a DGV_LEDBoxCellTag whose StereoLinkGlyphEnabled is set; any other
    ''' Tag turns the glyph off.
    ''' </summary>
    Private ReadOnly Property LinkEnabled() As Boolean
        Get
            If Tag Is Nothing OrElse Not TypeOf (Tag) Is DGV_LEDBoxCellTag OrElse _
                Not DirectCast(Tag, DGV_LEDBoxCellTag).StereoLinkGlyphEnabled Then
                Return False
            End If

            Return True
        End Get
    End Property

    ''' <summary>
    ''' Falls back to 0 when Tag is not a DGV_LEDBoxCellTag, and 0 counts as even, so such a cell
    ''' draws its glyph downward.
    ''' </summary>
    Private ReadOnly Property ChannelId() As Integer
        Get
            Dim myChannelId As Integer = 0
            If Not Tag Is Nothing AndAlso TypeOf (Tag) Is DGV_LEDBoxCellTag Then
                myChannelId = DirectCast(Tag, DGV_LEDBoxCellTag).ChannelId
            End If

            Return myChannelId
        End Get
    End Property

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Return Nothing, indicating that this cell has no edit control.
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property FormattedValueType() As Type
        Get
            ' Return the type of the value that this cell 
            ' contains 
            Return GetType(Boolean)
        End Get
    End Property

    ''' <summary>
    ''' Every new cell starts with channel 0 and the link glyph off; callers replace Tag to change
    ''' either.
    ''' </summary>
    Public Sub New()
        ' Initialize the "tag" with a default DGV_LEDBoxCellTag.
        Me.Tag = New DGV_LEDBoxCellTag(0, False)
    End Sub

    Public Overrides Function Clone() As Object
        ' Call the MyBase method to copy base elements. Using Clone 
        ' ensures that formatting stored in the cell style is also copied.
        Dim dataGridViewCell As DGV_LEDBoxCell = CType(MyBase.Clone(), DGV_LEDBoxCell)
        ' Only the colours are copied here; myEnabled keeps its initializer value of True in the
        ' copy.
        If Not dataGridViewCell Is Nothing Then
            dataGridViewCell.LEDOnColor = Me.LEDOnColor
            dataGridViewCell.LEDOffColor = Me.LEDOffColor
            dataGridViewCell.LEDDisabledColor = Me.LEDDisabledColor
            dataGridViewCell.LEDEnabledBorderColor = Me.LEDEnabledBorderColor
            dataGridViewCell.LEDDisabledBorderColor = Me.LEDDisabledBorderColor
        End If

        Return dataGridViewCell
    End Function

    ''' <summary>
    ''' Paints in this order: background, centred LED square, a white outline over the cell edge, a
    ''' dotted focus frame for the current editable cell, then the link glyph. Each later step can
    ''' draw over the earlier ones.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, _
            ByVal clipBounds As System.Drawing.Rectangle, _
            ByVal cellBounds As System.Drawing.Rectangle, _
            ByVal rowIndex As Integer, _
            ByVal cellState As System.Windows.Forms.DataGridViewElementStates, _
            ByVal value As Object, _
            ByVal formattedValue As Object, _
            ByVal errorText As String, _
            ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
            ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, _
            ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        If Me.DataGridView Is Nothing Then Return

        Dim backColor As Color
        Dim currentCellAddress As Point = Me.DataGridView.CurrentCellAddress
        Dim cellIsCurrent As Boolean = currentCellAddress.X = Me.ColumnIndex And currentCellAddress.Y = rowIndex
        Dim cellIsEditing As Boolean = cellIsCurrent And Not Me.DataGridView.EditingControl Is Nothing
        Dim cellBorderWidths As Rectangle = BorderWidths(advancedBorderStyle)
        ' The content area is the cell minus its borders and padding. For example, a 60 by 20 cell
        ' at (100, 40) with left and top borders of 0 and right and bottom borders of 1 gives a 59
        ' by 19 area at (100, 40).
        Dim valBounds As Rectangle = cellBounds
        valBounds.Offset(cellBorderWidths.X, cellBorderWidths.Y)
        valBounds.Width -= cellBorderWidths.Right
        valBounds.Height -= cellBorderWidths.Bottom

        If cellStyle.Padding <> Padding.Empty Then
            If Me.DataGridView.RightToLeft = RightToLeft.Yes Then
                valBounds.Offset(cellStyle.Padding.Right, cellStyle.Padding.Top)
            Else
                valBounds.Offset(cellStyle.Padding.Left, cellStyle.Padding.Top)
            End If

            valBounds.Width -= cellStyle.Padding.Horizontal
            valBounds.Height -= cellStyle.Padding.Vertical
        End If

        Dim cellSelected As Boolean = (cellState And DataGridViewElementStates.Selected) <> 0

        If Me.PartPainted(paintParts, DataGridViewPaintParts.SelectionBackground) And cellSelected Then
            backColor = cellStyle.SelectionBackColor
        Else
            backColor = cellStyle.BackColor
        End If

        If Me.PartPainted(paintParts, DataGridViewPaintParts.Background) Then
            ' Forces full opacity while keeping the RGB values, so the fill never lets the surface
            ' beneath show through.
            If backColor.A < 255 Then
                ' The color is transparent, so add the DataGridView back color.
                backColor = Color.FromArgb(255, backColor)
            End If

            Dim cellBackground As SolidBrush = New SolidBrush(backColor)
            graphics.FillRectangle(cellBackground, cellBounds.X - 1, _
                cellBounds.Y - 1, cellBounds.Width, cellBounds.Height)
            cellBackground.Dispose()
        End If

        ' The LED is on only when the formatted value prints as True; any other text, including
        ' False, selects the off colour.
        Dim formattedString As String = formattedValue.ToString()
        Dim ledBorderColor As Color
        Dim ledBackgroundColor As Color
        ' The disabled state wins over the value: a disabled or read-only cell shows the disabled
        ' fill whether it is on or off.
        If Not Enabled Then
            ledBorderColor = LEDDisabledBorderColor
            ledBackgroundColor = LEDDisabledColor
        Else
            ledBorderColor = LEDEnabledBorderColor

            If formattedString = "True" Then
                ledBackgroundColor = LEDOnColor
            Else
                ledBackgroundColor = LEDOffColor
            End If
        End If

        Dim valClipBounds As Rectangle = New Rectangle(0, 0, valBounds.Width, valBounds.Height)
        Dim ledBackgroundBrush As SolidBrush = New SolidBrush(ledBackgroundColor)
        Dim ledBorderPen As Pen = New Pen(ledBorderColor)
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim w As Integer = BOOLEAN_BOX_WIDTH_INTEGER
        Dim h As Integer = BOOLEAN_BOX_HEIGHT_INTEGER

        ' ##################################################
        ' ### Need to perform the offset before the draw ###
        ' See: http://support.microsoft.com/kb/818602
        If valClipBounds.Width > 0 AndAlso valClipBounds.Height > 0 Then
            ' Integer halves centre the box. With the 59 by 19 area at (100, 40) above, x = 100 +
            ' 29 - 5 = 124 and y = 40 + 9 - 5 = 44, so the fill covers (124, 44) to (133, 53).
            x = valBounds.Left + valBounds.Width \ 2
            x -= w \ 2
            y = valBounds.Top + valBounds.Height \ 2
            y -= h \ 2
            graphics.FillRectangle(ledBackgroundBrush, x, y, w, h)
            graphics.DrawRectangle(ledBorderPen, x, y, w, h)
        End If

        ledBackgroundBrush.Dispose()
        ledBorderPen.Dispose()

        ' This white frame sits at the same one-pixel offset as the background, so it lands on the
        ' border pixels around the cell and white replaces the grid lines there.
        Dim valClipOffset As Rectangle = New Rectangle(cellBounds.X - 1, _
            cellBounds.Y - 1, cellBounds.Width, cellBounds.Height)
        If valClipOffset.Width > 0 And valClipOffset.Height > 0 Then
            graphics.DrawRectangle(Pens.White, valClipOffset)
        End If

        ' Uses the grid's current cell address rather than the Focused state, so the dotted frame
        ' shows on the current cell even when the grid lacks focus; read-only cells never get it.
        If Me.DataGridView.CurrentCellAddress = New Point(Me.ColumnIndex, rowIndex) AndAlso Not Me.ReadOnly Then
            Using dashPen As Pen = New Pen(Color.Black)
                ' Two pixels smaller than the cell, so the dotted frame stays inside the white
                ' outline.
                Dim valClipFocus As Rectangle = New Rectangle(cellBounds.X, cellBounds.Y, _
                    cellBounds.Width - 2, cellBounds.Height - 2)
                dashPen.DashStyle = DashStyle.Dot
                If valClipOffset.Width > 0 And valClipOffset.Height > 0 Then
                    graphics.DrawRectangle(dashPen, valClipFocus)
                End If
            End Using
        End If

        ' ==============================================================================================
        ' Draw the Stereo Link Glyph
        If Enabled AndAlso LinkEnabled Then
            Dim glyphPen As Pen = New Pen(deviceDetailsStereoLinkActiveOnColor, 2)
            Dim x1 As Integer = 0
            Dim y1 As Integer = 0
            Dim x2 As Integer = 0
            Dim y2 As Integer = 0

            Dim r As Rectangle = cellBounds

            ' The glyph starts just right of the LED box. For a 60 by 20 cell at (100, 40): x1 =
            ' 100 + 30 + 5 = 135, x2 = 145, and y1 = y2 = 40 + 10 = 50.
            x1 = r.Left + r.Width \ 2 + 5
            x2 = x1 + 10

            y1 = r.Height \ 2
            y1 += r.Top

            y2 = y1

            graphics.DrawLine(glyphPen, x1, y1, x2, y2)

            ' Draw a vertical line representing the "link" between channels
            x1 = x2
            ' Even channels run from the centre to the bottom edge and odd ones to the top edge.
            ' An even channel in the row directly above an odd channel therefore forms one
            ' continuous bracket with it, while other orderings leave the two strokes apart.
            If ChannelId Mod 2 = 0 Then ' Even CHN numbers render their glyph DOWN
                y2 = r.Bottom
            Else
                ' Odd CHN numbers render their glyph UP
                y2 = r.Top
            End If


            graphics.DrawLine(glyphPen, x1, y1, x2, y2)

            glyphPen.Dispose()
        End If
    End Sub

    Protected Function PartPainted(ByVal paintParts As DataGridViewPaintParts, _
        ByVal paintPart As DataGridViewPaintParts) As Boolean
        Return (paintParts And paintPart) <> 0
    End Function

    Public Overrides Function ToString() As String
        Return "DGV_LEDBoxCell { ColumnIndex=" & _
            ColumnIndex.ToString(CultureInfo.CurrentCulture) & _
            ", RowIndex=" & _
            RowIndex.ToString(CultureInfo.CurrentCulture) & " }"
    End Function

    ''' <summary>
    ''' A Nothing value is formatted as False, so empty cells paint with the off colour and show no
    ''' separate unset state.
    ''' </summary>
    Protected Overrides Function GetFormattedValue(ByVal value As Object, _
        ByVal rowIndex As Integer, _
        ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, _
        ByVal valueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, _
        ByVal context As DataGridViewDataErrorContexts) As Object

        Dim caughtValue As Object = value

        If caughtValue Is Nothing Then
            ' Substitute value false for the null value
            caughtValue = False
        End If

        ' Let the MyBase method perform the value type 
        ' and error checking 
        Return MyBase.GetFormattedValue( _
            caughtValue, _
            rowIndex, _
            cellStyle, _
            valueTypeConverter, _
            formattedValueTypeConverter, _
            context)
    End Function


    ''' <summary>
    ''' Toggles the grid's current cell rather than this instance, which is the clicked cell once
    ''' the grid has made it current. CType turns a Nothing value into False, so an empty cell
    ''' becomes True on its first click.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' Call the MyBase method.
        MyBase.OnClick(e)
        ' If the dataGridView is null then exit.
        If Me.DataGridView Is Nothing Then
            Return
        End If
        ' If the current cell is null then exit.
        If Me.DataGridView.CurrentCell Is Nothing Then
            Return
        End If

        ' A read-only or disabled cell keeps its value.
        If Not Me.Enabled Then
            Return
        End If

        Me.DataGridView.CurrentCell.Value = Not CType(Me.DataGridView.CurrentCell.Value, Boolean)

    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal rowIndex As Integer)

        ' If the space bar is pressed, toggle the checkbox value.
        If e.KeyCode = Keys.Space Then
            ' Marked handled before the null checks, so the space key is consumed even when no
            ' toggle happens.
            e.Handled = True
            ' If the dataGridView is null then exit.
            If Me.DataGridView Is Nothing Then
                Return
            End If

            ' If the current cell is null then exit.
            If Me.DataGridView.CurrentCell Is Nothing Then
                Return
            End If

            ' A read-only or disabled cell keeps its value.
            If Not Me.Enabled Then
                Return
            End If

            ' Toggle the value of the cell.
            Me.DataGridView.CurrentCell.Value = Not CType(Me.DataGridView.CurrentCell.Value, Boolean)
        ElseIf e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub
End Class
