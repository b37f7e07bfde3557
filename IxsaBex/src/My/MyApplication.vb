Namespace My
    Partial Friend Class MyApplication
        Const MINIMUM_SPLASHSCREEN_DISPLAY_TIME_MS As Integer = 3500

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' With single-instance mode on, a second launch ends early and its command line is
            ' delivered to OnStartupNextInstance of the instance already running.
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            ' Saving on exit is what keeps the ShouldUpgrade flag cleared in OnStartup from one
            ' run to the next, so the upgrade runs only once.
            Me.SaveMySettingsOnExit = True
            ' The application ends when the MDI parent closes, even if other forms are still open.
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = IxsaBexMDIParent
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = NetworkManagerSplashScreen
        End Sub

        Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            ' Setup the minimum Splash screen display time
            Me.MinimumSplashScreenDisplayTime = MINIMUM_SPLASHSCREEN_DISPLAY_TIME_MS

            ' The base call is where the splash screen is shown and timed, so the minimum display
            ' time must be set before it.
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        Protected Overrides Function OnStartup(eventArgs As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) As Boolean
            ' Boost process priority
            Process.GetCurrentProcess().PriorityBoostEnabled = True

            ' Upgrade our settings on first run
            ' Remember, Settings is sort of like a database table for this EXE.
            If My.Settings.ShouldUpgrade = True Then
                ' Upgrade pulls in the values saved by the previous version; the flag is then
                ' cleared so later launches skip this.
                My.Settings.Upgrade()
                My.Settings.ShouldUpgrade = False
                My.Settings.AlertNewFirmwareAvailable = True
            End If

            Return MyBase.OnStartup(eventArgs)
        End Function

        ' If a New instance tries to start, let's handle here and
        ' bring the current instance to the foreground to show the
        ' user where his new instance is
        Protected Overrides Sub OnStartupNextInstance(eventArgs As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs)
            ' While the main form is disabled, the second launch is dropped and the base call,
            ' which raises StartupNextInstance, is skipped.
            If IxsaBexMDIParent.Enabled Then
                IxsaBexMDIParent.HandleNextInstance(eventArgs)
                MyBase.OnStartupNextInstance(eventArgs)
            End If
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Both dump files share this prefix, which is stamped to the second, so the .txt and
            ' .xml of one crash pair up.
            Dim dumpFileNamePrefix As String = My.Computer.FileSystem.SpecialDirectories.Temp & IO.Path.DirectorySeparatorChar & "GarvavikIxsaBexException-" & DateTime.Now.ToString("yyyyMMddHHmmss")

            ' The error text is written before the state dump, so it is kept even if the dump
            ' fails. The state is dumped only from a main form that was made and got its NMI; the
            ' default instance is not read here, since a failed main form would be made again.
            My.Computer.FileSystem.WriteAllText(dumpFileNamePrefix & ".txt", e.Exception.ToString(), False)
            Dim mainWindow As IxsaBexMDIParent = TryCast(Me.MainForm, IxsaBexMDIParent)
            If mainWindow IsNot Nothing AndAlso mainWindow.NMI IsNot Nothing Then
                mainWindow.NMI.DumpStateToXmlFile(dumpFileNamePrefix & ".xml")
            End If

            Throw e.Exception
        End Sub


    End Class
End Namespace
