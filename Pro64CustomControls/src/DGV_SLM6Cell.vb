Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' A text-box cell that paints a level meter in place of its text. Paint turns the cell value
''' into a lamp count through GetMeterVal. It then fills a fixed box in MeterBoxColor and draws
''' up to six lamps: green for the first four, yellow for the fifth and red for the sixth.
''' </summary>
Public Class DGV_SLM6Cell
    Inherits DataGridViewTextBoxCell


#Region "STATIC VARIABLES"

    ' dimensions for my custom SLM6 control
    Private Const EDGE_TO_LED_WIDTH_INTEGER As Integer = 2
    ''' <summary>
    ''' Lamps are 3 pixels wide. Paint steps from lamp to lamp by a literal 8, which is this
    ''' width plus LED_TO_LED_WIDTH_INTEGER.
    ''' </summary>
    Private Const LED_BODY_WIDTH_INTEGER As Integer = 3
    ''' <summary>
    ''' The gap between lamps is 5 pixels, so the sixth lamp ends at 2 + 5 * 8 + 3 = 45. The
    ''' 2-pixel edge then makes the box 47 wide.
    ''' </summary>
    Private Const LED_TO_LED_WIDTH_INTEGER As Integer = 5
    Private Const EDGE_TO_LED_HEIGHT_INTEGER As Integer = 2
    ''' <summary>
    ''' The box height is edge plus lamp plus edge, 2 + 10 + 2 = 14.
    ''' </summary>
    Private Const LED_HEIGHT_INTEGER As Integer = 10
    ''' <summary>
    ''' Each DEFAULT_n_METER_VAL is the lowest raw value that lights n lamps in GetMeterVal. For
    ''' example, 12 is at least 11 but under 13, so it lights four lamps.
    ''' </summary>
    Private Const DEFAULT_6_METER_VAL As Integer = 15
    Private Const DEFAULT_5_METER_VAL As Integer = 13
    Private Const DEFAULT_4_METER_VAL As Integer = 11
    Private Const DEFAULT_3_METER_VAL As Integer = 10
    Private Const DEFAULT_2_METER_VAL As Integer = 8
    Private Const DEFAULT_1_METER_VAL As Integer = 5

#End Region

#Region "FIELDS"

    ''' <summary>
    ''' A hidden control that Paint parents to the grid and moves off screen. Only its parent,
    ''' location and back color are set. The meter itself is drawn with the Graphics that is
    ''' passed to Paint.
    ''' </summary>
    Private paintingSLMBox As DGV_SLM6Control
    ''' <summary>
    ''' This color and the device flag are per-cell values. Clone carries them to the cells of
    ''' new rows.
    ''' </summary>
    Private myMeterBoxColor As System.Drawing.Color
    Private myDeviceIs6416m As Boolean

#End Region

#Region "METHODS"

#Region "M - Constructors"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' explicit call to MyBase.New is not necessary,
        '  however, we make it here anyways for clarity
        MyBase.New()

        ' The field is always Nothing at this point in a constructor, so every cell gets its
        ' own hidden control and the defaults.
        If Me.paintingSLMBox Is Nothing Then

            Me.paintingSLMBox = New DGV_SLM6Control()

            ' By default the box is black and raw values are read on the SLM6 scale, not as
            ' 6416M lamp counts.
            myMeterBoxColor = Color.Black
            myDeviceIs6416m = False

        End If

    End Sub

#End Region


#Region "M - Clone()"

    ''' <summary>
    ''' Creates an exact copy of this cell.
    ''' </summary>
    ''' <returns>The clone</returns>
    ''' <remarks>
    ''' Used by the DataGridView control when a new row is added to the control.
    ''' </remarks>
    Public Overrides Function Clone() As Object

        ' The base clone copies the standard cell state. The two custom properties are copied
        ' below so that new rows take the template's color and device mode.
        Dim dataGridViewCell As DGV_SLM6Cell = CType(MyBase.Clone(), DGV_SLM6Cell)

        If Not dataGridViewCell Is Nothing Then
            dataGridViewCell.MeterBoxColor = Me.MeterBoxColor
            dataGridViewCell.DeviceIs6416m = Me.DeviceIs6416m
        End If

        Return dataGridViewCell

    End Function

#End Region

#Region "M - OnDataGridViewChanged() - override"

    ''' <summary>
    ''' When the cell leaves its grid, the hidden control that Paint parented to that grid is
    ''' released and replaced by an unparented one, which Paint parents again if needed.
    ''' </summary>
    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        If Me.DataGridView Is Nothing AndAlso Me.paintingSLMBox IsNot Nothing AndAlso Me.paintingSLMBox.Parent IsNot Nothing Then
            Me.paintingSLMBox.Dispose()
            Me.paintingSLMBox = New DGV_SLM6Control()
        End If
    End Sub

#End Region

