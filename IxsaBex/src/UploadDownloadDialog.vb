Public Class UploadDownloadDialog

    Friend Enum UploadDownloadDialogResult

        UPLOAD

        SEND

    End Enum

    ''' <summary>
    ''' Upload is the default, so the dialog reports UPLOAD unless the Send handler runs.
    ''' </summary>
    Private localDialogResult As UploadDownloadDialogResult = UploadDownloadDialogResult.UPLOAD

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The icon is set before the base raises Load, so Load handlers already see it.
        iconPictureBox.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap()
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Puts the caller's context text, a blank line and the fixed instructions into the read-only
    ''' text box, then shows the form modally.
    ''' </summary>
    Friend Overloads Function ShowDialog(contextStr As String) As UploadDownloadDialogResult

        Dim uploadDownloadDescriptionMessageStr As String = _
            "Click Upload to gather the network information and upload" & vbCrLf & _
            "it to the IxsaBex workspace." & vbCrLf & vbCrLf & _
            "Click Send to transfer the current project settings from" & vbCrLf & _
            "IxsaBex to the devices in the network."

        TextBox1.Text = contextStr & vbCrLf & vbCrLf & uploadDownloadDescriptionMessageStr

        ' Blocks until a button handler closes the form, then returns the value that handler
        ' stored.
        Me.ShowDialog()

        Return localDialogResult

    End Function

    Private Sub Upload_Button_Click(sender As System.Object, e As System.EventArgs) Handles Upload_Button.Click

        Me.DialogResult = UploadDownloadDialogResult.UPLOAD

        Me.Close()

    End Sub

    ''' <summary>
    ''' The Escape key also runs this handler, because Send_Button is the form's CancelButton.
    ''' </summary>
    Private Sub Send_Button_Click(sender As System.Object, e As System.EventArgs) Handles Send_Button.Click

        Me.DialogResult = UploadDownloadDialogResult.SEND

        Me.Close()

    End Sub

    ''' <summary>
    ''' Hides Form.DialogResult inside this class, so the handlers' Me.DialogResult writes the enum
    ''' field instead of the form's own result.
    ''' </summary>
    Friend Overloads Property DialogResult As UploadDownloadDialogResult
        Set(value As UploadDownloadDialogResult)

            localDialogResult = value

        End Set
        Get

            Return localDialogResult

        End Get
    End Property


End Class
