Imports System.Drawing.Printing

Public Class ASIDevicePodChildForm
    Inherits DevicePodChildFormASI

    Sub New(deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        ' The base form receives a new ASIDeviceOverviewControl as this device type's overview
        ' panel, along with the device data source.
        MyBase.New(deviceDataSource, New ASIDeviceOverviewControl)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Audio
        Me.ClockSourceControllable = False
        Me.StereoLinksControllable = False
        Me.OutputsControllable = False
    End Sub

    ''' <summary>
    ''' Print setup must run before the margins are set, and the margins before the header, because
    ''' each pr call works on the print state the previous one left.
    ''' </summary>
    Protected Overrides Sub printPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) 'Event handler for printing a page
        'Make the font and drawing utilities from the sender and pass them to PrintUtil
        Dim myPen As New Pen(Drawing.Color.Black, 1)
        Dim myFont As New Drawing.Font("Times New Roman", 10, FontStyle.Bold)
        Dim locOffset As New PointF
        prSetPrintInit(myFont, myPen, e)
        prSetMyMargins(70, 100, 770, 1000)

        'Reset the margins to the default
        prSetXYMarginRel(0, 0)
        'Print the header
        prDeviceDetailHeader()

        'Store the current y offset
        Dim locYOffset As Single = prGetYMarginRel()

        'Print the device detail page
        Me.DeviceOutputsCtrl_ASI1.PrintOutputsData(False)
        Me.DevicePresetsCtrl.PrintPresetData()

        'Print the footer
        locOffset.X = 70
        ' The footer goes at an absolute point (x 70, y 1000), the left and bottom margin values
        ' set above, not below the last printed content.
        locOffset.Y = 1000
        prDeviceDetailFooter(locOffset)
        myFont.Dispose()
        myPen.Dispose()
    End Sub

End Class