#Region "M - Paint() - override"

    ''' <summary>
    ''' Custom cell paint
    ''' </summary>
    ''' <param name="graphics">Graphics</param>
    ''' <param name="clipBounds">Boundaries</param>
    ''' <param name="cellBounds">cell boundaries</param>
    ''' <param name="rowIndex">current row</param>
    ''' <param name="cellState">state of the cell</param>
    ''' <param name="value">Cell value</param>
    ''' <param name="formattedValue">formatted cell valuw</param>
    ''' <param name="errorText">error cell text</param>
    ''' <param name="cellStyle">DataGridView cell style</param>
    ''' <param name="advancedBorderStyle">advanced border style</param>
    ''' <param name="paintParts">specific parts to paint.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' because I want a custom paint on the cell, do not paint the content
        '  of the cell, by just passing a blank string to the base method.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, "", errorText, cellStyle, advancedBorderStyle, paintParts)

        ' declare variables
        '    (selected) Is this the current cell
        '    (editing) Is the cell currently being edited.
        ' because we are painting our own meter we will paint it
        '    when it is not being edited
        Dim selected As Boolean
        Dim editing As Boolean

        ' get the current cell address
        Dim Address As Point = DataGridView.CurrentCellAddress
        ' is the current cell in this column and row?
        selected = (Address.X = ColumnIndex And Address.Y = rowIndex)
        ' The meter is skipped only when this cell is the grid's current cell and an editing
        ' control exists.
        editing = (selected And Not (DataGridView.EditingControl Is Nothing))
        ' Lamps 1 to 4 use this lime brush. The loop recolors the same brush for lamps 5 and
        ' 6, which works because it only counts upward.
        Dim indicatorColor As Color = Drawing.Color.Lime

        ' The base Paint above was given an empty formatted value. Background, borders and
        ' selection are still painted, but no text is drawn, only this meter.
        If Not editing Then

            ' if we are not editing the cell, paint the meter

            If PartPainted(paintParts, DataGridViewPaintParts.ContentForeground) Then

                Dim backColor As Color
                Dim meterVal As Integer

                Dim slmBox As Rectangle
                Dim slmLED As Rectangle
                Dim slmRect As Rectangle
                Dim slm6Brush As SolidBrush

                ' The box has a fixed size of 47 by 14 that fits six lamps exactly. It does
                ' not scale with the cell.
                slmBox.Width = 47
                slmBox.Height = 14

                ' The box is centred with integer division. A cell at X 100 that is 60 wide
                ' gives 100 + 13 \ 2 = 106. A cell narrower than 47 gives a negative offset,
                ' and the box then extends past both edges.
                slmBox.X = cellBounds.X + (cellBounds.Width - slmBox.Width) \ 2
                slmBox.Y = cellBounds.Y + (cellBounds.Height - slmBox.Height) \ 2

                slmLED.Width = LED_BODY_WIDTH_INTEGER
                slmLED.Height = LED_HEIGHT_INTEGER
                ' The first lamp sits 2 pixels in and 2 pixels down. The loop recomputes X for
                ' each lamp, and Y stays fixed.
                slmLED.X = slmBox.X + EDGE_TO_LED_WIDTH_INTEGER
                slmLED.Y = slmBox.Y + EDGE_TO_LED_HEIGHT_INTEGER

                ' are we in a selected state
                Dim Selection As Boolean = (cellState And DataGridViewElementStates.Selected) <> 0

                ' place the custom control in an off screen location
                If ((paintingSLMBox.Parent Is Nothing) OrElse (paintingSLMBox.Parent.Visible = False)) Then
                    ' The hidden control is re-parented only when it has no parent or its
                    ' parent is hidden.
                    paintingSLMBox.Parent = DataGridView
                End If

                ' this code sets the control into a location off of the display. 
                paintingSLMBox.Location = New Point(0, 0 - paintingSLMBox.Height - 100)

                ' The selection back color is used only when the grid asks for the selection
                ' background and the cell is selected. Otherwise the normal back color is
                ' used.
                If (PartPainted(paintParts, DataGridViewPaintParts.SelectionBackground) And Selection = True) Then

                    ' if the part painted needs to be selected, then utilize the selected colors
                    backColor = cellStyle.SelectionBackColor
                Else

                    ' default to the base colors 
                    backColor = cellStyle.BackColor
                End If

                ' if the background is painted, apply its color to the painting control
                If PartPainted(paintParts, DataGridViewPaintParts.Background) Then
                    ' Any alpha below 255 is forced to fully opaque with the same RGB.
                    If backColor.A < 255 Then
                        ' The DataGridView control does not support transparent 
                        ' cell backgrounds.  Therefore, we will apply an opaque 
                        ' version of the cell background color.
                        backColor = Color.FromArgb(255, backColor)
                    End If

                    ' This color goes only to the hidden control. The meter box itself is
                    ' filled with MeterBoxColor below.
                    paintingSLMBox.BackColor = backColor

                End If

                ' slmRect always has the fixed box size, so the size test below passes for
                ' these dimensions.
                slmRect = New Rectangle(0, 0, slmBox.Width, slmBox.Height)

                slm6Brush = New SolidBrush(indicatorColor)

                ' Below, a Nothing cell value converts to 0 and lights no lamps. A value that
                ' cannot convert to Int32 throws during painting.
                Dim meterSetting As SolidBrush = New SolidBrush(MeterBoxColor)

                ' get the cell value
                Dim selectionValue As Integer = CType(value, System.Int32)

                ' determine the meter size of the selected value
                meterVal = GetMeterVal(selectionValue)

                If slmRect.Width > 0 AndAlso slmRect.Height > 0 Then


                    ' create a meter box to put into the cell
                    graphics.FillRectangle(meterSetting, _
                        slmBox.Left _
                        , slmBox.Top _
                        , slmBox.Width _
                        , slmBox.Height)

                    ' add the correct number of indicator lights to the meter box
                    For i As Integer = 1 To 6

                        ' The loop stops after meterVal lamps. A count of 0 or less draws only
                        ' the empty box, and a count above 6 still lights six.
                        If meterVal < i Then Exit For

                        ' Lamp i starts 8 * (i - 1) pixels after the first. For example, lamp
                        ' 3 sits at slmBox.X + 2 + 16.
                        slmLED.X = slmBox.X + EDGE_TO_LED_WIDTH_INTEGER + ((i - 1) * 8)

                        If i = 5 Then
                            ' the fifth light is yellow
                            slm6Brush.Color = Color.FromArgb(255, 255, 235, 0)
                        ElseIf i = 6 Then
                            ' the sixth light is red
                            slm6Brush.Color = Color.Red
                        End If

                        ' Each lamp is a filled 3 by 10 rectangle with no outline.
                        graphics.FillRectangle(slm6Brush, _
                        slmLED.Left _
                        , slmLED.Top _
                        , slmLED.Width _
                        , slmLED.Height)
                    Next

                End If
                ' clean up brushes
                slm6Brush.Dispose()
                ' Both brushes are created on every paint and released here. Every path that
                ' creates them reaches this point.
                meterSetting.Dispose()

            End If

        End If


    End Sub

