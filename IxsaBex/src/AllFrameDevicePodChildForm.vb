Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports Pro64AnetNim.DataInterface.NetworkManager

Partial Public Class AllFrameDevicePodChildForm

    ''' <summary>
    ''' Process the passed print event and fill in the formatted print data.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub printPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        ' guts is Static, so it survives between printPage calls. The first page prints inputs (1)
        ' and the second prints outputs (0). It is then reset to 1 for the next job.
        Static guts As Integer = 1

        ' ----------------------------------------------------
        '   setup multiply used data items
        ' ----------------------------------------------------
        e.HasMorePages = True

        ' The pen and font are created for each page and disposed at the end, after PrintUtil has
        ' drawn with them.
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)

        Dim sectionYmin As Single

        Dim bodyFont As New Font("Times New Roman", 10, System.Drawing.FontStyle.Bold)

        Dim endofPageXY As PointF

        ' -------------------------------------------
        '  set up first object in the print stream.
        '  push remaining objects down the list.
        ' --------------------------------------------
        PrintUtil.prSetPrintInit(bodyFont, myPen, e)

        ' -------------------------------------------------
        '  Set the base margins and set the starting print
        '  cursor location
        ' -------------------------------------------------
        PrintUtil.prSetMyMargins(70, _
                                 100, _
                                 770, _
                                 1000)
        ' The header starts at the top-left corner of the margins set just above.
        PrintUtil.prSetXYMarginRel(0, 0)
        PrintUtil.prDeviceDetailHeader()

        ' -------------------------------------------------
        '   get the x/y cursor location after the device 
        '   config data has been generated.
        ' -------------------------------------------------
        sectionYmin = PrintUtil.prGetYMarginRel()


        ' -------------------------------------------------------
        '   call the device form controls to contribute
        '   to the print stream
        ' --------------------------------------------------------
        Select Case guts

            Case 1 ' For the Input print part
                DeviceInputsCtrl.PrintInputsData()

            Case 0 ' For the Output print part
                DeviceOutputsCtrl.PrintOutputsData(False)

        End Select

        ' Presets are printed on both pages, after the inputs on the first and after the outputs
        ' on the second.
        DevicePresetsCtrl.PrintPresetData()

        ' -------------------------------------------------
        '   Print a footer on the bottom of the form.
        ' -------------------------------------------------
        endofPageXY.X = 70
        ' The footer is placed at the left margin, 70, and on the bottom margin, 1000, as passed
        ' to prSetMyMargins.
        endofPageXY.Y = 1000
        PrintUtil.prDeviceDetailFooter(endofPageXY)

        ' -------------------------------------------------
        '   dispose of objects used by the print stream.
        ' -------------------------------------------------
        bodyFont.Dispose()
        myPen.Dispose()

        ' -----------------------------------------
        '   Set up any more loops with loop count
        ' -----------------------------------------
        If guts > 0 Then
            guts -= 1
        Else
            ' Only the outputs page ends the job. Resetting guts here makes the next print job
            ' start again with inputs.
            e.HasMorePages = False
            guts = 1
        End If

    End Sub

    ' *****************************************************************************************************************
    '
    '                                     AllFrameDevicePodChildForm()
    '
    ' *****************************************************************************************************************
    Public Sub New(ByVal deviceDataSource As NMIDevice)

        ' The base class receives a new AllFrameDeviceOverviewControl as this device's overview
        ' panel.
        MyBase.New(deviceDataSource, New AllFrameDeviceOverviewControl())

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set after InitializeComponent, so clock source, stereo link and output controls are
        ' enabled for every device shown by this form.
        Me.ClockSourceControllable = True
        Me.StereoLinksControllable = True
        Me.OutputsControllable = True

    End Sub

End Class
