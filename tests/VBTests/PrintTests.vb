Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Printing and print preview through the shared print service, whose dialogs run on its own
''' thread: the tests find the dialog there, read it and close it on that thread. Printing and
''' preview both need an installed printer (any queue; a CUPS queue to file:/dev/null serves).
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' Waits for the service's dialog, closes it and waits for the service to be free again. For a
    ''' preview it returns, page by page, whether something was drawn on the page.
    ''' </summary>
    Private Shared Function CloseServiceDialog(ByVal match As Func(Of Form, Boolean)) As Boolean()
        Dim dialog As Form = Nothing
        Dim pages As Printing.PreviewPageInfo() = Nothing
        Dim inked As Boolean() = Nothing
        Assert.False(Main().myPrintService.Available)
        Assert.True(Settle(Function()
                               dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                               If TypeOf dialog Is PrintPreviewDialog Then
                                   ' The preview control keeps the pages it rendered in a private field.
                                   pages = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                 GetValue(CType(dialog, PrintPreviewDialog).PrintPreviewControl), Printing.PreviewPageInfo())
                                   If pages Is Nothing Then Return False
                                   inked = pages.Select(AddressOf PrintTests.Inked).ToArray()
                                   Return True
                               End If
                               Return dialog IsNot Nothing
                           End Function))
        dialog.Invoke(New MethodInvoker(AddressOf dialog.Close))
        ' The print thread hands its completion back to this thread's dispatcher.
        Assert.True(Settle(Function() Main().myPrintService.Available))
        Return inked
    End Function

    Private Shared Function Main() As IxsaBexMDIParent
        Return IxsaBex.My.MyProject.Forms.IxsaBexMDIParent
    End Function

    ''' <summary>The running program with the demo project open (by the first test that needs it).</summary>
    Private Shared Function Demo() As NetworkOverview1ChildForm
        If Launch().NMI.DeviceList.Count <> 9 Then Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Dim overview As NetworkOverview1ChildForm = IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm
        overview.Show()
        Return overview
    End Function

    ''' <summary>
    ''' True when the page has dark pixels, i.e. something was drawn on it.
    ''' </summary>
    Private Shared Function Inked(ByVal page As Printing.PreviewPageInfo) As Boolean
        Dim bmp As New Bitmap(page.Image)
        For y As Integer = 0 To bmp.Height - 1 Step 4
            For x As Integer = 0 To bmp.Width - 1 Step 2
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub NetworkOverviewPreviewBuildsItsPage()
        Dim overview As NetworkOverview1ChildForm = Demo()
        overview.NetworkOverviewPrintPreviewToolStripMenuItem.PerformClick()
        ' One job at a time: a second request while the preview is open is refused.
        Assert.False(Main().myPrintService.PrintDocument(overview))
        Assert.Equal({True}, CloseServiceDialog(Function(f) TypeOf f Is PrintPreviewDialog))
    End Sub

    <Theory>
    <InlineData("6416i")>
    <InlineData("MH10")>
    <InlineData("RCI")>
    Public Sub DeviceReportPreviewBuildsItsPages(ByVal type As String)
        Demo()
        Dim dev As NMIDevice = Main().NMI.DeviceList.Cast(Of NMIDevice)().First(Function(d) d.TypeDescription = type)
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(Main().NMI, dev)
        Dim form As Form = Main().ActiveMdiChild
        Select Case type
            Case "MH10" : CType(form, MH10DevicePodChildForm).MH10PrintPreviewToolStripMenuItem.PerformClick()
            Case "RCI" : CType(form, RCIDeviceChildForm).RCIPrintPreviewToolStripMenuItem.PerformClick()
            Case Else : FindMenu(form).File_PrintPreview_ToolStripMenuItem.PerformClick()
        End Select
        Dim inked As Boolean() = CloseServiceDialog(Function(f) TypeOf f Is PrintPreviewDialog)
        Assert.NotEmpty(inked)
        Assert.DoesNotContain(False, inked)
        form.Close()
    End Sub

    <Fact>
    Public Sub FirmwareListPrintOffersThePrintDialog()
        Demo()
        Dim fw As FirmwareUpdateChildForm = IxsaBex.My.MyProject.Forms.FirmwareUpdateChildForm
        fw.Show()
        fw.firmwareUpdatePrintToolStripMenuItem.PerformClick()
        CloseServiceDialog(Function(f) f.Text = "Print")
        fw.Close()
    End Sub

    Private Shared Function FindMenu(ByVal c As Control) As DeviceMenuControl
        If TypeOf c Is DeviceMenuControl Then Return CType(c, DeviceMenuControl)
        Return c.Controls.Cast(Of Control)().Select(AddressOf FindMenu).FirstOrDefault(Function(m) m IsNot Nothing)
    End Function

End Class
