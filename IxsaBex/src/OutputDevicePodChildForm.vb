Imports System.Drawing.Printing
''' <summary>
''' Shows and prints the details of an output device, building on the shared device pod form with a
''' common overview control. Printing runs in a fixed order: header, output data, device presets,
''' then a footer at the page's bottom-left margin.
''' </summary>
Public Class OutputDevicePodChildForm
    Inherits IxsaBex.DevicePodChildFormCommon

    Public Sub New(ByVal deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        MyBase.New(deviceDataSource, New CommonDeviceOverviewControl)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ClockSourceControllable = False
        StereoLinksControllable = False
        OutputsControllable = True

    End Sub


    Protected Overrides Sub printPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim curY As Single
        Dim hdrPen As New Pen(Color.Black, 1)
        Dim curXY As PointF
        Dim hdrFont As New Font("Times New Roman", 10, FontStyle.Bold)

        Call prSetPrintInit(hdrFont, hdrPen, e)
        ' The footer below is placed at the left and bottom values given here, X 70 and Y 1000.
        Call prSetMyMargins(70, 100, 770, 1000)

        ' prSetMyMargins set YMArginRel to 0. prDeviceDetialHeader just keeps adding to YMarginRel
        ' So call prSetXYmarginRel after calling prSetMyMargins to reset YMarginRel to 0
        '
        Call prSetXYMarginRel(0, 0)

        ' print the header
        Call prDeviceDetailHeader()

        ' Set Y the YMarginRel (in ASF terms) to where we left off.
        curY = prGetYMarginRel()

        '  print outputs
        '
        Call DeviceOutputsCtrl.PrintOutputsData(False)

        ' Print Device presets
        ' returns to same starting Y margin given when PrintPresetData() called.
        Call DevicePresetsCtrl.PrintPresetData()

        curXY.X = 70
        curXY.Y = 1000
        Call prDeviceDetailFooter(curXY)
        hdrPen.Dispose()
        hdrFont.Dispose()

    End Sub

End Class
