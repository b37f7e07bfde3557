Imports System.Drawing.Printing

''' <summary>
''' Handler pair whose signatures fit a PrintDocument's BeginPrint and PrintPage events.
''' </summary>
Public Interface IPrintDocEventHandler
    Sub BeginPrintEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Sub PrintPageEventHandler(ByVal sender As Object, ByVal e As PrintPageEventArgs)

End Interface
