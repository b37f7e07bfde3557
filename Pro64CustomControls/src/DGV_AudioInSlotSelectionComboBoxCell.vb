Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel

''' <summary>
''' Implements a cell type that displays an audio input slot selection combobox that is hosted in
''' the DataGridView control; the input twin of DGV_AudioOutSlotSelectionComboBoxCell.
''' </summary>
Public Class DGV_AudioInSlotSelectionComboBoxCell
    Inherits DataGridViewCell
    Implements IDeviceResources

    'Network resource manager for this channel
    Private _resources As DeviceResources
    Private deviceChannelIndex As Integer = INVALID_AUDIO_CHAN_VALUE

    ''' <summary>
    ''' A picker used only to render the cell's image in Paint, and the bitmap it is drawn into.
    ''' </summary>
    <ThreadStatic()> _
    Private Shared renderingBitmap As Bitmap
    <ThreadStatic()> _
    Private Shared paintingSlotSelectionComboBox As AudioInSlotSelectionComboBox

    ''' <summary>
    ''' The setter moves both event subscriptions from the old device to the new one; both handlers
    ''' only invalidate this cell.
    ''' </summary>
    Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal value As DeviceResources)
            If _resources IsNot Nothing Then
                RemoveHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
                RemoveHandler _resources.NMIDevice.AudioInChans.ListChanged, AddressOf handleInChanChange
            End If
            _resources = value
            If _resources IsNot Nothing Then
                AddHandler _resources.NMIDevice.PropertyChanged, AddressOf handleDeviceChange
                AddHandler _resources.NMIDevice.AudioInChans.ListChanged, AddressOf handleInChanChange
            End If
        End Set
    End Property

    Public Property ChannelIndex() As Integer
        Get
            Return deviceChannelIndex
        End Get
        Set(ByVal value As Integer)
            deviceChannelIndex = value
        End Set
    End Property

    Public Sub New()
        If renderingBitmap Is Nothing Then
            renderingBitmap = New Bitmap(40, 20)
        End If
        If paintingSlotSelectionComboBox Is Nothing Then
            paintingSlotSelectionComboBox = New AudioInSlotSelectionComboBox()
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(DGV_AudioInSlotSelectionComboBoxControl)
        End Get
    End Property

    Public Overrides Property ValueType() As Type
        Get
            Return If(MyBase.ValueType, GetType(String))
        End Get
        Set(ByVal value As Type)
            MyBase.ValueType = value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        ' The clone shares the same DeviceResources object and subscribes to its events as well.
        Dim cell As DGV_AudioInSlotSelectionComboBoxCell = DirectCast(MyBase.Clone(), DGV_AudioInSlotSelectionComboBoxCell)
        cell.DeviceResources = Me.DeviceResources
        Return cell
    End Function

    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Overrides Sub DetachEditingControl()
        Dim ctl As DGV_AudioInSlotSelectionComboBoxControl = DirectCast(DataGridView.EditingControl, DGV_AudioInSlotSelectionComboBoxControl)
        RemoveHandler ctl.SlotSelected, AddressOf EditingControlSlotIdChanged
        ctl.Cleanup()
        MyBase.DetachEditingControl()
        ' Mono's base leaves the editor on the grid over the cell; hidden, the cell shows its value.
        ctl.Visible = False
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim editingBox As AudioInSlotSelectionComboBox = TryCast(DataGridView.EditingControl, AudioInSlotSelectionComboBox)
        If editingBox IsNot Nothing Then
            editingBox.Visible = True
            editingBox.ChannelIndex = Me.ChannelIndex
            editingBox.DeviceResources = Me.DeviceResources
            editingBox.Text = If(initialFormattedValue, String.Empty).ToString()
            ' Picking a slot ends the edit; DetachEditingControl removes this handler again.
            AddHandler editingBox.SlotSelected, AddressOf EditingControlSlotIdChanged
        End If
    End Sub

    Public Sub EditingControlSlotIdChanged(ByVal sender As Object, ByVal e As EventArgs)
        DataGridView.EndEdit()
    End Sub

    ''' <summary>
    ''' Outside edit mode the picker is drawn into a bitmap that is copied onto the cell; while the
    ''' cell is edited the live control covers it.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, _
       ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, _
       ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        If DataGridView Is Nothing OrElse cellBounds.Width <= 0 OrElse cellBounds.Height <= 0 Then
            Return
        End If
        Dim currentCell As Point = DataGridView.CurrentCellAddress
        Dim isCurrent As Boolean = currentCell.X = ColumnIndex AndAlso currentCell.Y = rowIndex
        If isCurrent AndAlso DataGridView.IsCurrentCellInEditMode Then
            Return
        End If
        If (paintParts And DataGridViewPaintParts.ContentForeground) = 0 Then
            Return
        End If
        ' A row without a channel ("n/a") is drawn as text alone: painting it through the picker
        ' would hide and show the picker's button on every pass, and Mono repaints the grid for
        ' each such change, so a grid with such rows never stopped painting.
        If Me.ChannelIndex = INVALID_AUDIO_CHAN_VALUE Then
            Using b As New SolidBrush(If((cellState And DataGridViewElementStates.Selected) <> 0, cellStyle.SelectionBackColor, cellStyle.BackColor))
                graphics.FillRectangle(b, cellBounds)
            End Using
            TextRenderer.DrawText(graphics, If(formattedValue, String.Empty).ToString(), cellStyle.Font, cellBounds, cellStyle.ForeColor)
            Return
        End If

        If renderingBitmap.Width < cellBounds.Width OrElse renderingBitmap.Height < cellBounds.Height Then
            renderingBitmap.Dispose()
            renderingBitmap = New Bitmap(cellBounds.Width, cellBounds.Height)
        End If
        ' The picker is a child of the grid, placed above its visible area. Closing that grid's
        ' window disposes it, so another grid then gets a new one.
        If paintingSlotSelectionComboBox.IsDisposed Then paintingSlotSelectionComboBox = New AudioInSlotSelectionComboBox()
        If paintingSlotSelectionComboBox.Parent Is Nothing OrElse Not paintingSlotSelectionComboBox.Parent.Visible Then
            paintingSlotSelectionComboBox.Parent = DataGridView
        End If
        Dim backColor As Color = cellStyle.BackColor
        If (cellState And DataGridViewElementStates.Selected) <> 0 AndAlso (paintParts And DataGridViewPaintParts.SelectionBackground) <> 0 Then
            backColor = cellStyle.SelectionBackColor
        End If
        paintingSlotSelectionComboBox.DeviceResources = Me.DeviceResources
        paintingSlotSelectionComboBox.ChannelIndex = Me.ChannelIndex
        paintingSlotSelectionComboBox.ForeColor = cellStyle.ForeColor
        paintingSlotSelectionComboBox.BackColor = Color.FromArgb(255, backColor)
        paintingSlotSelectionComboBox.Font = cellStyle.Font
        paintingSlotSelectionComboBox.Size = cellBounds.Size
        paintingSlotSelectionComboBox.Location = New Point(0, -cellBounds.Height - 100)
        paintingSlotSelectionComboBox.Text = If(formattedValue, String.Empty).ToString()

        Dim bitmapBounds As New Rectangle(Point.Empty, cellBounds.Size)
        paintingSlotSelectionComboBox.DrawToBitmap(renderingBitmap, bitmapBounds)
        ' Mono's DrawToBitmap paints the control alone, so its children are drawn one by one.
        For Each child As Control In paintingSlotSelectionComboBox.Controls
            If child.Visible Then child.DrawToBitmap(renderingBitmap, child.Bounds)
        Next
        graphics.DrawImage(renderingBitmap, cellBounds, bitmapBounds, GraphicsUnit.Pixel)
        ' White grid lines as in the output cell, and a dotted frame on the current editable cell.
        graphics.DrawRectangle(Pens.White, New Rectangle(cellBounds.X - 1, cellBounds.Y - 1, cellBounds.Width, cellBounds.Height))
        If isCurrent AndAlso Not [ReadOnly] Then
            Using focusPen As New Pen(Color.Black)
                focusPen.DashStyle = Drawing2D.DashStyle.Dot
                graphics.DrawRectangle(focusPen, New Rectangle(cellBounds.X, cellBounds.Y, cellBounds.Width - 2, cellBounds.Height - 2))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Starts editing on a left click and opens the drop-down when its button was clicked.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        MyBase.OnMouseClick(e)
        If e.Button = MouseButtons.Left AndAlso Not DataGridView.CurrentCell.ReadOnly AndAlso DataGridView.EditingControl Is Nothing Then
            DataGridView.BeginEdit(True)
            Dim editingBox As AudioInSlotSelectionComboBox = TryCast(DataGridView.EditingControl, AudioInSlotSelectionComboBox)
            If editingBox IsNot Nothing AndAlso editingBox._FlyOutButton.Visible AndAlso _
               e.X > paintingSlotSelectionComboBox._FlyOutButton.Location.X Then
                editingBox.IsDropDownOpen = True
            End If
        End If
    End Sub

    Public Overrides Function KeyEntersEditMode(ByVal e As KeyEventArgs) As Boolean
        If IsKeyCodeNumeric(e.KeyCode) Then
            Return True
        End If
        Return MyBase.KeyEntersEditMode(e)
    End Function

    Private Sub handleDeviceChange(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        If e.PropertyName = "AudioInBaseSlot" Then
            invalidateOwnCell()
        End If
    End Sub

    Private Sub handleInChanChange(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        If e.NewIndex = ChannelIndex Then
            invalidateOwnCell()
        End If
    End Sub

    ''' <summary>
    ''' Template and shared cells report -1 for their row and column and are skipped.
    ''' </summary>
    Private Sub invalidateOwnCell()
        If DataGridView IsNot Nothing AndAlso RowIndex > -1 AndAlso ColumnIndex > -1 Then
            DataGridView.InvalidateCell(Me)
        End If
    End Sub

End Class
