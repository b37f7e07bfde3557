Option Strict On
Option Explicit On
Option Infer Off

Imports Pro64AnetNim.DataInterface.NetworkManager

Public Class AutoMicGainRampConfigDialog

    Const DEFAULT_MICGAIN_MAX As Byte = &H37
    Const DEFAULT_MICGAIN_MIN As Byte = &H0

    Private myOnFlag As Boolean = False
    Private myUpdatePeriod As Integer
    Private myMaxGain As Byte
    Private myMinGain As Byte

    Private myNMI As NetworkManagerInterface
    Private myAudioSlotList As NMIAudioSlotInfoList
    Private myRampingSlot As Integer = -1
    Private mySettingsLoaded As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Assigns the slot list to the binding source before the base OnLoad raises Load, so the
    ''' grid's rows already exist when Load handlers run; the gain limits of 0 to 55 repeat the
    ''' designer's values.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        myNMI = IxsaBexMDIParent.NMI
        Me.NMIAudioSlotInfoListBindingSource.DataSource = myNMI.AudioSlotList
        ' The grid binds its columns to the list's properties only when its own DataSource is set,
        ' so it is set again now that the binding source holds the list.
        Me._AudioSlotOwnerListDataGridView.DataSource = Nothing
        Me._AudioSlotOwnerListDataGridView.DataSource = Me.NMIAudioSlotInfoListBindingSource
        MyBase.OnLoad(e)

        With Me
            .micGainMaxNumericUpDown.Maximum = 55
            .micGainMaxNumericUpDown.Minimum = 0
        End With

    End Sub

    ''' <summary>
    ''' Runs on every activation, but the controls and the ramping row are loaded from the
    ''' service's active settings only on the first activation after the dialog is shown.
    ''' ActiveGainMax and ActiveGainMin must fall within 0 to 55, and ActiveUpdatePeriod within 250
    ''' to 2250, or the Value setters throw.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        If mySettingsLoaded Then
            Return
        End If
        mySettingsLoaded = True

        With IxsaBexMDIParent.MicGainRampingService
            micGainMaxNumericUpDown.Value = .ActiveGainMax
            micGainMinNumericUpDown.Value = .ActiveGainMin
            updatePeriodTrackBar.Value = .ActiveUpdatePeriod
            myRampingSlot = .ActiveRampingSlot
        End With
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel Then
            mySettingsLoaded = False
        End If
    End Sub

    ''' <summary>
    ''' Every Pending value is written before StartRampingThread is called, so the thread starts
    ''' with the new settings. Converting the gain values to Byte cannot overflow because the
    ''' controls cap them at 55.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        With IxsaBexMDIParent.MicGainRampingService
            .PendingRampingSlot = myRampingSlot
            .PendingGainMax = Convert.ToByte(micGainMaxNumericUpDown.Value)
            .PendingGainMin = Convert.ToByte(micGainMinNumericUpDown.Value)
            .PendingUpdatePeriod = updatePeriodTrackBar.Value

            .StartRampingThread()
        End With


        ' On a modal form, setting DialogResult already ends the dialog; Close also ends it when
        ' the form is shown modeless.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Mouse drags can leave values between ticks, so the value is rounded to the nearest 250 ms. A
    ''' remainder of exactly 125 rounds down. For example, 1380 gives remainder 130, which becomes 6
    ''' × 250 = 1500, while 1370 gives remainder 120, which becomes 5 × 250 = 1250. The maximum of
    ''' 2250 is a multiple of 250, so rounding never exceeds it.
    ''' </summary>
    Private Sub updatePeriodTrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updatePeriodTrackBar.Scroll
        'Quantize trackbar value to 250ms steps
        Dim round As Integer

        round = updatePeriodTrackBar.Value Mod 250
        Dim roundUp As Integer = 0
        If round > 125 Then
            roundUp = 1
        End If

        round = ((updatePeriodTrackBar.Value \ 250) + roundUp) * 250

        updatePeriodTrackBar.Value = round

    End Sub

    ''' <summary>
    ''' The stored ids are zero-based and shown one-based: 0 displays as 1, 63 as 64, and 64 or more
    ''' as blank.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles _AudioSlotOwnerListDataGridView.CellFormatting

        If e.ColumnIndex = SourceChanIdColumn.Index Then

            'Source Channel
            'handle one based display
            e.Value = FormatChanId(e.Value)
        ElseIf e.ColumnIndex = AudioSlotColumn.Index Then

            'Audio Slot
            'handle one based display
            e.Value = FormatSlotId(e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Converts the value to Integer without a type check, so the bound value must be numeric.
    ''' </summary>
    Private Function FormatChanId(ByVal val As Object) As Object

        Dim intVal As Integer = CType(val, Integer)
        If intVal < 64 Then
            Return intVal + 1
        Else
            Return ""
        End If
    End Function

    Private Function FormatSlotId(ByVal val As Object) As Object

        Dim intVal As Integer = CType(val, Integer)
        If intVal < 64 Then
            Return intVal + 1
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Ramping is an unbound column in virtual mode, so assigning a cell Value raises
    ''' CellValuePushed, which updates myRampingSlot. The old row is cleared before the new row is
    ''' set, because a pushed False resets myRampingSlot to -1. For example, with row 3 ramping, a
    ''' click on row 7 pushes False for row 3 and then True for row 7, which leaves 7.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _AudioSlotOwnerListDataGridView.CellContentClick
        If e.ColumnIndex = Ramping.Index AndAlso e.RowIndex >= 0 Then
            'toggle value is selected new value is opposite of old value 
            Dim newVal As Boolean = Not CType(_AudioSlotOwnerListDataGridView(e.ColumnIndex, e.RowIndex).Value, Boolean)

            If e.RowIndex = myRampingSlot Then
                _AudioSlotOwnerListDataGridView(e.ColumnIndex, e.RowIndex).Value = Not CType(_AudioSlotOwnerListDataGridView(e.ColumnIndex, e.RowIndex).Value, Boolean)
            Else
                If myRampingSlot >= 0 Then
                    _AudioSlotOwnerListDataGridView(e.ColumnIndex, myRampingSlot).Value = False
                End If
                _AudioSlotOwnerListDataGridView(e.ColumnIndex, e.RowIndex).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checkbox is derived only from myRampingSlot, so at most one row ever shows as checked.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles _AudioSlotOwnerListDataGridView.CellValueNeeded
        If e.ColumnIndex = Ramping.Index Then
            If e.RowIndex = myRampingSlot Then
                e.Value = True
            Else
                e.Value = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any pushed False clears the selection, whichever row it comes from, which is why the click
    ''' handler's order of steps matters.
    ''' </summary>
    Private Sub _AudioSlotOwnerListDataGridView_CellValuePushed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles _AudioSlotOwnerListDataGridView.CellValuePushed

        If e.ColumnIndex = Ramping.Index Then
            Dim val As Boolean = CType(e.Value, Boolean)
            If val Then
                myRampingSlot = e.RowIndex
            Else
                myRampingSlot = -1
            End If
        End If
    End Sub

End Class
