Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Security.Permissions
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Column whose every cell is built from a DGV_LEDBoxCell template. The colour properties below
''' read and write only that template, so a change reaches cells the grid creates from it
''' afterwards. Cells already in rows keep the colours copied into them by Clone.
''' </summary>
Public Class DGV_LEDBoxColumn
    Inherits DataGridViewColumn

    Public Sub New()
        ' The template passed here is what CheckBoxCellTemplate casts, so the colour properties
        ' work straight after construction.
        MyBase.New(New DGV_LEDBoxCell())
    End Sub

    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' CType yields Nothing for a Nothing value and raises InvalidCastException for a cell
            ' of any other type, so only a DGV_LEDBoxCell or Nothing reaches the base setter.
            Dim checkBoxCell As DGV_LEDBoxCell = CType(value, DGV_LEDBoxCell)
            If Not value Is Nothing And checkBoxCell Is Nothing Then
                Throw New InvalidCastException("Value provided for CellTemplate must be of type " & _
                    "DataGridViewCheckBoxElements.DataGridViewCheckBoxCell or derive from it.")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property


    ''#############################################################################################
    ''### DGV LED Box Cell Customization Property Accessors

    Public Property LEDOnColor() As Color
        Get
            Return Me.CheckBoxCellTemplate.LEDOnColor
        End Get
        Set(ByVal value As Color)
            Me.CheckBoxCellTemplate.LEDOnColor = value
        End Set
    End Property

    Public Property LEDOffColor() As Color
        Get
            Return Me.CheckBoxCellTemplate.LEDOffColor
        End Get
        Set(ByVal value As Color)
            Me.CheckBoxCellTemplate.LEDOffColor = value
        End Set
    End Property

    Public Property LEDDisabledColor() As Color
        Get
            Return Me.CheckBoxCellTemplate.LEDDisabledColor
        End Get
        Set(ByVal value As Color)
            Me.CheckBoxCellTemplate.LEDDisabledColor = value
        End Set
    End Property

    Public Property LEDEnabledBorderColor() As Color
        Get
            Return Me.CheckBoxCellTemplate.LEDEnabledBorderColor
        End Get
        Set(ByVal value As Color)
            Me.CheckBoxCellTemplate.LEDEnabledBorderColor = value
        End Set
    End Property

    Public Property LEDDisabledBorderColor() As Color
        Get
            Return Me.CheckBoxCellTemplate.LEDDisabledBorderColor
        End Get
        Set(ByVal value As Color)
            Me.CheckBoxCellTemplate.LEDDisabledBorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the Enabled flag of this column's cell in the given row. Out-of-range rows, and a
    ''' column not yet in a grid, are ignored. Nothing here repaints, so the new colours appear on
    ''' the next paint of that cell.
    ''' </summary>
    Public Sub SetEnabled(ByVal row As Integer, ByVal value As Boolean)
        If DataGridView Is Nothing Then
            Return
        End If

        Dim dataGridViewRows As DataGridViewRowCollection = DataGridView.Rows
        Dim rowCount As Integer = dataGridViewRows.Count

        ' Exit if the row is not an available index.
        If row < 0 OrElse row >= rowCount Then
            Return
        End If

        ' The indexer unshares the row, so the flag is set on the cell instance that belongs
        ' to that row index alone.
        Dim dataGridViewRow As DataGridViewRow = dataGridViewRows(row)
        Dim dataGridViewCell As DGV_LEDBoxCell = CType(dataGridViewRow.Cells(Index), DGV_LEDBoxCell)
        If dataGridViewCell Is Nothing Then
            Return
        End If
        dataGridViewCell.Enabled = value
    End Sub

    ''' <summary>
    ''' Casts the template for the proxy properties; with the template set to Nothing, every colour
    ''' property would fail on a null reference.
    ''' </summary>
    Private ReadOnly Property CheckBoxCellTemplate() As DGV_LEDBoxCell
        Get
            Return CType(CellTemplate, DGV_LEDBoxCell)
        End Get
    End Property


    Public Overrides Function ToString() As String
        Dim sb As StringBuilder = New StringBuilder(100)

        sb.Append("DGV_LEDBoxCell { Name=")
        sb.Append(Name)
        sb.Append(", Index=")
        sb.Append(Index.ToString(CultureInfo.CurrentCulture))
        sb.Append(" }")

        Return sb.ToString()
    End Function

End Class
