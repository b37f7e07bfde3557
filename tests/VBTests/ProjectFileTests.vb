' Runs the project commands against fresh temporary copies of the demo project in the one shared
' main window. Each command starts with a menu click or a direct call, and forms timers answer the
' modal boxes it raises. Every use of p goes through Launch, so the window starts on first use and
' is reused afterwards. OpenDemo builds on that by opening a copy and emptying shown. The timers
' are created in Using blocks before each click, because the click returns only after its boxes
' close. The texts they catch are asserted on once the block has stopped them.
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64ANetUtil
Imports Pro64_A_Net_File_IO
Imports Xunit.Abstractions

<Assembly: TestCollectionOrderer("VBTests.ExitLastOrderer", "VBTests")>

''' <summary>
''' The File menu's project jobs, run offline in the started program with the demo project, the
''' dialogs answered as a user does.
''' </summary>
Public Class ProjectFileTests

    ''' <summary>
    ''' Collects the texts of the boxes answered by AnswerBox, and of plain boxes read by
    ''' reflection. OpenDemo empties it, so a later Assert.Single counts only the boxes the test
    ''' itself caused.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    ''' <summary>
    ''' Each read calls Launch. Launch shows the main window only while it is not yet visible and
    ''' otherwise returns the same default instance, so the first test to touch p starts the program
    ''' for all later ones.
    ''' </summary>
    Private ReadOnly Property p As IxsaBexMDIParent
        Get
            Return Launch()
        End Get
    End Property

    ''' <summary>
    ''' Types the path into the open projFile dialog and presses its Open or Save button.
    ''' </summary>
    Private Shared Function AnswerFileDialog(ByVal projFile As String) As Timer
        ' Matches the file dialog by its type name and takes the first editable drop-down combo as
        ' the name box. It returns the first button whose text, with mnemonic ampersands removed,
        ' is Save or Open, so one helper serves both Open and Save As. The timer clicks it only
        ' once, since every is left False.
        Return Answer(Function(f) f.GetType().Name = "DialogForm",
                      Function(f)
                          Dim nameBox As Control = Find(f, Function(c) TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
                          nameBox.Text = projFile
                          Return CType(Find(f, Function(c) TypeOf c Is Button AndAlso Array.IndexOf({"Save", "Open"}, c.Text.Replace("&", "")) >= 0), Button)
                      End Function)
    End Function

    ''' <summary>
    ''' Depth-first search that tests each control before its children, in Controls order, and
    ''' returns the first match. It returns Nothing when no descendant matches; parent itself is
    ''' never tested.
    ''' </summary>
    Private Shared Function Find(ByVal parent As Control, ByVal match As Func(Of Control, Boolean)) As Control
        For Each c As Control In parent.Controls
            If match(c) Then Return c
            Dim inner As Control = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens a fresh copy of the demo project with File > Open Project, declining to save the one
    ''' open before.
    ''' </summary>
    Private Function OpenDemo() As String
        ' A new temporary copy per call keeps edited labels, attribute changes and deleted folders
        ' from reaching other tests.
        Dim projFile As String = DemoCopy()
        ' Both timers must be running before the click, since PerformClick returns only after the
        ' modal boxes close and their message loops are what fire the ticks. If no save prompt
        ' comes up, its timer simply never matches.
        Using t1 As Timer = AnswerBox("save the project before opening", "No", shown), t2 As Timer = AnswerFileDialog(projFile)
            p.appOpenProjectToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(projFile, p.CurrentProjectPath)
        ' Loaded waits, up to Settle's 15 seconds, for the load flag and the wait cursor to clear,
        ' so later steps see the finished device list.
        Assert.True(Loaded())
        shown.Clear()
        Return projFile
    End Function

    Private Function SetInputLabel(ByVal label As String) As Boolean
        ' The first input channel of device index 1 is the channel the label tests in these files
        ' edit. The read-back through Settle returns False if the new label has not appeared
        ' within 15 seconds.
        Dim chan = p.nimDeviceList(1).AudioInChans(0)
        chan.Label = label
        Return Settle(Function() chan.Label = label)
    End Function

    <Fact>
    Public Sub OpenProjectListsItsDevices()
        OpenDemo()
        Dim types As New List(Of DeviceTypeId)
        For Each d In p.nimDeviceList
            types.Add(d.TypeId)
        Next
        ' The demo project holds nine devices, so the Network Overview grid is expected to show 9
        ' rows as well.
        Assert.Equal(9, types.Count)
        Assert.Contains(DeviceTypeId.DEVICE_TYPE_ALLFRAME_0, types)
        Assert.Equal(9, IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.RowCount)
        Assert.EndsWith(" - Demo", p.Text)
        Assert.Contains(p.nimEventLog.Contents, Function(l) l.EndsWith("Project loaded from disk: Demo.nmp"))
    End Sub

    <Fact>
    Public Sub ProjectOnTheCommandLineIsOpenedOffline()
        ' Launch comes first because a first start resets the command line to empty, which would
        ' wipe the path set next.
        Launch()
        Dim projFile As String = DemoCopy()
        SetCommandLine(projFile)
        ' As the main window's OnShown does with its command line.
        Assert.True(IxsaBexMDIParentUtil.ProjectFileOpenCommandLineParser())
        OfflineOnlineTransitionUtil.SwitchToOfflineMode()
        ' Restores an empty command line so no later parser call finds this test's path.
        SetCommandLine()
        Assert.True(Loaded())
        Assert.Equal(projFile, p.CurrentProjectPath)
        Assert.Equal(9, p.nimDeviceList.Count)
        Assert.Equal(ApiExecMode.API_EXEC_LOCAL_MODE, p.NMI.ExecMode)
    End Sub

    <Fact>
    Public Sub OnlineOpenDeclinedKeepsTheOpenProjectAndTheSceneCommands()
        OpenDemo()
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("SceneManagerChildForm")
        Dim scenes As SceneManagerChildForm = IxsaBex.My.MyProject.Forms.SceneManagerChildForm
        Assert.True(Settle(Function() scenes.Visible AndAlso scenes.sceneManagerSaveButton.Enabled))
        ' Kept so the test can show by identity, not by content, that the refused load left the
        ' same project object in place.
        Dim project As Project_XML_Class = p.myProject
        ' Another project whose first device is another physical unit: online, its load warns.
        Dim other As String = DemoCopy()
        ' Only this identifier changes; the rest of the copy stays identical to the demo.
        File.WriteAllText(other, File.ReadAllText(other).Replace("caa5d1ae-46be-4724-9c04-9acea3f4410a", "caa5d1ae-46be-4724-9c04-000000000000"))
        ' The warning only comes online, so live mode is set just for the call. It is put back to
        ' local before any assertion, so a failed assertion cannot leave later tests in live mode.
        p.NMI.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE
        Using t As Timer = AnswerBox("load the project anyway", "No", shown)
            Assert.False(IxsaBexMDIParentUtil.OpenProject(other))
        End Using
        p.NMI.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        ' Assert.Single fails if the No answer led to further boxes, and its one text must carry
        ' the device warning.
        Assert.Contains("Physical devices in the network differ", Assert.Single(shown))
        Assert.Same(project, p.myProject)
        ' The Save button, enabled before the attempt, must still be enabled, so the declined load
        ' did not reset the scene commands.
        Assert.True(scenes.sceneManagerSaveButton.Enabled)
    End Sub

    <Fact>
    Public Sub FileOfNewerFormatIsRefused()
        Dim projFile As String = DemoCopy()
        Dim newer As Version = GetCurrentDLLFileFormatVersionID()
        File.WriteAllText(projFile, File.ReadAllText(projFile).Replace("<FileFormatIDTag>" & newer.ToString() & "<", "<FileFormatIDTag>" & (newer.Major + 1) & ".0.0.0<"))
        Using t As Timer = AnswerBox("could not be loaded", "OK", shown)
            Assert.False(IxsaBexMDIParentUtil.OpenProject(projFile))
        End Using
        Assert.Contains("newer version", Assert.Single(shown))
        ' The refused file must not have become the current project.
        Assert.NotEqual(projFile, p.CurrentProjectPath)
    End Sub

    <Fact>
    Public Sub NewProjectMakesFolderTreeAndClearsLabelsAndComments()
        OpenDemo()
        Assert.True(SetInputLabel("Kick"))
        ' A device comment is set alongside the label so the test can check that the new project
        ' clears both.
        CType(p.nimDeviceList(1).UserData, UI_Device_Entry_Class).DevComments = "Stage left"
        ' Only the folder of a throwaway copy is used, as a fresh temporary root for the new
        ' project.
        Dim root As String = Path.GetDirectoryName(DemoCopy())
        ' Three timers cover the boxes New may show: No to saving the open project, Yes to
        ' continuing, then the name entered in the file dialog.
        Using t1 As Timer = AnswerBox("save the current project", "No", shown), t2 As Timer = AnswerBox("Do you want to continue?", "Yes", shown), t3 As Timer = AnswerFileDialog(Path.Combine(root, "Show.nmp"))
            p.appNewProjectToolStripMenuItem.PerformClick()
            ' The program puts Show.nmp into a Show subfolder of the chosen folder. The wait stays
            ' inside Using so the timers live until the new path is set.
            Assert.True(Settle(Function() p.CurrentProjectPath = Path.Combine(root, "Show", "Show.nmp")))
        End Using
        Assert.True(File.Exists(p.CurrentProjectPath))
        ' Each folder of the project tree is checked under the new Show folder, with its own name
        ' as the failure message.
        For Each folder As String In {"Project Scenes", Path.Combine("Project Settings", "Log Files"), Path.Combine("Device Presets", "6416i_65535_1")}
            Assert.True(Directory.Exists(Path.Combine(root, "Show", folder)), folder)
        Next
        Assert.Equal("", p.nimDeviceList(1).AudioInChans(0).Label)
        Assert.Equal("", CType(p.nimDeviceList(1).UserData, UI_Device_Entry_Class).DevComments)
    End Sub

    <Fact>
    Public Sub SaveWritesTheProjectFile()
        Dim projFile As String = OpenDemo()
        Assert.True(SetInputLabel("Snare"))
        ' No timer is started, so the save must complete without any dialog before the file is
        ' read.
        p.appSaveProjectToolStripMenuItem.PerformClick()
        Assert.Contains("<audioInChannelTextTag>Snare</audioInChannelTextTag>", File.ReadAllText(projFile))
        Assert.Contains(p.nimEventLog.Contents, Function(l) l.EndsWith("Project Saved: Demo.nmp"))
    End Sub

    <Fact>
    Public Sub SaveOfReadOnlyFileIsRefused()
        Dim projFile As String = OpenDemo()
        Dim before As String = File.ReadAllText(projFile)
        ' The read-only attribute makes the save fail. It is cleared again after the click so the
        ' temporary copy stays writable.
        File.SetAttributes(projFile, FileAttributes.ReadOnly)
        ' The refusal is a plain message box (Mono draws its text and keeps it in msgbox_text).
        Using t As Timer = Answer(Function(f) f.GetType().Name = "MessageBoxForm",
                                  Function(f)
                                      ' The plain box has no public text, so its private
                                      ' msgbox_text field is read by reflection before its first
                                      ' button is clicked.
                                      shown.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                      Return CType(Find(f, Function(c) TypeOf c Is Button), Button)
                                  End Function)
            p.appSaveProjectToolStripMenuItem.PerformClick()
        End Using
        File.SetAttributes(projFile, FileAttributes.Normal)
        Assert.Contains("Use Save As", Assert.Single(shown))
        ' Unchanged content shows the refused save wrote nothing.
        Assert.Equal(before, File.ReadAllText(projFile))
    End Sub

    <Fact>
    Public Sub SaveAsCopiesPresetsAndScenesAndAsksBeforeOverwriting()
        ' Only the folder of a throwaway copy is used. Each pass saves there as Copy.nmp, which
        ' the program places at Copy\Copy.nmp.
        Dim root As String = Path.GetDirectoryName(DemoCopy())
        Dim target As String = Path.Combine(root, "Copy", "Copy.nmp")
        For pass As Integer = 1 To 2
            ' The second pass saves the demo under the same name again and is asked before
            ' overwriting.
            OpenDemo()
            ' On the first pass the target does not exist yet, so the overwrite timer finds
            ' nothing; on the second pass it answers Yes.
            Using t1 As Timer = AnswerFileDialog(Path.Combine(root, "Copy.nmp")), t2 As Timer = AnswerBox("already exists", "Yes", shown)
                p.appSaveProjectAsToolStripMenuItem.PerformClick()
                Assert.True(Settle(Function() p.CurrentProjectPath = target AndAlso File.Exists(target)))
            End Using
        Next
        ' OpenDemo empties shown at the start of each pass, so the single text is the second
        ' pass's overwrite question.
        Assert.Contains("Project Copy already exists", Assert.Single(shown))
        ' The demo's preset and scene files must be copied into the new project's tree.
        Assert.True(File.Exists(Path.Combine(root, "Copy", "Device Presets", "6416i_65535_1", "Preset_01_Demo.nmd")))
        Assert.True(File.Exists(Path.Combine(root, "Copy", "Project Scenes", "Scene_01_Demo.nms")))
    End Sub

    <Fact>
    Public Sub SaveAsOfProjectWithoutPresetFoldersCopiesItsScenes()
        Dim root As String = Path.GetDirectoryName(OpenDemo())
        ' Deletes every device's preset folder but keeps Device Presets itself, so Save As meets
        ' an empty preset tree.
        For Each folder As String In Directory.GetDirectories(Path.Combine(root, "Device Presets"))
            Directory.Delete(folder, True)
        Next
        Dim target As String = Path.Combine(root, "Bare", "Bare.nmp")
        ' A failed save shows its error in a plain message box, answered so the test goes on.
        Using t1 As Timer = AnswerFileDialog(Path.Combine(root, "Bare.nmp")),
              t2 As Timer = Answer(Function(f) f.GetType().Name = "MessageBoxForm", Function(f) CType(Find(f, Function(c) TypeOf c Is Button), Button))
            p.appSaveProjectAsToolStripMenuItem.PerformClick()
            ' Passes only if Save As went on past any error box to write the file and switch the
            ' current path.
            Assert.True(Settle(Function() p.CurrentProjectPath = target AndAlso File.Exists(target)))
        End Using
        Assert.True(File.Exists(Path.Combine(root, "Bare", "Project Scenes", "Scene_01_Demo.nms")))
    End Sub

    <Fact>
    Public Sub PresetFolderNamedForAnotherUserIdIsFound()
        Dim projFile As String = OpenDemo()
        Dim presets As String = Path.Combine(Path.GetDirectoryName(projFile), "Device Presets")
        ' Both the folder and the preset file get new names. The slot's name can then only come
        ' from what VerifyPresets finds on disk.
        Directory.Move(Path.Combine(presets, "6416i_65535_1"), Path.Combine(presets, "6416i_7_1"))
        File.Move(Path.Combine(presets, "6416i_7_1", "Preset_01_Demo.nmd"), Path.Combine(presets, "6416i_7_1", "Preset_01_Kit.nmd"))
        ' The entry of the first analog-input device in the network; First throws if there is
        ' none.
        Dim entry As UI_Device_Entry_Class = p.NMI.DeviceList.First(Function(d) d.TypeId = DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0).UserData
        p.myProject.VerifyPresets(p.UI_Dev_Table, Path.GetDirectoryName(projFile))
        ' The slot takes the name of the preset file found in the device's folder.
        Assert.Equal("Kit", entry.PresetList(0).PresetName)
    End Sub

    <Fact>
    Public Sub CloseProjectOffersToSaveAndClearsTheDevices()
        OpenDemo()
        Assert.True(SetInputLabel("Bass"))
        ' No answers the offer to save, so the project closes without writing the new label.
        Using t As Timer = AnswerBox("save the project before closing", "No", shown)
            p.appCloseProjectToolStripMenuItem.PerformClick()
        End Using
        Assert.Single(shown)
        Assert.Equal(0, p.nimDeviceList.Count)
        Assert.Equal("", p.CurrentProjectPath)
        Assert.Contains(p.nimEventLog.Contents, Function(l) l.EndsWith("Project Closed: Demo.nmp"))
    End Sub

    <Fact>
    Public Sub CloseWhoseSaveIsRefusedKeepsTheProjectOpen()
        Dim projFile As String = OpenDemo()
        Assert.True(SetInputLabel("Horn"))
        ' Read-only again, so the save chosen with Yes fails, and the close is expected to stop
        ' there.
        File.SetAttributes(projFile, FileAttributes.ReadOnly)
        ' Yes to saving first, then OK to the read-only refusal (a plain message box).
        Using t1 As Timer = AnswerBox("save the project before closing", "Yes", shown),
              t2 As Timer = Answer(Function(f) f.GetType().Name = "MessageBoxForm", Function(f) CType(Find(f, Function(c) TypeOf c Is Button), Button))
            p.appCloseProjectToolStripMenuItem.PerformClick()
        End Using
        File.SetAttributes(projFile, FileAttributes.Normal)
        ' The path and the unsaved Horn label both remain, so the close did not go ahead after the
        ' failed save.
        Assert.Equal(projFile, p.CurrentProjectPath)
        Assert.Equal("Horn", p.nimDeviceList(1).AudioInChans(0).Label)
    End Sub

End Class

''' <summary>
''' File > Exit ends the program's main window, so this class runs after all others (see
''' ExitLastOrderer).
''' </summary>
Public Class ExitTests

    ''' <summary>
    ''' Collects the text of the save offer shown on exit.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    <Fact>
    Public Sub ExitOffersToSaveAndStoresWindowBounds()
        Dim p As IxsaBexMDIParent = Launch()
        ' Opens the copy by a direct call rather than through the menu, so no file dialog needs
        ' answering.
        Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
        Dim chan = p.nimDeviceList(1).AudioInChans(0)
        chan.Label = "Keys"
        Assert.True(Settle(Function() chan.Label = "Keys"))
        ' The window is made normal first so the bounds set apply to it as shown. The expected
        ' value is then read back from the form rather than taken from the literal rectangle, in
        ' case the form adjusts it.
        p.WindowState = FormWindowState.Normal
        p.DesktopBounds = New Drawing.Rectangle(20, 30, 900, 700)
        Dim bounds As Drawing.Rectangle = p.DesktopBounds
        Using t As Timer = AnswerBox("save the project before exiting", "No", shown)
            p.appExitToolStripMenuItem.PerformClick()
        End Using
        Assert.Single(shown)
        Assert.True(p.IsDisposed)
        ' The settings must hold the bounds and state the window had when it exited.
        Assert.Equal(bounds, IxsaBex.My.MySettings.Default.MainWindowBounds)
        Assert.Equal(FormWindowState.Normal, IxsaBex.My.MySettings.Default.MainWindowState)
    End Sub

End Class

''' <summary>
''' Runs the test classes in their usual order, with ExitTests last.
''' </summary>
Public Class ExitLastOrderer
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal testCollections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        ' The sort key is a Boolean, and False sorts before True, so each collection whose name
        ' ends in .ExitTests moves to the end. OrderBy is stable, so the rest keep their incoming
        ' order: VBTests.ExitTests, B, C comes back as B, C, VBTests.ExitTests.
        Return testCollections.OrderBy(Function(c) c.DisplayName.EndsWith("." & NameOf(ExitTests)))
    End Function
End Class
