Public Class UserPreferencesDialog

    ''' <summary>
    ''' On Form shown, initialize all controls to users saved preferences
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        ' Checkboxes are filled from My.Settings after the base Shown handling, so they show the
        ' stored values when the dialog appears.
        MyBase.OnShown(e)
        ' Start Up Preferences
        showStartUpScreenCheckBox.Checked = My.Settings.showStartUpReadMeWindow
        startInfullScreenModeCheckBox.Checked = My.Settings.FullScreenStartMode
        ' Online Preferences
        alertFirmwareAvailableCheckBox.Checked = My.Settings.AlertNewFirmwareAvailable
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Assigning My.Settings changes the values in memory; this handler never calls Save.
        My.Settings.showStartUpReadMeWindow = showStartUpScreenCheckBox.Checked
        My.Settings.FullScreenStartMode = startInfullScreenModeCheckBox.Checked
        My.Settings.AlertNewFirmwareAvailable = alertFirmwareAvailableCheckBox.Checked
        ' A ShowDialog caller reads OK from DialogResult; Close also ends a modeless showing.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' My.Settings is left untouched, so any checkbox changes are dropped.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
