Imports System
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' Detail window for one device, built on the shared pod form with a CommonDeviceOverviewControl as
''' its overview and its own page layout for printing.
''' </summary>
Public Class Y2MY08DevicePodChildForm
    Inherits DevicePodChildFormCommon

    Public Sub New(ByVal deviceDataSource As NMIDevice)
        MyBase.New(deviceDataSource, New CommonDeviceOverviewControl)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ClockSourceControllable = False
        Me.StereoLinksControllable = False
        Me.OutputsControllable = False
    End Sub


    ' **************************************************************************************
    '  The PrintDocument print page event handler to specify what to print and formatting
    ' **************************************************************************************
    Protected Overrides Sub printPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim yMargin As Single
        Dim myPen As New Pen(Color.Black, 1)
        Dim myFont As New Font("Times New Roman", 10, FontStyle.Bold)

        ' Runs first so PrintUtil holds this page's event args, pen and font before any margin,
        ' header or section is printed.
        Call PrintUtil.prSetPrintInit(myFont, myPen, e)
        Call PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        Call PrintUtil.prSetXYMarginRel(0, 0)
        Call PrintUtil.prDeviceDetailHeader()
        ' Saves the Y position reached after the header; it is restored before the outputs, so
        ' they start at the same height as the inputs instead of below them.
        yMargin = PrintUtil.prGetYMarginRel

        ' Print sections of Overview -- similar to how print set up for other device forms.
        Call Me.DeviceInputsCtrl.PrintInputsData()
        Call PrintUtil.prSetYMarginRel(yMargin)
        Call Me.DeviceOutputsCtrl.PrintOutputsData(True)
        Call Me.DevicePresetsCtrl.PrintPresetData()

        ' The footer point reuses the 70 and 1000 passed to prSetMyMargins, so a margin change
        ' needs the same change here.
        Dim myPt As New PointF(70, 1000)
        Call PrintUtil.prDeviceDetailFooter(myPt)
        myPen.Dispose()
        myFont.Dispose()
    End Sub
End Class
