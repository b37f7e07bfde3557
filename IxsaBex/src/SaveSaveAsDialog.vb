''' <summary>
''' The caller gets the choice as the return value of ShowDialog(dialogType). The button handlers
''' store it in localDialogResult and close the form, and that field is returned once the modal loop
''' ends.
''' </summary>
Public Class SaveSaveAsDialog

    ' Enumeration to define how the Dialogue will be displayed
    Friend Enum SaveSaveAsDialogPromptType As Integer
        ''' <summary>
        ''' Any prompt type other than WARN_ABOUT_SCENES takes the Else branch of ShowDialog, which
        ''' shows this text with the Discard button.
        ''' </summary>
        NORMAL_TERSE_DIALOG
        ''' <summary>
        ''' Shows the hardware-change text and hides the Discard button, so DISCARD cannot be chosen
        ''' in this mode.
        ''' </summary>
        WARN_ABOUT_SCENES
    End Enum

    ' Enumeration of available Dialog Responses
    Friend Enum SaveSaveAsDialogResult As Integer
        ''' <summary>
        ''' Only the click handlers change localDialogResult, so closing the form another way, such
        ''' as with the title bar button, returns CANCEL, which ShowDialog sets before each
        ''' display.
        ''' </summary>
        CANCEL
        SAVE
        SAVEAS
        DISCARD
    End Enum

    ' Mode Prompt, stored as class member
    Dim normalTerseDialogText As String = _
        "Project settings have changed since they were last saved." + vbNewLine + vbNewLine + _
        "Click ""Save"" to save the project in its current state and switch to online mode." + vbNewLine + vbNewLine + _
        "Click ""Save As..."" to save a copy of the project with a new name and switch to online mode." + vbNewLine + vbNewLine + _
        "Click ""Cancel"" to exit and stay in offline mode." + vbNewLine + vbNewLine + _
        "Click ""Discard"" to close the current project without saving and then upload the online network settings into a new project."


    ' Mode Prompt, stored as class member
    Dim warnAboutScenesText As String = _
        "The network's hardware configuration has changed." + vbNewLine + vbNewLine + _
        "Click ""Save"" to update the project to include the current hardware configuration. Saving the project this way may affect your ability to load Scenes associated with the original hardware configuration." + vbNewLine + vbNewLine + _
        "Click ""Save As..."" to save a copy of the project with a new name." + vbNewLine + vbNewLine + _
        "Click ""Cancel"" to exit."

    ' Result Code, as determined by the button click handlers
    Dim localDialogResult As SaveSaveAsDialogResult = SaveSaveAsDialogResult.CANCEL

    ' On Loading the form, set Exclamation Icon for Prompt
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Set before MyBase.OnLoad so the icon is already in place when any Load event handlers
        ' run.
        ExclamationPictureBox.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap
        MyBase.OnLoad(e)
    End Sub

    ' Property to read and update the Dialog Result Code
    Friend Overloads Property DialogResult() As SaveSaveAsDialogResult
        Get
            ' Overloads hides Form.DialogResult only for references typed as SaveSaveAsDialog;
            ' through a Form reference the base property is used instead.
            Return localDialogResult
        End Get
        Set(ByVal newDialogResult As SaveSaveAsDialogResult)
            localDialogResult = newDialogResult
        End Set
    End Property

    ' Access to base class ShowDialog method
    Friend Overloads Function ShowDialog(ByVal dialogType As SaveSaveAsDialogPromptType) As SaveSaveAsDialogResult

        'Prior to displaying dialog box, select Mode and set TextBox.Text
        If (dialogType = SaveSaveAsDialogPromptType.WARN_ABOUT_SCENES) Then
            SaveSaveAsDialogTextBox.Text = warnAboutScenesText

            ' Disabled as well as hidden so the button cannot be triggered while this text, which
            ' offers no Discard option, is shown.
            Discard_Button.Enabled = False
            Discard_Button.Visible = False
        Else
            SaveSaveAsDialogTextBox.Text = normalTerseDialogText

            ' Reset explicitly because an instance shown earlier in WARN_ABOUT_SCENES mode is left
            ' with the button hidden and disabled.
            Discard_Button.Enabled = True
            Discard_Button.Visible = True

        End If

        ' Display Dialogue
        localDialogResult = SaveSaveAsDialogResult.CANCEL
        MyBase.ShowDialog()

        ' Return result code when dialog is closed
        Return localDialogResult

    End Function

    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Save button
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        'Set DialogResult and close the form
        DialogResult = SaveSaveAsDialogResult.SAVE
        ' Needed because the assignment above sets the custom property, not Form.DialogResult, so
        ' without Close the modal ShowDialog call would not return.
        Me.Close()

    End Sub

    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Cancel button
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        'Set DialogResult and close the form
        DialogResult = SaveSaveAsDialogResult.CANCEL
        ' Pressing Escape also reaches this handler, since the form's CancelButton is
        ' Cancel_Button.
        Me.Close()

    End Sub

    ' Imported logic determines Dialog Result Code
    '  This logic is called for the Save As button
    Private Sub SaveAs_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAs_Button.Click

        'Set DialogResult and close the form
        DialogResult = SaveSaveAsDialogResult.SAVEAS
        Me.Close()

    End Sub

    Private Sub Discard_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Discard_Button.Click

        'Set DialogResult and close the form
        DialogResult = SaveSaveAsDialogResult.DISCARD
        ' Reached only from the normal prompt, because in WARN_ABOUT_SCENES mode the button is
        ' hidden and disabled.
        Me.Close()

    End Sub
End Class
