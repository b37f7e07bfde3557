Imports System.Globalization
Imports System.Text

Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel

''' <summary>
''' Represents a column of the DataGridView containing DGV_AudioOutSlotSelectionComboBoxCells as its CellTemplate.
''' </summary>
''' 
Public Class DGV_AudioOutSlotSelectionComboBoxColumn
    Inherits DataGridViewColumn
    Implements IDeviceResources

    'Network resource manager for this channel
    Private _resources As DeviceResources

    ''' <summary>
    ''' Setting this pushes the same DeviceResources into the cell template only. Cells already in
    ''' the grid keep their own value, and rows created afterwards get it because the cell's Clone
    ''' copies DeviceResources from the template.
    ''' </summary>
    Public Property DeviceResources() As DeviceResources Implements IDeviceResources.DeviceResources
        Get
            Return _resources
        End Get

        Set(ByVal value As DeviceResources)
            _resources = value
            ' A template of any other type ends up as Nothing here (the CellTemplate setter only
            ' admits Nothing or this cell type), and then only the column keeps the value.
            Dim template As DGV_AudioOutSlotSelectionComboBoxCell = CellTemplate
            If template IsNot Nothing Then
                template.DeviceResources = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Initializes a new instance of the DGV_AudioOutSlotSelectionComboBoxColumn class.
    ''' </summary>
    ''' 
    Public Sub New()
        ' Every row this column creates is cloned from this template cell.
        MyBase.New(New DGV_AudioOutSlotSelectionComboBoxCell())
    End Sub

    ''' <summary>
    ''' Gets or sets the cell template that is used as a model from which to create new cells.
    ''' </summary>
    ''' 
    <Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal Value As DataGridViewCell)
            ' Nothing is accepted and clears the template. Any other value must be a
            ' DGV_AudioOutSlotSelectionComboBoxCell or derive from it.
            If (Value IsNot Nothing) And Not TypeOf Value Is DGV_AudioOutSlotSelectionComboBoxCell Then
                Throw New InvalidCastException( _
                                "Value provided for CellTemplate must be of type " & _
                                "DataGridViewNumericUpDownElements.DataGridViewNumericUpDownCell or derive from it.")
            End If
            MyBase.CellTemplate = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a standard textbox column string representation.
    ''' </summary>
    Public Overrides Function ToString() As String
        ' For a column named Out at index 3 this gives "AudioOutSlotSelectionComboBoxColumn {
        ' Name=Out, Index=3 }".
        Dim sb As StringBuilder = New StringBuilder(100)
        sb.Append("AudioOutSlotSelectionComboBoxColumn { Name=")
        sb.Append(Name)
        sb.Append(", Index=")
        sb.Append(Index.ToString(CultureInfo.CurrentCulture))
        sb.Append(" }")
        Return sb.ToString()
    End Function
End Class
