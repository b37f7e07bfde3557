Imports System.Threading
Imports System.Drawing.Printing

Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO
Imports IxsaBex.NetworkManagerCatchHandlerUtil

''' <summary>
''' Runs one print or print-preview job at a time on a background thread, driving a
''' PrintDocument whose BeginPrint and PrintPage events go to the caller's
''' IPrintDocEventHandler. Each public entry point checks that the service is idle, stores the
''' handler, sets the operation mode and starts the thread. The device-report variants first
''' build a PrintDataDeviceReport on the calling thread, which is then exposed through
''' ActiveDevicePrintData. When the dialog closes, the worker posts printOperationComplete to
''' the dispatcher captured at construction, so the return to idle runs on the thread that
''' created the service.
''' </summary>
Public Class PrintService

    ' Print Service enumeration
    '===================
    Private Enum PrintOperation
        PRINT
        PRINT_PREVIEW
        IDLE
    End Enum

    ' Print Service class variables
    '===================
    Private dispatcher As System.Windows.Threading.Dispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher
    ''' <summary>
    ''' The state decides both whether a new job may start and which dialog the worker thread
    ''' opens. It is set before the thread starts and returns to IDLE only in
    ''' printOperationComplete. The dispatcher field above belongs to the thread that
    ''' constructed the service, and that is the thread printOperationComplete runs on.
    ''' </summary>
    Private operation As PrintOperation = PrintOperation.IDLE
    Private documentSource As IPrintDocEventHandler
    Private printThread As Thread
    ''' <summary>
    ''' Filled only by the device-report entry points, and cleared when the job completes.
    ''' </summary>
    Private activeDeviceData As PrintDataDeviceReport = Nothing

    ' Print Service class callback
    '===================
    Public Delegate Sub PrintThreadCompleteCallback()

    ''' <summary>
    ''' Reports true if the print service is available
    ''' </summary>
    Public ReadOnly Property Available() As Boolean
        Get
            ' Stays False from the moment a job is accepted until the posted completion runs,
            ' even after the dialog has closed.
            Return (operation = PrintOperation.IDLE)
        End Get
    End Property

    ''' <summary>
    ''' Retrieve the active device print data collected for the device report
    ''' </summary>
    Friend ReadOnly Property ActiveDevicePrintData() As PrintDataDeviceReport
        Get
            ' Nothing when no device report is in progress, including while a plain document
            ' job started by PrintDocument or PrintPreviewDocument is running.
            Return activeDeviceData
        End Get
    End Property

    ''' <summary>
    ''' Initializes the class and sets the operation to idle
    ''' </summary>
    Public Sub New()
        operation = PrintOperation.IDLE
    End Sub

    ''' <summary>
    ''' Prints the specified document
    ''' </summary>
    ''' <param name="docSource">IPrintDocEventHandler: Describes the document to be printed</param>
    ''' <returns>Boolean: True or False if the print operation has started</returns>
    Public Function PrintDocument(ByVal docSource As IPrintDocEventHandler) As Boolean

        Dim printStarted As Boolean = False

        ' A call made while another job is busy is rejected with False, and the current
        ' handler and thread are left untouched.
        If operation = PrintOperation.IDLE Then
            printStarted = True
            documentSource = docSource
            ' A background thread does not keep the process alive if the application exits
            ' while a dialog is open.
            printThread = New Thread(AddressOf doPrintOperation)
            printThread.IsBackground = True
            printThread.SetApartmentState(ApartmentState.STA)
            ' Must be set before Start, because doPrintOperation reads it to choose between
            ' printing and preview.
            operation = PrintOperation.PRINT

            printThread.Start()
        End If

        Return printStarted

    End Function

    ''' <summary>
    ''' sender is stored as the document handler, so it must implement IPrintDocEventHandler.
    ''' </summary>
    Public Function PrintDeviceDocument(ByVal sender As Object, ByVal NMIRef As NetworkManagerInterface, ByVal DeviceReference As NMIDevice, Optional ByVal devicePresetList As List(Of PresetListClass) = Nothing) As Boolean

        Dim printStarted As Boolean = False

        If operation = PrintOperation.IDLE Then
            printStarted = True

            ' The snapshot is taken here on the caller's thread, before the worker starts, so
            ' its page handlers can read finished data through ActiveDevicePrintData.
            activeDeviceData = New PrintDataDeviceReport(NMIRef, DeviceReference, devicePresetList)

            documentSource = sender
            printThread = New Thread(AddressOf doPrintOperation)
            printThread.IsBackground = True
            printThread.SetApartmentState(ApartmentState.STA)
            operation = PrintOperation.PRINT
            printThread.Start()
        End If

        Return printStarted

    End Function

    ''' <summary>
    ''' Opens print preview and displays the specified document
    ''' </summary>
    ''' <param name="docSource">IPrintDocEventHandler: Describes the document to be displayed</param>
    ''' <returns>Boolean: True or False if the preview operation has started</returns>
    Public Function PrintPreviewDocument(ByVal docSource As IPrintDocEventHandler) As Boolean

        Dim printStarted As Boolean = False

        If operation = PrintOperation.IDLE Then
            printStarted = True
            documentSource = docSource
            printThread = New Thread(AddressOf doPrintOperation)
            printThread.IsBackground = True
            printThread.SetApartmentState(ApartmentState.STA)

            ' The only difference from PrintDocument: the worker opens the preview dialog
            ' instead of the print dialog.
            operation = PrintOperation.PRINT_PREVIEW

            printThread.Start()
        End If

        Return printStarted

    End Function

    Public Function PrintPreviewDeviceDocument(ByVal sender As Object, ByVal NMIRef As NetworkManagerInterface, ByVal DeviceReference As NMIDevice, Optional ByVal devicePresetList As List(Of PresetListClass) = Nothing) As Boolean

        Dim printStarted As Boolean = False

        If operation = PrintOperation.IDLE Then
            printStarted = True

            activeDeviceData = New PrintDataDeviceReport(NMIRef, DeviceReference, devicePresetList)

            documentSource = sender
            printThread = New Thread(AddressOf doPrintOperation)
            printThread.IsBackground = True
            printThread.SetApartmentState(ApartmentState.STA)

            operation = PrintOperation.PRINT_PREVIEW

            printThread.Start()
        End If

        Return printStarted

    End Function

    ''' <summary>
    ''' Processes the print or preview operation and exits on completion
    ''' </summary>
    ''' <remarks>Ran from printThread</remarks>
    Private Sub doPrintOperation()

        Dim myPrintDocument As PrintDocument = New PrintDocument

        Dim printDialogClass As PrintDialog = Nothing
        Dim printPreviewClass As PrintPreviewDialog = Nothing

        Dim dlgRsltValue As DialogResult

        ' The handlers are attached for the whole job and removed after either dialog closes,
        ' so the document source receives events only during this operation.
        AddHandler myPrintDocument.BeginPrint, AddressOf documentSource.BeginPrintEventHandler
        AddHandler myPrintDocument.PrintPage, AddressOf documentSource.PrintPageEventHandler

        If operation = PrintOperation.PRINT Then

            printDialogClass = New PrintDialog

            ' StandardPrintController prints without the default progress window.
            myPrintDocument.PrintController = New StandardPrintController
            printDialogClass.AllowPrintToFile = False
            printDialogClass.Document = myPrintDocument

            ' Any result other than OK cancels the job without printing, and the service still
            ' returns to idle below.
            dlgRsltValue = printDialogClass.ShowDialog()

            If dlgRsltValue = DialogResult.OK Then

                Try
                    myPrintDocument.Print()

                Catch thisException As Exception
                    ' Errors while printing are logged and not rethrown, so the thread always
                    ' goes on to detach the handlers and post completion.
                    NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, thisException)
                End Try

            End If

        ElseIf operation = PrintOperation.PRINT_PREVIEW Then

            printPreviewClass = New PrintPreviewDialog

            ' Adjust size and position
            printPreviewClass.ClientSize = New Size(1200, 900)
            printPreviewClass.Location = New Point(100, 100)
            ' The preview opens on the first page, in a fixed 1200 x 900 window that stays on
            ' top and shows in the taskbar.
            printPreviewClass.PrintPreviewControl.StartPage = 0
            printPreviewClass.ShowInTaskbar = True
            printPreviewClass.TopMost = True

            printPreviewClass.Document = myPrintDocument

            ' Open print preview
            Try
                ' Rendering the preview raises the same BeginPrint and PrintPage events as a
                ' real print job.
                printPreviewClass.ShowDialog()
            Catch thisException As Exception
                NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, thisException)
            End Try

        End If

        ' The state is reset through the dispatcher rather than on this thread, so operation
        ' and the stored references change only on the thread that owns the service.
        RemoveHandler myPrintDocument.BeginPrint, AddressOf documentSource.BeginPrintEventHandler
        RemoveHandler myPrintDocument.PrintPage, AddressOf documentSource.PrintPageEventHandler

        If printDialogClass IsNot Nothing Then printDialogClass.Dispose()
        If printPreviewClass IsNot Nothing Then printPreviewClass.Dispose()
        myPrintDocument.Dispose()

        ' OK - Change state back to idle
        '------------------------------
        dispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Normal, New PrintThreadCompleteCallback(AddressOf printOperationComplete))

    End Sub

    Private Sub printOperationComplete()

        documentSource = Nothing
        printThread = Nothing
        activeDeviceData = Nothing
        ' Set last; once this runs, Available reports True and a new job can start.
        operation = PrintOperation.IDLE

    End Sub

End Class
