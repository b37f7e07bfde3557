Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Device detail window for the mic pre. It uses the common pod layout; the mic preamp settings
''' are edited in the inputs grid, which widens itself for a device with mic inputs.
''' </summary>
Public Class MicPreDevicePodChildForm
    Inherits DevicePodChildFormCommon

    Public Sub New(ByVal deviceDataSource As NMIDevice)
        MyBase.New(deviceDataSource, New CommonDeviceOverviewControl())

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The mic pre sends its inputs into the network and has no outputs or clock source to set.
        Me.ClockSourceControllable = False
        Me.StereoLinksControllable = True
        Me.OutputsControllable = False
    End Sub

    '*************************************************************************************************************
    '* DOCUMENT PRINTING
    '*************************************************************************************************************
    Protected Overrides Sub printPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim footerPt As PointF
        Dim printFont As New Font("Times New Roman", 10, FontStyle.Bold)
        Dim bulletPen As New System.Drawing.Pen(Drawing.Color.Black, 1)

        ' Initialize the Print Util and the page size, with the cursor at the margin origin.
        PrintUtil.prSetPrintInit(printFont, bulletPen, e)
        PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        PrintUtil.prSetXYMarginRel(0.0, 0.0)

        ' Title, then the input channel settings, then the presets.
        PrintUtil.prDeviceDetailHeader()
        Me.DeviceInputsCtrl.PrintInputsData()
        Me.DevicePresetsCtrl.PrintPresetData()

        ' Print the footer
        footerPt.X = 70
        footerPt.Y = 1000
        PrintUtil.prDeviceDetailFooter(footerPt)
        bulletPen.Dispose()
        printFont.Dispose()
    End Sub
End Class
