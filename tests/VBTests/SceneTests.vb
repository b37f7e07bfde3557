' Exercises the Scene Manager's save, recall, clear, lock, rename, validate and auto-loader
' commands on the project's scene slots. It clicks the window's buttons and menu items and answers
' program boxes with AnswerBox timers. OpenScenes prepares each test: it sets a forms
' synchronization context, calls OpenDemo and Loaded, then shows the Scene Manager. Slots are
' picked by scene number through SelectScene and read back through Entry. On disk they are checked
' as Scene_NN_Name.nms files in Project Scenes. The label of the first input on device index 1
' serves as the setting a scene stores and restores.
Imports System.IO
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Scene Manager jobs on a copy of the demo project, offline, through the window's own buttons
''' and menu items.
''' </summary>
Public Class SceneTests

    ''' <summary>
    ''' Unlike Launch, these properties only fetch the default instances and never show the main
    ''' window, so OpenScenes or its steps must run first.
    ''' </summary>
    Private Shared ReadOnly Property Parent As IxsaBexMDIParent
        Get
            Return IxsaBex.My.MyProject.Forms.IxsaBexMDIParent
        End Get
    End Property

    Private Shared ReadOnly Property Scenes As SceneManagerChildForm
        Get
            Return IxsaBex.My.MyProject.Forms.SceneManagerChildForm
        End Get
    End Property

    ''' <summary>
    ''' Opens a fresh demo copy and the Scene Manager as Windows > Scene Manager does.
    ''' </summary>
    Private Shared Function OpenScenes() As SceneManagerChildForm
        ' Completion events of the program's background workers go to the context in force when they
        ' start; a user's program has the forms one there, a test thread has the runner's.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        OpenDemo()
        Assert.True(Loaded())
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("SceneManagerChildForm")
        ' Waits up to Settle's 15 seconds for the window to appear before the tests use its grid.
        Assert.True(Settle(Function() Scenes.Visible))
        Return Scenes
    End Function

    ''' <summary>
    ''' Makes the row of the given scene number current, as a click on its lock cell does.
    ''' </summary>
    Private Shared Sub SelectScene(ByVal number As Integer)
        Dim g As DataGridView = Scenes.sceneManagerDataGridView
        ' Every row is scanned, so with duplicate numbers the last match becomes current, and with
        ' no match the current cell stays as it was.
        For Each r As DataGridViewRow In g.Rows
            If CInt(r.Cells(Scenes.sceneManagerNumberColumn.Index).Value) = number Then
                g.CurrentCell = r.Cells(Scenes.sceneManagerLockColumn.Index)
            End If
        Next
        ' Lets the grid's pending events run before the caller clicks a button that depends on the
        ' selection.
        Application.DoEvents()
    End Sub

    Private Shared Function SceneDir() As String
        Return Path.Combine(Parent.CurrentProjectDirectory, "Project Scenes")
    End Function

    Private Shared Function Entry(ByVal number As Integer) As Pro64_A_Net_File_IO.Scene_List_Entry_Class
        ' Scene numbers start at 1 and the list at 0, so scene 2 is ProjScenes(1).
        Return Parent.Scene_List.ProjScenes(number - 1)
    End Function

    Private Shared Function InputLabel() As NMIAudioInputChan
        Return Parent.NMI.DeviceList(1).AudioInChans(0)
    End Function

    Private Shared Sub SetLabel(ByVal text As String)
        InputLabel().Label = text
        ' Waits for the label to read back so a scene saved next holds the new value.
        Assert.True(Settle(Function() InputLabel().Label = text))
    End Sub

    ''' <summary>
    ''' Saves the current settings into the given empty scene row with the Save button.
    ''' </summary>
    Private Shared Sub SaveScene(ByVal number As Integer)
        SelectScene(number)
        ' A local list so the check counts only the boxes of this save.
        Dim asked As New List(Of String)
        Using AnswerBox("save the Scene as", "Yes", asked)
            Scenes.sceneManagerSaveButton.PerformClick()
            ' Waits for the box to be answered. A save that shows no box leaves asked empty and
            ' fails Assert.Single after Settle's 15 seconds.
            Settle(Function() asked.Count > 0)
        End Using
        Assert.Single(asked)
    End Sub

    <Fact>
    Public Sub SceneManagerShowsNinetyNineScenesOfTheProject()
        Dim sm As SceneManagerChildForm = OpenScenes()
        ' The grid shows 99 slots, row indexes 0 to 98. The demo fills the first slot with Demo,
        ' and the number column holds text, so row 98 shows the string 99.
        Assert.Equal(99, sm.sceneManagerDataGridView.RowCount)
        Assert.Equal("Demo", sm.sceneManagerDataGridView(sm.sceneManagerSceneNameColumn.Index, 0).Value)
        Assert.Equal("99", sm.sceneManagerDataGridView(sm.sceneManagerNumberColumn.Index, 98).Value)
        Assert.True(Entry(1).SceneValidStatus)
    End Sub

    <Fact>
    Public Sub SavedSceneRecalledRestoresTheChannelSettings()
        OpenScenes()
        SetLabel("Vocal")
        ' Saving into empty slot 2 names it Scene 02 and writes Scene_02_Scene 02.nms: the
        ' two-digit number, then the name.
        SaveScene(2)
        Assert.True(File.Exists(Path.Combine(SceneDir(), "Scene_02_Scene 02.nms")))
        Assert.Equal("Scene 02", Entry(2).SceneName)
        Assert.True(Entry(2).SceneValidStatus)

        SetLabel("Changed")
        Scenes.sceneManagerRecallButton.PerformClick()
        ' Recall must bring back the label saved with the scene. Waiting on Scenes.Enabled too
        ' lets the recall finish before the save item is checked.
        Assert.True(Settle(Function() InputLabel().Label = "Vocal" AndAlso Scenes.Enabled))
        Assert.True(Parent.appSaveProjectToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub SaveWithoutAProjectWarns()
        ' Sets the context itself because this test does not go through OpenScenes.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        OpenDemo()
        Assert.True(Loaded())
        ' Closes the project before the Scene Manager opens, so there is no project to store a
        ' scene in.
        IxsaBexMDIParentUtil.CloseProject(False)
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("SceneManagerChildForm")
        Assert.True(Settle(Function() Scenes.Visible))
        SelectScene(3)
        Dim shown As New List(Of String)
        Using AnswerBox("Scenes are stored as part of a project", "OK", shown)
            Scenes.sceneManagerSaveButton.PerformClick()
            Settle(Function() shown.Count > 0)
        End Using
        Assert.Single(shown)
        ' The slot keeps the empty-scene name after the warning.
        Assert.Equal(Pro64_A_Net_File_IO.Scene_List_Class.EMPTY_SCENE_NAME_STR, Entry(3).SceneName)
    End Sub

    <Fact>
    Public Sub ClearAllUnlockedLeavesTheLockedScene()
        Dim sm As SceneManagerChildForm = OpenScenes()
        ' Slot 2 gets an unlocked scene so Clear All has something to remove, while slot 1's Demo
        ' scene gets locked.
        SaveScene(2)
        SelectScene(1)
        sm.sceneManagerLockSceneToolStripMenuItem.PerformClick()
        Assert.True(Entry(1).SceneLockStatus)
        ' With the locked slot current, Clear is disabled.
        Assert.False(sm.sceneManagerClearButton.Enabled)

        ' The box texts are not checked, so a throwaway list takes them.
        Using AnswerBox("clear all the unlocked Scenes", "Yes", New List(Of String))
            sm.sceneManagerClearAllScenesToolStripMenuItem.PerformClick()
        End Using
        ' The locked scene and its file survive, while the unlocked one loses both its name and
        ' its file.
        Assert.Equal("Demo", Entry(1).SceneName)
        Assert.True(File.Exists(Path.Combine(SceneDir(), "Scene_01_Demo.nms")))
        Assert.Equal(Pro64_A_Net_File_IO.Scene_List_Class.EMPTY_SCENE_NAME_STR, Entry(2).SceneName)
        Assert.False(File.Exists(Path.Combine(SceneDir(), "Scene_02_Scene 02.nms")))

        ' Slot 1 is still current, so Unlock applies to it and Clear can then remove it.
        sm.sceneManagerUnlockSceneToolStripMenuItem.PerformClick()
        Assert.False(Entry(1).SceneLockStatus)
        Using AnswerBox("clear the Scene", "Yes", New List(Of String))
            sm.sceneManagerClearButton.PerformClick()
        End Using
        Assert.False(File.Exists(Path.Combine(SceneDir(), "Scene_01_Demo.nms")))
        ' With no scene left, Clear All is disabled.
        Assert.False(sm.sceneManagerClearAllScenesToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub ClearAfterAFailedRenameDeletesTheScenesOwnFile()
        Dim sm As SceneManagerChildForm = OpenScenes()
        ' A file already under the new name stops the rename; the slot keeps its stored name.
        File.WriteAllText(Path.Combine(SceneDir(), "Scene_01_Live.nms"), "another file")
        Dim g As DataGridView = sm.sceneManagerDataGridView
        ' The name cell of row 0, which is scene 1.
        g.CurrentCell = g(sm.sceneManagerSceneNameColumn.Index, 0)
        Dim asked As New List(Of String)
        Using AnswerBox("rename the Scene", "Yes", asked)
            ' BeginEdit(True) selects the editor's text. Setting its Text, marking the cell dirty
            ' and calling EndEdit then commit the new name as typing would, which raises the
            ' rename question.
            Assert.True(g.BeginEdit(True))
            g.EditingControl.Text = "Live"
            g.NotifyCurrentCellDirty(True)
            g.EndEdit()
            Settle(Function() asked.Count > 0)
        End Using
        ' The existing file blocked the rename, so slot 1 keeps Demo.
        Assert.Equal("Demo", Entry(1).SceneName)

        Using AnswerBox("clear the Scene", "Yes", asked)
            sm.sceneManagerClearButton.PerformClick()
        End Using
        ' Clear removes the file under the stored name and leaves the blocking file alone.
        Assert.False(File.Exists(Path.Combine(SceneDir(), "Scene_01_Demo.nms")))
        Assert.True(File.Exists(Path.Combine(SceneDir(), "Scene_01_Live.nms")))
    End Sub

    <Fact>
    Public Sub ValidateMarksAGoodSceneOkAndABrokenOneAlert()
        Dim sm As SceneManagerChildForm = OpenScenes()
        SelectScene(1)
        ' Validating only the current slot marks the intact demo scene valid, and Recall stays
        ' enabled.
        sm.sceneManagerValidateSceneSettingsToolStripMenuItem.PerformClick()
        Assert.True(Entry(1).SceneValidStatus)
        Assert.True(sm.sceneManagerRecallButton.Enabled)

        File.WriteAllText(Path.Combine(SceneDir(), "Scene_01_Demo.nms"), "<broken")
        ' The scene file now holds malformed text, and Validate All re-reads every slot, so slot 1
        ' turns invalid.
        sm.sceneManagerValidateAllSceneSettingsToolStripMenuItem.PerformClick()
        Assert.False(Entry(1).SceneValidStatus)
        Assert.False(sm.sceneManagerRecallButton.Enabled)
    End Sub

    <Fact>
    Public Sub AutoLoaderRecallsTheProjectScenesUntilAborted()
        Dim sm As SceneManagerChildForm = OpenScenes()
        ' Kept so the auto loader's recall can be recognised by the label returning to the demo's
        ' value.
        Dim demoLabel As String = InputLabel().Label
        SetLabel("Changed")
        ' The flag the program takes at start from its /SceneAutoLoader switch.
        SetCommandLine("/SceneAutoLoader")
        ' The switch goes through the real parser, then the command line is emptied so later tests
        ' do not see it.
        Parent.sceneAutoLoader_EnabledFlag = IxsaBexMDIParentUtil.SceneAutoLoaderCommandLineParser()
        SetCommandLine()
        ' Re-initialised after the flag is set, after which the launch item must be available.
        sm.InitializeSceneManagerDataGridViewDefaultSettings()
        Assert.True(sm.sceneManagerLaunchAutoLoaderToolStripMenuItem.Available)
        Using AnswerBox("Auto Loader", "Yes", New List(Of String))
            sm.sceneManagerLaunchAutoLoaderToolStripMenuItem.PerformClick()
        End Using
        ' Waits for the first recall to restore the demo label while the abort button still shows.
        Assert.True(Settle(Function() InputLabel().Label = demoLabel))
        Assert.True(sm.sceneManagerAutoLoadAbortButton.Visible)
        sm.sceneManagerAutoLoadAbortButton.PerformClick()
        Assert.False(sm.sceneManagerAutoLoadAbortButton.Visible)
        Assert.True(sm.sceneManagerLaunchAutoLoaderToolStripMenuItem.Enabled)
        ' The scene being sent still completes, and no other follows.
        Assert.True(Settle(Function() Parent.appSaveProjectToolStripMenuItem.Enabled))
        ' Checked again after a one-second pause, so the save item must stay enabled after the
        ' abort and not just at one moment.
        Pause(1000)
        Assert.True(Parent.appSaveProjectToolStripMenuItem.Enabled)
    End Sub

End Class
