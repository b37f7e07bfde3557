Option Strict On

''' <summary>
''' Extends DataGridView so the host can act on keys and current-cell moves before the base grid
''' does. Each is first raised as an event with a ByRef argument, which a handler can mark
''' handled or replace. Wheel scrolling becomes synthetic Up and Down keys that pass through the
''' same key hook. One shared flag drops nested edit commits and cancels.
''' </summary>
Public Class NetworkManagerDataGridView
    Inherits DataGridView

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.EditingControl Is Nothing Then
            ' Each 120-unit notch is one row step: 240 gives 2 Up moves and -120 gives 1 Down.
            ' CInt rounds 60 to 0, so nothing moves.
            Dim lines As Integer = CInt(e.Delta / 120)
            If lines > 0 Then
                For i As Integer = 1 To lines
                    ProcessDataGridViewKey(New KeyEventArgs(Keys.Up))
                Next
            Else
                For i As Integer = lines To -1
                    ProcessDataGridViewKey(New KeyEventArgs(Keys.Down))
                Next
            End If
        End If
    End Sub

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        Dim hasKeyBeenHandled As Boolean = False
        ' Also raised for the wheel's synthetic arrows. If a handler sets Handled, the method
        ' returns True and the base never sees the key.
        RaiseEvent ProcDataGridViewKey(Me, e)
        If e.Handled Then
            hasKeyBeenHandled = True
        Else
            ' With Ctrl held, keys that pass the D0 or NumPad0 bit test get no default
            ' handling and return False.
            If Control.ModifierKeys = Keys.Control AndAlso ((e.KeyCode And Keys.D0) = Keys.D0 OrElse (e.KeyCode And Keys.NumPad0) = Keys.NumPad0) Then
            Else
                hasKeyBeenHandled = MyBase.ProcessDataGridViewKey(e)
            End If
        End If
        Return hasKeyBeenHandled
    End Function

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A disposed grid lets go of its data source, so a change to the list after its window has
    ''' closed no longer reaches it.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            Me.DataSource = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Events"
    Public Event ProcDataGridViewKey(ByVal sender As Object, ByRef e As KeyEventArgs)
    Public Event ProcDialogKey(ByVal sender As Object, ByRef e As KeyEventArgs)
    Public Event PreviewSetCurrentCellAddress(ByVal sender As Object, ByRef e As DataGridViewCellEventArgs)
#End Region

#Region "Overrides"
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim e As New KeyEventArgs(keyData)
        Dim hasKeyBeenHandled As Boolean = False
        ' Only the original keyData reaches the base, so replacing e in a handler affects only
        ' the Handled check.
        RaiseEvent ProcDialogKey(Me, e)
        If e.Handled Then
            hasKeyBeenHandled = True
        Else
            If Control.ModifierKeys = Keys.Control AndAlso ((keyData And Keys.D0) = Keys.D0 OrElse (keyData And Keys.NumPad0) = Keys.NumPad0) Then
            Else
                hasKeyBeenHandled = MyBase.ProcessDialogKey(keyData)
            End If
        End If
        Return hasKeyBeenHandled
    End Function

    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        Dim e As New DataGridViewCellEventArgs(columnIndex, rowIndex)
        ' These index properties are read-only, so a handler redirects the move by assigning a
        ' new instance to the ByRef argument.
        RaiseEvent PreviewSetCurrentCellAddress(Me, e)
        Return MyBase.SetCurrentCellAddressCore(e.ColumnIndex, e.RowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function
#End Region

#Region "Fixes"
    ''' <summary>
    ''' True only while a base EndEdit or CancelEdit runs, so a nested call returns at once.
    ''' Because these members use Shadows, calls through a DataGridView-typed reference skip
    ''' this guard.
    ''' </summary>
    Private leaveEditModeInProgress As Boolean = False
    Public Shadows Sub EndEdit()
        If Not leaveEditModeInProgress Then
            leaveEditModeInProgress = True
            Try
                MyBase.EndEdit()
            Finally
                leaveEditModeInProgress = False
            End Try
        End If
    End Sub
    Public Shadows Sub CancelEdit()
        If Not leaveEditModeInProgress Then
            leaveEditModeInProgress = True
            Try
                MyBase.CancelEdit()
            Finally
                leaveEditModeInProgress = False
            End Try
        End If
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>
    ''' x is the column index and y the row.
    ''' </summary>
    Public Function IsCellEditable(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim editable As Boolean = False
        If IsCellSelectable(x, y) AndAlso Not Me(x, y).EditType Is Nothing Then
            editable = True
        End If
        Return editable
    End Function

    Public Function IsCurrentCellEditable() As Boolean
        ' With no current cell, CurrentCellAddress is (-1, -1), so a current cell must be set
        ' first.
        Return IsCellEditable(CurrentCellAddress.X, CurrentCellAddress.Y)
    End Function

    Public Function IsCellSelectable(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim selectable As Boolean = False
        If Not Me(x, y).ReadOnly AndAlso Me(x, y).Visible Then
            selectable = True
        End If
        Return selectable
    End Function

    Public Function IsCurrentCellSelectable() As Boolean
        Return IsCellSelectable(CurrentCellAddress.X, CurrentCellAddress.Y)
    End Function
#End Region

End Class
