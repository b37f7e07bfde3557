Public Class NetworkManagerSplashScreen

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''' Load in version and copyright data variables ''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim versionLabelText As String = "Version "
        Dim tempLocalVar As String = ""
        Dim imCrazyTimeLoop As Integer = 0


        ' Sleeps in 1 ms steps while My.Application is Nothing, so the Info reads below have an
        ' object.
        While My.Application Is Nothing AndAlso imCrazyTimeLoop < 1000
            System.Threading.Thread.Sleep(1)
            imCrazyTimeLoop += 1
        End While


        ' Any exception is swallowed, leaving the designer's placeholder texts showing.
        Try

            versionLabelText &= My.Application.Info.Version.ToString
            Me.versionStringLabel.Text = versionLabelText

            Me.copyrightLabel.Text = My.Application.Info.Copyright

        Catch

        End Try

        Me.TopMost = True


    End Sub
End Class
