Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager

Imports System.Globalization
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement


''' <summary>
''' Implements a cell type that displays an audio output slot selection combobox that is hosted in the DataGridView control.
''' </summary>
''' 
Public Class DGV_AudioOutSlotSelectionComboBoxCell
  Inherits DataGridViewCell
  Implements IDeviceResources

  'Network resource manager for this channel
  Private _resources As DeviceResources

  ''' <summary>
  ''' The setter moves both event subscriptions from the old device to the new one, so a cell
  ''' listens to at most one device. Assigning the same object again removes and then re-adds the
  ''' handlers, so they are not doubled. Both handlers only invalidate this cell so that Paint
  ''' redraws it.
  ''' </summary>
  Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
    Get
      Return _resources
    End Get

    Set(ByVal value As DeviceResources)
      ' The device's events hold delegates to this cell, so without the removal an old device
      ' would keep the cell reachable and keep invalidating it.
      If _resources IsNot Nothing Then
        ' unsubscribe old
        RemoveHandler DirectCast(_resources.NMIDevice, NMIBase).PropertyChanged, AddressOf handleDeviceChange
        RemoveHandler _resources.NMIDevice.AudioOutChans.ListChanged, AddressOf handleOutChanChange
      End If

      _resources = value

      If _resources IsNot Nothing Then
        ' subscribe new
        AddHandler DirectCast(_resources.NMIDevice, NMIBase).PropertyChanged, AddressOf handleDeviceChange
        AddHandler _resources.NMIDevice.AudioOutChans.ListChanged, AddressOf handleOutChanChange
      End If
    End Set
  End Property

  ''' <summary>
  ''' Stays at INVALID_AUDIO_CHAN_VALUE until set. Paint and InitializeEditingControl hand it to
  ''' the picker, and handleOutChanChange compares changed list indexes against it.
  ''' </summary>
  Private deviceChannelIndex As Integer = INVALID_AUDIO_CHAN_VALUE
  Public Property ChannelIndex() As Integer
    Get
      Return deviceChannelIndex
    End Get
    Set(value As Integer)
      deviceChannelIndex = value
    End Set
  End Property

