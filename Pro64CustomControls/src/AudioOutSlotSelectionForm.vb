Imports Pro64DeviceResources.NIM
Imports Pro64DeviceResources.NIM.AudioOut

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class AudioOutSlotSelectionForm
    Inherits System.Windows.Forms.Form
    Implements IDeviceResources

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form cleanup still runs even if disposing the
        ' designer components throws.
        Try
            ' Managed components are released only on an explicit Dispose call; when disposing is
            ' False, the finalizer path is running and these objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This is called with the same flag, so the base class releases its own handle and
            ' child controls under the same rule.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AudioOutSlotIdButton50 As AudioOutSlotIdButton
    Friend WithEvents _NoneButtonPanel As System.Windows.Forms.Panel

    ''' <summary>
    ''' Listeners subscribe with AddHandler or Handles; the SlotSelectedEventHandler delegate fixes
    ''' the arguments they receive.
    ''' </summary>
    Public Event SlotSelected As SlotSelectedEventHandler

#Region "Properties"

    ''' <summary>
    ''' This holds Nothing until assigned, so code that reads it before then must allow for that.
    ''' </summary>
    Private _resources As DeviceResources
    ''' <summary>
    ''' This stays Nothing until the user picks a button, so it can be read as "no pick yet" as well
    ''' as a real choice.
    ''' </summary>
    Private _currentUserSelection As AudioOutSlotIdButton

#End Region

End Class
