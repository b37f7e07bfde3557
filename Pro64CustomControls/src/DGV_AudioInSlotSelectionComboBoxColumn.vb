''' <summary>
''' Represents a column of the DataGridView containing DGV_AudioInSlotSelectionComboBoxCells as its
''' CellTemplate.
''' </summary>
Public Class DGV_AudioInSlotSelectionComboBoxColumn
    Inherits DataGridViewColumn
    Implements IDeviceResources

    'Network resource manager for this channel
    Private _resources As DeviceResources

    ''' <summary>
    ''' Setting this pushes the same DeviceResources into the cell template only; rows created
    ''' afterwards get it because the cell's Clone copies it from the template.
    ''' </summary>
    Public Property Resources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get
        Set(ByVal value As DeviceResources)
            _resources = value
            Dim template As DGV_AudioInSlotSelectionComboBoxCell = TryCast(CellTemplate, DGV_AudioInSlotSelectionComboBoxCell)
            If template IsNot Nothing Then
                template.DeviceResources = value
            End If
        End Set
    End Property

    Public Sub New()
        ' Every row this column creates is cloned from this template cell.
        MyBase.New(New DGV_AudioInSlotSelectionComboBoxCell())
    End Sub

End Class
