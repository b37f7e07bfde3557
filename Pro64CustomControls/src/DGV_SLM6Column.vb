''' <summary>
''' A read-only grid column whose cells are DGV_SLM6Cell meters. Both properties are stored on
''' the cell template. MeterBoxColor therefore affects only rows created later, while
''' DeviceIs6416m is also written into every row that already exists.
''' </summary>
Public Class DGV_SLM6Column
    Inherits DataGridViewColumn

#Region "CONSTRUCTOR"

    ''' <summary>
    ''' Constructor for custom column object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' The template must stay a DGV_SLM6Cell because SLM6CellTemplate casts to that type.
        ' If another cell type is assigned, both properties throw on the cast.
        Me.CellTemplate = New DGV_SLM6Cell()
        ' setting the column to be read only blocks the
        ' current cell from being able to be dropped down
        ' and added to.
        Me.ReadOnly = True
    End Sub

#End Region

#Region "PROPERTIES"

#Region "MeterBoxColor"

    ''' <summary>
    ''' Color to the meter box value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MeterBoxColor() As System.Drawing.Color
        Get
            ' retrieve the color from the cell template
            Return Me.SLM6CellTemplate.MeterBoxColor
        End Get
        Set(ByVal value As System.Drawing.Color)

            ' Store the color as the column's cell template
            ' property; this will be the template for all new cells in the
            ' column
            Me.SLM6CellTemplate.MeterBoxColor = value

        End Set

    End Property

#End Region

#Region "DeviceIs6416m"

    ''' <summary>
    ''' Is the device associated with this cell control a 6416M
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceIs6416m() As Boolean

        Get
            ' setting the 6416m value goes through the backend
            ' to assign a value to all the cells in the column.  
            ' This just retrieves the value from the cell template.
            Return Me.SLM6CellTemplate.DeviceIs6416m
        End Get

        Set(ByVal value As Boolean)

            ' setting the 6416m valuer of the cell control goes through
            ' some pain to make sure all the cells in the column
            ' get the value set.

            ' Store the indicator value as the column's cell template
            ' property; this will be the template for all new cells in the
            ' column
            Me.SLM6CellTemplate.DeviceIs6416m = value

            ' Before the column is added to a grid there are no rows to update, so only the
            ' template changes.
            If Me.DataGridView Is Nothing Then
                Exit Property
            End If

            Dim dataGridViewRows As System.Windows.Forms.DataGridViewRowCollection = Me.DataGridView.Rows
            Dim rowCount As Integer = dataGridViewRows.Count
            Dim dataGridViewCell As DGV_SLM6Cell
            Dim dataGridViewRow As DataGridViewRow

            For rowIndex As Integer = 0 To rowCount - 1
                ' SharedRow does not unshare the row. A cell changed through a shared row
                ' therefore changes for every row that shares it.
                dataGridViewRow = dataGridViewRows.SharedRow(rowIndex)

                ' The cast throws if the cell at this column index is of another type. A
                ' missing cell passes the Nothing test below.
                dataGridViewCell = CType(dataGridViewRow.Cells(Me.Index), DGV_SLM6Cell)

                If Not dataGridViewCell Is Nothing Then
                    ' The column is invalidated after the loop, so visible cells repaint
                    ' in the new mode.
                    dataGridViewCell.DeviceIs6416m = value
                End If

            Next rowIndex

            Me.DataGridView.InvalidateColumn(Me.Index)

        End Set

    End Property

#End Region

#End Region

#Region "PRIVATE PROPERTIES"


#Region "SLM6CellTemplate property - PRIVATE"

    ''' <summary>
    ''' Cell template property
    ''' </summary>
    ''' <value>The cell template object</value>
    ''' <returns>DGV_SLM6Cell</returns>
    ''' <remarks></remarks>
    Private ReadOnly Property SLM6CellTemplate() As DGV_SLM6Cell
        Get
            ' A direct cast, so this throws if CellTemplate has been replaced with another
            ' cell type.
            Return CType(Me.CellTemplate, DGV_SLM6Cell)
        End Get
    End Property

#End Region


#End Region


End Class
