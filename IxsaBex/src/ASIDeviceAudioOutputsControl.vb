''' <summary>
''' Outputs grid of the ASI window, which shows the device's output channels in two panels side by
''' side. The control parented to the first ASI output panel shows the first half of the channels,
''' the one on the second panel the rest. ASI outputs have no gain setting, so that column is
''' hidden.
''' </summary>
Public Class ASIDeviceAudioOutputsControl
    Inherits DeviceAudioOutputsControl

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.channelGainColumn.Visible = False
    End Sub

    ''' <summary>
    ''' Picks this panel's half of the output channels and names the range in the table title,
    ''' e.g. channels 33-64 on the second panel of a 64-channel device.
    ''' </summary>
    Protected Overrides Sub SetChannelRange()
        Dim halfChanCt As Integer = deviceForm.NimDevice.AudioOutChans.Count \ 2

        If Me.Parent Is deviceForm.DevicePanelList(DevicePodChildForm.DevicePanelId.PANEL_ASIOUTPUT2) Then
            firstChanIndex = halfChanCt
            chanRowCt = deviceForm.NimDevice.AudioOutChans.Count - halfChanCt
        Else
            firstChanIndex = 0
            chanRowCt = halfChanCt
        End If

        Me.outputsTableLabel.Text = "Outputs from Network " & (firstChanIndex + 1).ToString & "-" & (firstChanIndex + chanRowCt).ToString
    End Sub

    ''' <summary>
    ''' Prints the whole device, so the window calls it on one of its two controls only: the
    ''' ASI slot reference text, then the first half of the outputs on the left and the second
    ''' half on the right.
    ''' </summary>
    Public Overrides Sub PrintOutputsData(ByVal besideInputs As Boolean)
        Dim chanCt As Integer = deviceForm.NimDevice.AudioOutChans.Count
        Dim halfChanCt As Integer = chanCt \ 2
        Dim startPoint As PointF

        PrintUtil.prSetPen(New System.Drawing.Pen(Color.Black, 1))

        startPoint.X = 80
        startPoint.Y = (100 + PrintUtil.prGetYMarginRel() + 30)
        PrintUtil.prASIRefInfo(startPoint)

        startPoint.Y = (100 + PrintUtil.prGetYMarginRel() + 10)
        PrintUtil.prASIOutputsFromNetwork(startPoint, 0, halfChanCt)
        startPoint.X = 420
        PrintUtil.prASIOutputsFromNetwork(startPoint, halfChanCt, chanCt - halfChanCt)
    End Sub
End Class
