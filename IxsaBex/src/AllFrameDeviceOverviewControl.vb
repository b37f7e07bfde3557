Imports System.Windows.Forms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AllFrameDeviceOverviewControl
    Inherits DeviceOverviewControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelInvE As System.Windows.Forms.Label
    Friend WithEvents LabelModDType As System.Windows.Forms.Label
    Friend WithEvents LabelInvD As System.Windows.Forms.Label
    Friend WithEvents cardInventoryPanelDEF As System.Windows.Forms.Panel
    ''' <summary>
    ''' Standby and clock-source handling sit in two dedicated AllFrame controls from this
    ''' namespace. This class holds exactly one instance of each.
    ''' </summary>
    Friend WithEvents AllFrameStandbyControl1 As IxsaBex.AllFrameStandbyControl
    Friend WithEvents AllFrameClockSourceControl1 As IxsaBex.AllFrameClockSourceControl

    'Device panel object constants
    Private Const DEVPANID_OVERVIEW As Integer = 0
    ''' <summary>
    ''' These panel identifiers are Private to this class and take the distinct values 0 to 3. A new
    ''' identifier needs an unused value so every panel stays distinguishable.
    ''' </summary>
    Private Const DEVPANID_CHSET1 As Integer = 1
    Private Const DEVPANID_CHSET2 As Integer = 2
    Private Const DEVPANID_PRESETS As Integer = 3

    'ALLFRAME device vars
    Friend Const ALLFRAME_CHAN_MAX As Integer = 24
    ''' <summary>
    ''' The three sizes must agree: MODULES_PER_DEVICE × CHANS_PER_MODULE = 6 × 4 = 24 =
    ''' ALLFRAME_CHAN_MAX. The fixed fields depend on them, with 24 ID/status label pairs per
    ''' direction and module letters A to F. Changing a constant without adding or removing the
    ''' matching label fields leaves the counts out of step.
    ''' </summary>
    Friend Const CHANS_PER_MODULE As Integer = 4
    Friend Const MODULES_PER_DEVICE As Integer = 6

    'Form that overview refers to
    Private deviceForm As DevicePodChildForm


    'List of labels to update for channel set controls
    Private inputStatusLabelList As New System.Collections.Generic.List(Of Label)
    ''' <summary>
    ''' The channel lists come in status/ID pairs per direction. When a pair is read with a
    ''' shared index i, both lists must hold their labels in the same channel order so entry i
    ''' refers to the same channel.
    ''' </summary>
    Private inputIDLabelList As New System.Collections.Generic.List(Of Label)
    Private outputStatusLabelList As New System.Collections.Generic.List(Of Label)
    Private outputIDLabelList As New System.Collections.Generic.List(Of Label)

    ''' <summary>
    ''' One entry per module gives six entries, indices 0 to 5 if filled in letter order A to F.
    ''' The ID and type lists must follow the same order to be read by a shared index.
    ''' </summary>
    Private moduleIDLabelList As New System.Collections.Generic.List(Of Label)
    Private moduleTypeLabelList As New System.Collections.Generic.List(Of Label)

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even when disposing the components throws. The
        ' control's own resources are still released, and the exception still propagates
        ' afterwards.
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is touched only on an explicit
            ' Dispose. The Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container disposes every component registered in it.
                components.Dispose()
            End If
        Finally
            ' The base call releases the control's window handle and disposes its child controls.
            ' Skipping it would leave them undisposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
