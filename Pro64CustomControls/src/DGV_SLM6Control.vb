Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridView

''' <summary>
''' A TextBox subclass that DGV_SLM6Cell keeps as a hidden, off-screen control. Its color,
''' device-mode and change-flag fields are plain storage that the cell's paint code does not
''' read.
''' </summary>
Public Class DGV_SLM6Control
    Inherits TextBox

#Region "FIELDS"

    ' backing store for data grid view
    Private dataGridView As DataGridView

    ' Is the editing control in a changed state
    Private myValueChanged As Boolean
    Private rowIndex As Integer
    ''' <summary>
    ''' These are backing fields for the two properties below. They are independent of the
    ''' copies held by DGV_SLM6Cell.
    ''' </summary>
    Private myMeterBoxColor As System.Drawing.Color
    Private myDeviceIs6416m As Boolean

#End Region

#Region "METHODS"

#Region "SendMessage - PUBLIC"

    ''' <summary>
    ''' Declares the Win32 SendMessage from user32, which passes a raw message to a window
    ''' handle and returns its result. The numeric editor uses the same declaration.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("USER32.DLL", CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

#End Region
#Region "M - Constructor"
    ''' <summary>
    ''' Create a new instance of the meter control element
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' With TabStop off, tabbing skips this control while it is parented to the grid.
        Me.TabStop = False

    End Sub

#End Region

#Region "M - NotifyDataGridViewofValueChanged"
    ''' <summary>
    ''' Mark the control as changed.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NotifyDataGridViewOfValueChange()
        ' only do this if the value changed to have true
        If Not myValueChanged Then
            ' any notification means information changed
            myValueChanged = True
        End If
    End Sub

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
            myDeviceIs6416m = value
        End Set
    End Property

#End Region

#End Region

End Class
