Imports System.IO
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64ANetUtil

''' <summary>
''' Starts the program's main window once per test run the way the program does (the MDI parent's
''' OnShown runs initSystem, the read-me and the Network Overview), and answers its dialogs the
''' way a user does.
''' </summary>
Friend Module StartApp
    ''' <summary>The event log's first line as the start left it (later tests add to or clear the log).</summary>
    Friend FirstLogLine As String

    Friend ReadOnly DemoData As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(StartApp).Assembly.Location), "..", "..", "Data"))

    Friend Function Launch() As IxsaBexMDIParent
        ' The calling thread stands for the program's UI thread, whose background workers report
        ' back through the forms synchronization context.
        If Not TypeOf Threading.SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        Dim p As IxsaBexMDIParent = IxsaBex.My.MyProject.Forms.IxsaBexMDIParent
        If Not p.Visible Then
            ' Started as the README's start command does, with no arguments.
            SetCommandLine()
            ' The read-me is modal; it is closed with its OK button as a user does.
            Using t As Timer = Answer(Function(f) TypeOf f Is StartUpReadMeDialog, Function(f) CType(f, StartUpReadMeDialog).StartUpReadMeOK_Button)
                p.Show()
                Settle(Function() IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.Visible)
            End Using
            FirstLogLine = p.nimEventLog.Contents(0)
        End If
        Return p
    End Function

    ''' <summary>
    ''' Sets the command line the program reads through My.Application.CommandLineArgs.
    ''' </summary>
    Friend Sub SetCommandLine(ByVal ParamArray args As String())
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(IxsaBex.My.MyProject.Application, New System.Collections.ObjectModel.ReadOnlyCollection(Of String)(args))
    End Sub

    ''' <summary>
    ''' Copies the demo project (with its folder tree) to a new folder and returns its path.
    ''' </summary>
    Friend Function DemoCopy() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "StartTests" & Guid.NewGuid().ToString("N"))
        FileIO.FileSystem.CopyDirectory(DemoData, dir)
        Return Path.Combine(dir, "Demo.nmp")
    End Function

    ''' <summary>
    ''' A forms timer that, while a modal dialog runs its loop, looks at the top-most open form and,
    ''' if it matches, clicks the chosen button on it (once, or on every match when every is set).
    ''' </summary>
    Friend Function Answer(ByVal match As Func(Of Form, Boolean), ByVal button As Func(Of Form, Button), Optional ByVal every As Boolean = False) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The newest form is the one on top, the one a user can answer.
                               For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                   Dim f As Form = Application.OpenForms(i)
                                   If f.Visible Then
                                       If match(f) Then
                                           t.Enabled = every
                                           button(f).PerformClick()
                                       End If
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Answers the next program message box whose text contains the given words with the named
    ''' button, and keeps the text it showed.
    ''' </summary>
    Friend Function AnswerBox(ByVal words As String, ByVal buttonText As String, ByVal shown As List(Of String), Optional ByVal every As Boolean = False) As Timer
        Return Answer(Function(f) TypeOf f Is NetworkManagerMessageBox AndAlso CType(f, NetworkManagerMessageBox).DisplayedText.Contains(words),
                      Function(f)
                          Dim mb As NetworkManagerMessageBox = CType(f, NetworkManagerMessageBox)
                          shown.Add(mb.DisplayedText)
                          For Each b As Button In {mb.Button1, mb.Button2, mb.Button3}
                              If b.Text = buttonText Then Return b
                          Next
                          Return Nothing
                      End Function, every)
    End Function

    ''' <summary>
    ''' Waits until the program has finished loading a project into the network and verifying it.
    ''' </summary>
    Friend Function Loaded() As Boolean
        Dim p As IxsaBexMDIParent = IxsaBex.My.MyProject.Forms.IxsaBexMDIParent
        Return Settle(Function() Not p.UIProjectLoad AndAlso Not Application.UseWaitCursor)
    End Function

    Friend Function Settle(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(15)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until condition() OrElse DateTime.Now > deadline
        Return condition()
    End Function
End Module

Public Class StartTests

    <Fact>
    Public Sub StartShowsMainWindowWithOverviewAndLogsLaunch()
        Dim p As IxsaBexMDIParent = Launch()
        Assert.True(p.Visible)
        Assert.NotNull(p.NMI)
        Assert.Same(p, IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.MdiParent)
        Assert.True(IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.Visible)
        Assert.EndsWith("Application Launch", FirstLogLine)
    End Sub

    <Fact>
    Public Sub WorkOfflineRunsTheDemoProcessor()
        Dim p As IxsaBexMDIParent = Launch()
        p.appWorkOfflineToolStripMenuItem.PerformClick()
        Assert.Equal(ApiExecMode.API_EXEC_LOCAL_MODE, p.NMI.ExecMode)
        ' Offline, a setting is taken by the demo processor and becomes current.
        Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
        Dim chan = p.NMI.DeviceList(1).AudioInChans(0)
        chan.Label = "Offline"
        Assert.True(Settle(Function() chan.Label = "Offline"))
    End Sub

End Class
