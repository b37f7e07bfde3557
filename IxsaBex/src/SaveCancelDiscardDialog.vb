''' <summary>
''' Follows the same pattern as SaveSaveAsDialog, but shows one fixed message from the form's
''' resources and has no prompt modes. ShowDialog returns the value the clicked button stored in
''' localDialogResult.
''' </summary>
Public Class SaveCancelDiscardDialog

    ' Enumeration of available Dialog Responses
    Friend Enum SaveCancelDiscardDialogResult As Integer
        ''' <summary>
        ''' The declaration order differs from SaveSaveAsDialogResult (SAVE is 0 here, while CANCEL
        ''' is 0 there), so compare values by name and not by number across the two enums.
        ''' </summary>
        SAVE
        CANCEL
        DISCARD
    End Enum

    ''' <summary>
    ''' Only the click handlers change it, and ShowDialog resets it to CANCEL before each showing,
    ''' so closing the form another way returns CANCEL.
    ''' </summary>
    Dim localDialogResult As SaveCancelDiscardDialogResult = SaveCancelDiscardDialogResult.CANCEL

    ' On Loading the form, set Exclamation Icon for Prompt
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ExclamationPictureBox.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap
        MyBase.OnLoad(e)
    End Sub


    ' Access to base class ShowDialog method
    Friend Overloads Function ShowDialog() As SaveCancelDiscardDialogResult

        ' Display Dialogue
        localDialogResult = SaveCancelDiscardDialogResult.CANCEL
        MyBase.ShowDialog()

        ' Return result code when dialog is closed
        Return localDialogResult
    End Function


    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Save button
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click
        ' Set DialogResult and close the form
        DialogResult = SaveCancelDiscardDialogResult.SAVE
        Me.Close()

    End Sub

    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Cancel button
    Private Sub Cancel_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Set DialogResult and close the form
        DialogResult = SaveCancelDiscardDialogResult.CANCEL
        Me.Close()
    End Sub

    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Discard button
    Private Sub Discard_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Discard_Button.Click
        ' Set DialogResult and close the form
        DialogResult = SaveCancelDiscardDialogResult.DISCARD
        ' The designer sets Discard_Button's DialogResult to Cancel, which sets Form.DialogResult,
        ' but ShowDialog returns DISCARD from this custom property.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides Form.DialogResult for references typed as this class, so the handler assignments set
    ''' localDialogResult and Close is still needed to end the dialog.
    ''' </summary>
    Friend Overloads Property DialogResult() As SaveCancelDiscardDialogResult
        Get
            Return localDialogResult
        End Get
        Set(ByVal newDialogResult As SaveCancelDiscardDialogResult)
            localDialogResult = newDialogResult
        End Set
    End Property
End Class