#End Region


#Region "M - PartPainted()"

    ''' <summary>
    ''' Test whether part of a cell is to be painted.
    ''' </summary>
    ''' <param name="paintParts">Bit pattern of the combined paint parts.</param>
    ''' <param name="paintPart">Individual cell paint partg.</param>
    ''' <returns>True if the part is flagged as painted.</returns>
    ''' <remarks></remarks>
    Protected Function PartPainted(ByVal paintParts As DataGridViewPaintParts, ByVal paintPart As DataGridViewPaintParts) As Boolean
        ' Any shared bit counts as a match. If paintPart combines several flags, the result is
        ' True when any one of them is requested.
        Return (paintParts And paintPart) <> 0
    End Function

#End Region

#Region "M - GetMeterVal"
    ''' <summary>
    ''' if device is a 6416M, the value is already a meter value, so just return the
    ''' value.  If it is a SLM6 type, convert the value to the appropriate meter level.
    ''' </summary>
    ''' <param name="valInt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetMeterVal(ByVal valInt As Integer) As Integer

        ' In 6416M mode the raw value is already the lamp count. Paint then lights min(value,
        ' 6) lamps, and none for values of 0 or below.
        If Me.myDeviceIs6416m = True Then Return valInt

        ' On the SLM6 scale the value is banded by the thresholds above. For example, 4 gives
        ' 0 lamps, 9 gives 2, 14 gives 5, and anything from 15 up gives 6.
        If valInt < 5 Then

            Return 0

        ElseIf valInt < 8 Then

            Return 1

        ElseIf valInt < 10 Then

            Return 2

        ElseIf valInt < DEFAULT_4_METER_VAL Then

            Return 3

        ElseIf valInt < DEFAULT_5_METER_VAL Then

            Return 4

        ElseIf valInt < DEFAULT_6_METER_VAL Then

            Return 5

        Else

            Return 6
        End If

    End Function
#End Region

#End Region

#Region "PROPERTIES"


#Region "MeterBoxColor property - NOT OVERRIDE"

    ''' <summary>
    ''' Color of the meter box
    ''' </summary>
    ''' <value>Facility Color Object</value>
    ''' <remarks></remarks>
    Public Property MeterBoxColor() As System.Drawing.Color
        Get
            Return myMeterBoxColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' This changes only this cell. The column's setter changes only its template, so
            ' existing rows keep their color.
            myMeterBoxColor = value
        End Set
    End Property

#End Region

#Region "DeviceIs6416m - NOT OVERRIDE"

    ''' <summary>
    ''' If the device is 6416M then value is meter not attenuation
    ''' </summary>
    ''' <value>True/False</value>
    ''' <remarks></remarks>
    Public Property DeviceIs6416m() As Boolean
        Get
            Return myDeviceIs6416m
        End Get
        Set(ByVal value As Boolean)
            ' The column's DeviceIs6416m setter pushes this value into every existing row.
            ' Nothing here repaints the cell.
            myDeviceIs6416m = value
        End Set
    End Property

#End Region


#End Region

End Class
