Public Class DIODevicePodChildForm
    Inherits DevicePodChildFormCommon

#Region " Constructor "

    Public Sub New(ByVal deviceDataSource As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)
        MyBase.New(deviceDataSource, New CommonDeviceOverviewControl)
        InitializeComponent()
        ClockSourceControllable = True
        StereoLinksControllable = True
        OutputsControllable = True
    End Sub

#End Region

    ''' <summary>
    ''' The page is laid out inside fixed margins. The inputs, outputs and presets sections print in
    ''' that order between a header and a footer.
    ''' </summary>
    Protected Overrides Sub printPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim mypen As New Pen(Color.Black, 1)
        Dim myPoint As PointF
        Dim myFont As Font = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim yPos As Single

        prSetPrintInit(myFont, mypen, e)
        prSetMyMargins(70, 100, 770, 1000)
        prSetXYMarginRel(0, 0)

        prDeviceDetailHeader()

        ' Save the vertical position after the header. The outputs section then starts at the same
        ' height as the inputs rather than below them.
        yPos = prGetYMarginRel()
        DeviceInputsCtrl.PrintInputsData()
        prSetYMarginRel(yPos)

        DeviceOutputsCtrl.PrintOutputsData(True)
        DevicePresetsCtrl.PrintPresetData()

        ' The footer point reuses the first and last values passed to prSetMyMargins (70 and
        ' 1000).
        myPoint.X = 70
        myPoint.Y = 1000

        prDeviceDetailFooter(myPoint)

        myFont.Dispose()
        mypen.Dispose()

    End Sub
End Class
