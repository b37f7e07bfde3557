''' <summary>
''' This Form is the Dialog that pops up at start up
''' </summary>
''' <remarks></remarks>
Public Class StartUpReadMeDialog

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles StartUpReadMeOK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Only a checked box writes the setting, so an unchecked box never turns the screen back
        ' on.
        If ShowNoStartUpScreenAgainCheckBox.Checked Then

            My.Settings.showStartUpReadMeWindow = False
            ' Saving persists the choice, so it still holds at the next start-up.
            My.Settings.Save()

        End If

        Me.Close()

    End Sub

End Class
