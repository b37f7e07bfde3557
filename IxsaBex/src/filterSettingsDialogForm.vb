''' <summary>
''' Enter triggers the OK handler because OK is the form's AcceptButton, and Escape triggers the
''' Cancel handler because Cancel is the CancelButton.
''' </summary>
Public Class filterSettingsDialogForm
    ''' <summary>
    ''' MyBase.OnLoad runs first, so any Load event handlers finish before
    ''' NetworkOverviewFilterUtil_InitializeFilterSettingsDialog. That call supplies whatever items
    ''' the three lists hold; the handlers below only change the check marks on those items.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        NetworkOverviewFilterUtil_InitializeFilterSettingsDialog()
    End Sub

    ''' <summary>
    ''' Clears every check mark in all three lists. For an empty list, Count - 1 is -1, so its loop
    ''' runs zero times.
    ''' </summary>
    Private Sub filterSettingsUncheckAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsUncheckAllButton.Click
        Dim i As Integer = 0
        For i = 0 To filterSettingsDeviceTypeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsDeviceTypeCheckedListBox.SetItemChecked(i, False)
        Next i
        For i = 0 To filterSettingsInputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsInputSlotRangeCheckedListBox.SetItemChecked(i, False)
        Next i
        For i = 0 To filterSettingsOutputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsOutputSlotRangeCheckedListBox.SetItemChecked(i, False)
        Next i
    End Sub
    ''' <summary>
    ''' Checks only the device type list and leaves the two slot range lists unchanged.
    ''' </summary>
    Private Sub filterSettingsDeviceTypeShowAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsDeviceTypeShowAllButton.Click
        Dim i As Integer = 0
        For i = 0 To filterSettingsDeviceTypeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsDeviceTypeCheckedListBox.SetItemChecked(i, True)
        Next i
    End Sub
    Private Sub filterSettingsInputSlotRangeShowAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsInputSlotRangeShowAllButton.Click
        Dim i As Integer = 0
        For i = 0 To filterSettingsInputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsInputSlotRangeCheckedListBox.SetItemChecked(i, True)
        Next i
    End Sub
    Private Sub filterSettingsOutputSlotRangeShowAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsOutputSlotRangeShowAllButton.Click
        Dim i As Integer = 0
        For i = 0 To filterSettingsOutputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsOutputSlotRangeCheckedListBox.SetItemChecked(i, True)
        Next i
    End Sub
    ''' <summary>
    ''' Checks every item in all three lists, the same as pressing the three Show All buttons. It
    ''' does not bring back the check marks the dialog opened with.
    ''' </summary>
    Private Sub filterSettingsResetButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsResetButton.Click
        Dim i As Integer = 0
        For i = 0 To filterSettingsDeviceTypeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsDeviceTypeCheckedListBox.SetItemChecked(i, True)
        Next i
        For i = 0 To filterSettingsInputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsInputSlotRangeCheckedListBox.SetItemChecked(i, True)
        Next i
        For i = 0 To filterSettingsOutputSlotRangeCheckedListBox.Items.Count - 1 Step 1
            filterSettingsOutputSlotRangeCheckedListBox.SetItemChecked(i, True)
        Next i
    End Sub
    ''' <summary>
    ''' The helper is called before Close, so it runs while the dialog and its lists are still open.
    ''' </summary>
    Private Sub filterSettingsOKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsOKButton.Click
        NetworkOverviewFilterUtil_HandleFilterSettingsDialogOKClick()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes without calling the helper, so check changes made in the dialog are not passed on.
    ''' </summary>
    Private Sub filterSettingsCancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterSettingsCancelButton.Click
        Me.Close()
    End Sub
End Class