#Region " Replaced DataGridViewComboBoxCell members "
  ''' <summary>
  ''' EditType returns this type, so the grid hosts a DGV_AudioOutSlotSelectionComboBoxControl
  ''' while the cell is edited.
  ''' </summary>
  Private defaultEditType As Type = GetType(DGV_AudioOutSlotSelectionComboBoxControl)
  ''' <summary>
  ''' ValueType falls back to this when the base reports no type.
  ''' </summary>
  Private defaultValueType As Type = GetType(String)

#End Region

  ''' <summary>
  ''' Starting size of the off-screen bitmap. Paint replaces it with a bigger one when a cell is
  ''' larger, and it never shrinks.
  ''' </summary>
  Private Const defaultRenderingBitmapWidth As Integer = 40
  Private Const defaultRenderingBitmapHeight As Integer = 20

  <ThreadStatic()> _
  Private Shared renderingBitmap As Bitmap

  ''' <summary>
  ''' A picker used only to render the cell's image in Paint. It is parented to the grid but
  ''' placed above its visible area, so it is never seen directly.
  ''' </summary>
  <ThreadStatic()> _
  Private Shared paintingSlotSelectionComboBox As AudioOutSlotSelectionComboBox

  ''' <summary>
  ''' Initializes a new instance of the DGV_AudioOutSlotSelectionComboBoxCell class.
  ''' </summary>
  ''' 
  Public Sub New()
    ' Both objects are created here when missing, so Paint can use them without null checks.
    If renderingBitmap Is Nothing Then
      renderingBitmap = New Bitmap(defaultRenderingBitmapWidth, defaultRenderingBitmapHeight)
    End If
    If paintingSlotSelectionComboBox Is Nothing Then
      paintingSlotSelectionComboBox = New AudioOutSlotSelectionComboBox()
      paintingSlotSelectionComboBox.BorderStyle = BorderStyle.None
    End If
  End Sub

  ''' <summary>
  ''' Gets the EditingControl as DGV_AudioOutSlotSelectionComboBoxControl.
  ''' </summary>
  Public ReadOnly Property EditingBox() As DGV_AudioOutSlotSelectionComboBoxControl
    Get
      ' DirectCast throws if the grid's current editing control is of another type.
      Return DirectCast(DataGridView.EditingControl, DGV_AudioOutSlotSelectionComboBoxControl)
    End Get
  End Property

  ''' <summary>
  ''' Gets the type of the cell's editing control (DGV_AudioOutSlotSelectionComboBoxControl).
  ''' </summary>
  Public Overrides ReadOnly Property EditType() As Type
    Get
      Return defaultEditType
    End Get
  End Property

  ''' <summary>
  ''' Gets or sets the type of the cell's Value.
  ''' </summary>
  Public Overrides Property ValueType() As Type
    Get
      ' The setter discards assignments, so this always reports the base type or String.
      Dim valueType_ As Type = MyBase.ValueType
      If valueType_ IsNot Nothing Then
        Return valueType_
      End If
      Return defaultValueType
    End Get
    Set(BYVAL NothingToSet As Type)
      ' Don't do anything.
    End Set
  End Property


  Public Overrides Function Clone() As Object
    ' The clone shares the same DeviceResources object. Assigning it through the property
    ' subscribes the clone to the device's events as well.
    Dim dataGridViewCell As DGV_AudioOutSlotSelectionComboBoxCell = DirectCast(MyBase.Clone(), DGV_AudioOutSlotSelectionComboBoxCell)
    If dataGridViewCell IsNot Nothing Then
      dataGridViewCell.DeviceResources = Me.DeviceResources
    End If
    Return dataGridViewCell
  End Function

  ''' <summary>
  ''' Detaches the editing control from the cell.
  ''' </summary>
  ''' 
  <EditorBrowsable(EditorBrowsableState.Advanced)> _
  Public Overrides Sub DetachEditingControl()
    ' Get the editing control before detaching it.
    Dim ctl As DGV_AudioOutSlotSelectionComboBoxControl = EditingBox
    ' The handler is removed before detaching. Otherwise every new edit would add another
    ' SlotSelected handler to the reused control, and the drop-down would stay alive after the
    ' edit.
    RemoveHandler ctl.SlotSelected, AddressOf EditingControlSlotIdChanged
    ctl.Cleanup()
    MyBase.DetachEditingControl()
    ' Mono's base leaves the editor on the grid over the cell; hidden, the cell shows its value.
    ctl.Visible = False
  End Sub

  ''' <summary>
  ''' Sets the value of the cell when the cell is in edit mode.
  ''' </summary>
  ''' <param name="rowIndex">The index of the cell's parent row.</param>
  ''' <param name="initialFormattedValue">The value to be used as the initial cell value.</param>
  ''' <param name="dataGridViewCellStyle">The DataGridViewCellStyle to use to paint the hosting editing control.</param>
  Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
    ' The base call runs first. After it, DataGridView.EditingControl is the instance of
    ' EditType that is configured below.
    MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
    Dim editingTextBox As AudioOutSlotSelectionComboBox = CType(DataGridView.EditingControl, AudioOutSlotSelectionComboBox)

    If editingTextBox IsNot Nothing Then
      editingTextBox.Visible = True
      editingTextBox.ChannelIndex = Me.ChannelIndex

      editingTextBox.BorderStyle = BorderStyle.None
      editingTextBox.DeviceResources = Me.DeviceResources


      Dim comboboxText As String = initialFormattedValue.ToString()
      If comboboxText Is Nothing Then
        editingTextBox.Text = String.Empty
      Else
        editingTextBox.Text = comboboxText
      End If

      ' Picking a slot ends the edit through EditingControlSlotIdChanged. DetachEditingControl
      ' removes this handler again.
      AddHandler editingTextBox.SlotSelected, AddressOf EditingControlSlotIdChanged
    End If
  End Sub

  ''' <summary>
  ''' Ends edit mode as soon as a slot is chosen, so a selection is committed without Enter or
  ''' leaving the cell.
  ''' </summary>
  Public Sub EditingControlSlotIdChanged(sender As Object, e As EventArgs)
    DataGridView.EndEdit()
  End Sub

  ''' <summary>
  ''' Returns a standard string representation of the cell.
  ''' </summary>
  Public Overrides Function ToString() As String
    ' For column 2, row 5 this gives "DataGridViewComboBoxCell { ColumnIndex=2, RowIndex=5 }".
    Return "DataGridViewComboBoxCell { ColumnIndex=" & _
        ColumnIndex.ToString(CultureInfo.CurrentCulture) & _
        ", RowIndex=" & RowIndex.ToString(CultureInfo.CurrentCulture) & " }"
  End Function

  ''' <summary>
  ''' Paints a focused DataGridViewCell.
  ''' </summary>
  ''' <param name="graphics">The Graphics used to paint the DataGridViewCell.</param>
  ''' <param name="clipBounds">A Rectangle that represents the area of the DataGridView control that needs to be repainted.</param>
  ''' <param name="cellBounds">A Rectangle that contains the screen coordinates of the boundaries of the cell to be painted.</param>
  ''' <param name="rowIndex">The row index of the cell to be painted.</param>
  ''' <param name="cellState">A bitwise combination of DataGridViewElementStates values that specifies the state of the cell.</param>
  ''' <param name="value">The data of the DataGridViewCell to be painted.</param>
  ''' <param name="formattedValue">The formatted data of the cell to be painted.</param>
  ''' <param name="errorText">The error text associated with the cell.</param>
  ''' <param name="cellStyle">A DataGridViewCellStyle that contains formatting and style information about the cell.</param>
  ''' <param name="advancedBorderStyle">A DataGridViewAdvancedBorderStyle that contains styles for the cell borders.</param>
  ''' <param name="paintParts">A bitwise combination of DataGridViewPaintParts values that specifies which parts of the cell need to be painted.</param>
  Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, _
     ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As [Object], ByVal formattedValue As [Object], _
     ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
    ' A cell not yet attached to a grid has no style context, so nothing is drawn.
    If DataGridView Is Nothing Then
      Return
    End If

    ' Edit mode is taken as true only for the current cell while the grid is editing it. In
    ' that case this method draws nothing, because the live control covers the cell.
    Dim inEditMode As Boolean
    Dim currentCell As Point = DataGridView.CurrentCellAddress
    Dim cellCurrent As Boolean = (currentCell.X = ColumnIndex) And (currentCell.Y = rowIndex)
    inEditMode = cellCurrent And DataGridView.IsCurrentCellInEditMode

    Dim cellSelected As Boolean = (cellState And DataGridViewElementStates.Selected) <> 0
    If Not inEditMode Then
      If PartPainted(paintParts, DataGridViewPaintParts.ContentForeground) Then
        Dim styleBounds As Rectangle = BorderWidths(advancedBorderStyle)
        Dim valBounds As Rectangle = cellBounds

        ' Draw the slot selection combobox into the bitmap using the combobox to render it...
        If renderingBitmap.Width < valBounds.Width Or renderingBitmap.Height < valBounds.Height Then
          renderingBitmap.Dispose()
          renderingBitmap = New Bitmap(valBounds.Width, valBounds.Height)
        End If

        ' A grid that is disposed disposes the shared combobox with it, so a new one is made.
        If paintingSlotSelectionComboBox.IsDisposed Then
          paintingSlotSelectionComboBox = New AudioOutSlotSelectionComboBox()
          paintingSlotSelectionComboBox.BorderStyle = BorderStyle.None
        End If
        'Make sure the combobox is a child of the data grid view because that makes it theme right.
        If paintingSlotSelectionComboBox.Parent Is Nothing OrElse _
           Not paintingSlotSelectionComboBox.Parent.Visible Then
          paintingSlotSelectionComboBox.Parent = DataGridView
        End If
        paintingSlotSelectionComboBox.ChannelIndex = Me.ChannelIndex
        paintingSlotSelectionComboBox.DeviceResources = Me.DeviceResources

        paintingSlotSelectionComboBox.ForeColor = cellStyle.ForeColor
        ' This row-based colour only remains when paintParts lacks Background. Otherwise the
        ' cell-selection colour chosen below replaces it.
        If (DataGridView.Rows.GetRowState(rowIndex) And DataGridViewElementStates.Selected) = 0 Then
          paintingSlotSelectionComboBox.BackColor = cellStyle.BackColor
        Else
          paintingSlotSelectionComboBox.BackColor = cellStyle.SelectionBackColor
        End If

        paintingSlotSelectionComboBox.Font = cellStyle.Font
        paintingSlotSelectionComboBox.Width = valBounds.Width
        paintingSlotSelectionComboBox.Height = valBounds.Height
        paintingSlotSelectionComboBox.RightToLeft = DataGridView.RightToLeft
        ' The picker sits at y = -(height + 100), for example -122 for a 22 pixel cell, so it
        ' stays off screen while still being a child of the grid.
        paintingSlotSelectionComboBox.Location = New Point(0, 0 - paintingSlotSelectionComboBox.Height - 100)
        paintingSlotSelectionComboBox.Text = formattedValue.ToString()

        Dim backColor As System.Drawing.Color
        If PartPainted(paintParts, DataGridViewPaintParts.SelectionBackground) And cellSelected Then
          backColor = cellStyle.SelectionBackColor
        Else
          backColor = cellStyle.BackColor
        End If
        If PartPainted(paintParts, DataGridViewPaintParts.Background) Then
          ' Alpha is forced to 255 while RGB is kept, so ARGB(128,200,0,0) becomes
          ' (255,200,0,0). A Windows Forms control rejects a transparent BackColor unless it
          ' declares support for one.
          If backColor.A < 255 Then
            backColor = System.Drawing.Color.FromArgb(255, backColor)
          End If

          paintingSlotSelectionComboBox.BackColor = backColor
        End If

        ' The rectangle starts at the bitmap origin with the cell's size. Cells with zero width
        ' or height are skipped.
        Dim AoslotSelectBoxGfxBounds As New Rectangle(0, 0, valBounds.Width, valBounds.Height)
        If AoslotSelectBoxGfxBounds.Width > 0 And AoslotSelectBoxGfxBounds.Height > 0 Then
          If rowIndex = 0 Then
            Console.WriteLine("location = " & valBounds.Location.ToString() & " size = " & valBounds.Size.ToString() & " cellEdited = " & inEditMode.ToString())
          End If

          ' The picker is rendered into the shared bitmap, and that region is then copied onto
          ' the grid at the cell's location.
          paintingSlotSelectionComboBox.DrawToBitmap(renderingBitmap, AoslotSelectBoxGfxBounds)
          ' Mono's DrawToBitmap paints the control alone, so its children are drawn one by one.
          For Each child As Control In paintingSlotSelectionComboBox.Controls
            If child.Visible Then child.DrawToBitmap(renderingBitmap, child.Bounds)
          Next
          graphics.DrawImage(renderingBitmap, New Rectangle(valBounds.Location, valBounds.Size), AoslotSelectBoxGfxBounds, GraphicsUnit.Pixel)
        End If

        ' The white frame is shifted up and left by one pixel so it overlaps the grid lines
        ' shared with neighbouring cells. A cell at (100,40) sized 80x22 gives a frame from x 99
        ' to 179 and y 39 to 61.
        Dim gridBounds As New Rectangle(cellBounds.X - 1, cellBounds.Y - 1, _
                                   cellBounds.Width, cellBounds.Height)

        If gridBounds.Width > 0 And gridBounds.Height > 0 Then
          graphics.DrawRectangle(Pens.White, gridBounds)
        End If

        ' Only the current, editable cell gets a dotted black focus frame, inset by reducing its
        ' size by two. An 80x22 cell gets a 78x20 frame at the same origin.
        If currentCell = New Point(ColumnIndex, rowIndex) AndAlso Not [ReadOnly] Then
          Using background As Pen = New Pen(Color.Black)
            Dim cellCurrentBounds As Rectangle = _
                New Rectangle(cellBounds.X, cellBounds.Y, cellBounds.Width - 2, cellBounds.Height - 2)

            background.DashStyle = DashStyle.Dot
            If gridBounds.Width > 0 And gridBounds.Height > 0 Then
              graphics.DrawRectangle(background, cellCurrentBounds)
            End If

          End Using
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' A bit test on the flags. With paintParts = Background Or ContentForeground, asking for
  ''' SelectionBackground gives 0 and returns False.
  ''' </summary>
  Private Function PartPainted(ByVal paintParts As DataGridViewPaintParts, ByVal paintPart As DataGridViewPaintParts) As Boolean
    Return (paintParts And paintPart) <> 0
  End Function

  ''' <summary>
  ''' Adds 1 pixel of padding on each side, with the width clamped at 0. The height is unchanged.
  ''' The top is moved so that a Font.Height + 3 strip follows the vertical alignment. For a
  ''' height of 30 and font height 15, the strip is 18 high: middle alignments add (30-18)\2 = 6
  ''' to Y, bottom alignments add 12, and top alignments add nothing.
  ''' </summary>
  Private Function GetAdjustedEditingControlBounds(ByVal editingControlBounds As Rectangle, ByVal cellStyle As DataGridViewCellStyle) As Rectangle
    ' Add a 1 pixel padding on the left and right of the editing control.
    editingControlBounds.X += 1
    editingControlBounds.Width = Math.Max(0, editingControlBounds.Width - 2)

    ' Adjust the vertical location of the editing control:
    Dim preferredHeight As Integer = cellStyle.Font.Height + 3
    If preferredHeight < editingControlBounds.Height Then
      Select Case cellStyle.Alignment
        Case DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight
          editingControlBounds.Y += (editingControlBounds.Height - preferredHeight) \ 2
        Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.BottomRight
          editingControlBounds.Y += editingControlBounds.Height - preferredHeight
      End Select
    End If

    Return editingControlBounds
  End Function

  ''' <summary>
  ''' Moves and resizes the editing control based on the specified bounds.
  ''' </summary>
  ''' <param name="setLocation">An Integer that represents the new location of the editing control.</param>
  ''' <param name="setSize">A value indicating whether to resize the editing control.</param>
  ''' <param name="cellBounds">A Rectangle that contains the screen coordinates of the boundaries of the cell.</param>
  ''' <param name="cellClip">A Rectangle that represents the area of the DataGridView control that needs to be repainted when the editing control is moved or resized.</param>
  ''' <param name="cellStyle">A DataGridViewCellStyle that contains style information about the cell.</param>
  ''' <param name="singleVerticalBorderAdded">If true, the cellBounds include a border for the cell's left side.</param>
  ''' <param name="singleHorizontalBorderAdded">If true, the cellBounds include a border for the cell's top.</param>
  ''' <param name="isFirstDisplayedColumn">If true, this cell belongs to the first column displayed on the screen.</param>
  ''' <param name="isFirstDisplayedRow">If true, this cell belongs to the first row displayed on the screen.</param>
  Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, _
      ByVal setSize As Boolean, _
      ByVal cellBounds As Rectangle, _
      ByVal cellClip As Rectangle, _
      ByVal cellStyle As DataGridViewCellStyle, _
      ByVal singleVerticalBorderAdded As Boolean, _
      ByVal singleHorizontalBorderAdded As Boolean, _
      ByVal isFirstDisplayedColumn As Boolean, _
      ByVal isFirstDisplayedRow As Boolean)

    ' Let the DataGridViewCell class position the editing panel and control (Mono lacks
    ' PositionEditingPanel), then take the control's bounds from there.
    MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, _
        singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
    Dim editingControlBounds As Rectangle = DataGridView.EditingControl.Bounds
    ' Adjust the position of the editing control within the editing panel.
    editingControlBounds = GetAdjustedEditingControlBounds(editingControlBounds, cellStyle)
    ' The adjusted bounds are applied to the editing control where the base placed it.
    DataGridView.EditingControl.Location = New Point(editingControlBounds.X, editingControlBounds.Y)
    DataGridView.EditingControl.Size = New Size(editingControlBounds.Width, editingControlBounds.Height)
  End Sub

  ''' <summary>
  ''' Maps a DataGridViewContentAlignment value to the corresponding HorizontalAlignment value.
  ''' </summary>
  Friend Function TranslateAlignment(ByVal align As DataGridViewContentAlignment) As HorizontalAlignment
    ' Right is tested before center, so a value carrying both flags maps to Right. NotSet and
    ' the left alignments fall through to Left.
    Dim anyCenter As DataGridViewContentAlignment
    Dim anyRight As DataGridViewContentAlignment = DataGridViewContentAlignment.TopRight Or DataGridViewContentAlignment.MiddleRight Or DataGridViewContentAlignment.BottomRight
    anyCenter = DataGridViewContentAlignment.TopCenter Or DataGridViewContentAlignment.MiddleCenter Or DataGridViewContentAlignment.BottomCenter
    If (align And anyRight) <> 0 Then
      Return HorizontalAlignment.Right
    End If
    If (align And anyCenter) <> 0 Then
      Return HorizontalAlignment.Center
    End If
    Return HorizontalAlignment.Left
  End Function

  ''' <summary>
  ''' Starts editing on a left click and opens the drop-down when its button was clicked.
  ''' </summary>
  ''' 
  Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
    ' Editing starts only on a left click, on an editable current cell, and when the cell is not
    ' being edited yet. BeginEdit(True) selects all of the text.
    MyBase.OnMouseClick(e)

    If e.Button = System.Windows.Forms.MouseButtons.Left AndAlso _
 Not Me.DataGridView.CurrentCell.ReadOnly AndAlso Not Me.DataGridView.IsCurrentCellInEditMode Then

      ' Open the cell's editing control.
      DataGridView.BeginEdit(True)

      ' If the mouse click occured in the drop-down button, force the drop-down part of the combo box
      ' to drop down.
      Dim relativeMousePosition As Point = e.Location
      ' The click X is relative to the cell. The painting picker was sized to the cell in the
      ' last Paint, so its flyout button position matches the drawn button. With the button at X
      ' 60, a click at X 70 opens the drop-down.
      If relativeMousePosition.X > paintingSlotSelectionComboBox._FlyOutButton.Location.X Then
        DirectCast(DataGridView.EditingControl, AudioOutSlotSelectionComboBox).IsDropDownOpen = True
      End If
    End If
  End Sub

  ''' <summary>
  ''' Determines whether the specified KeyEventArgs represent input that should start an edit operation.
  ''' </summary>
  ''' <param name="e">A KeyEventArgs that contains information about the key that was pressed.</param>
  ''' <returns></returns>
  Public Overrides Function KeyEntersEditMode(ByVal e As KeyEventArgs) As Boolean
    ' Keys accepted by IsKeyCodeNumeric start editing directly. All other keys follow the base
    ' rules.
    If IsKeyCodeNumeric(e.KeyCode) Then
      Return True
    End If
    Return MyBase.KeyEntersEditMode(e)
  End Function

  ''' <summary>
  ''' Only AudioOutBaseSlot changes matter here. The cell is invalidated only while it belongs to
  ''' a grid at a real row and column, because template and shared cells report -1.
  ''' </summary>
  Private Sub handleDeviceChange(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    ' valid e.PropertyName defined in NMIBase.AudioOutBaseSlot
    If e.PropertyName = "AudioOutBaseSlot" Then
      ' should only need to rebind to data set selected slot changes
      If (Me.DataGridView IsNot Nothing) AndAlso (Me.RowIndex > -1) AndAlso (Me.ColumnIndex > -1) Then
        Me.DataGridView.InvalidateCell(Me)
      End If
    End If
  End Sub
  ''' <summary>
  ''' Only a change to the list item whose index equals ChannelIndex redraws the cell. With
  ''' ChannelIndex 3, a change at index 5 is ignored.
  ''' </summary>
  Private Sub handleOutChanChange(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
    ' need to rebind to display slot ext number changes
    If (e.NewIndex = ChannelIndex) Then
      If (Me.DataGridView IsNot Nothing) AndAlso (Me.RowIndex > -1) AndAlso (Me.ColumnIndex > -1) Then
        Me.DataGridView.InvalidateCell(Me)
      End If
    End If
  End Sub
End Class
