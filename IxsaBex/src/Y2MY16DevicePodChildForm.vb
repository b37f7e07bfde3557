Imports System
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' Detail window whose constructor and page layout match Y2MY08DevicePodChildForm line for line, so
''' an edit to one form's layout has no effect on the other.
''' </summary>
Public Class Y2MY16DevicePodChildForm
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

        ' PrintUtil is given the page event args, pen and font first, before margins, header or
        ' any section is printed.
        Call PrintUtil.prSetPrintInit(myFont, myPen, e)
        Call PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        Call PrintUtil.prSetXYMarginRel(0, 0)
        Call PrintUtil.prDeviceDetailHeader()
        yMargin = PrintUtil.prGetYMarginRel

        ' Print sections of Overview -- similar to how print set up for other device forms.
        Call Me.DeviceInputsCtrl.PrintInputsData()
        ' Rewinds Y to the value taken just after the header, so outputs begin level with the
        ' inputs; presets then follow the outputs with no reset.
        Call PrintUtil.prSetYMarginRel(yMargin)
        Call Me.DeviceOutputsCtrl.PrintOutputsData(True)
        Call Me.DevicePresetsCtrl.PrintPresetData()

        ' Fixed footer spot: x 70 and y 1000 equal the left and last values given to
        ' prSetMyMargins above.
        Dim myPt As New PointF(70, 1000)
        Call PrintUtil.prDeviceDetailFooter(myPt)
        myFont.Dispose()
        myPen.Dispose()
    End Sub
End Class
