Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports Pro64AnetNim.DataInterface.NetworkManager


''' <summary>
''' Device detail window for input devices. It reuses the shared pod form base and only fixes which
''' sections are editable and what gets printed.
''' </summary>
Public Class InputDevicePodChildForm
    Inherits DevicePodChildFormCommon

    Public Sub New(ByVal deviceDataSource As NMIDevice)
        ' The base constructor receives the data source plus a newly created overview control, so
        ' each form instance gets its own overview control.
        MyBase.New(deviceDataSource, New CommonDeviceOverviewControl())

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ClockSourceControllable = False
        ' These flags are set after the base constructor and InitializeComponent have run, so
        ' their values are the ones that stand: clock source and outputs stay read-only, and
        ' stereo links stay editable.
        Me.StereoLinksControllable = True
        Me.OutputsControllable = False
    End Sub

    '*************************************************************************************************************
    '* DOCUMENT PRINTING
    '*************************************************************************************************************
    Protected Overrides Sub printPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim bulletPen As System.Drawing.Pen
        Dim printFont As System.Drawing.Font
        Dim yRelMargin As Single
        Dim footerPt As PointF

        ' Set up some objects that will be used with all the printing.
        bulletPen = New System.Drawing.Pen(Drawing.Color.Black, 1)
        printFont = New Font("Times New Roman", 10, FontStyle.Bold)

        ' Initialize the Print Util
        PrintUtil.prSetPrintInit(printFont, bulletPen, e)

        ' Set a page size
        PrintUtil.prSetMyMargins(70, 100, 770, 1000)
        ' Resets the relative cursor to the margin origin, so the header, then the inputs box,
        ' then the presets box are laid out from the top-left corner on every page.
        PrintUtil.prSetXYMarginRel(0.0, 0.0)

        '=========================================================================
        ' Print the document title.
        PrintUtil.prDeviceDetailHeader()

        ' Current vertical position on page.
        yRelMargin = PrintUtil.prGetYMarginRel()

        ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' Print Inputs Box
        Me.DeviceInputsCtrl.PrintInputsData()

        ' Print Presets Box
        Me.DevicePresetsCtrl.PrintPresetData()

        ' Print the footer
        footerPt.X = 70
        footerPt.Y = 1000
        ' The footer point is fixed at X 70, Y 1000, the same numbers given as the first and last
        ' margin values above.
        PrintUtil.prDeviceDetailFooter(footerPt)

        bulletPen.Dispose()
        printFont.Dispose()

    End Sub
End Class
