' Drives the main window's menu commands without a network, clicking each menu item and checking
' the form, setting, file, clipboard text or message that results. A modal form is handled by
' registering an answer before the click: the answer runs while the form is open, fills in its
' controls and names the button to press. Message boxes are matched by part of their text,
' answered, and their text is collected for later asserts. Settings and the ramping service last
' beyond a single test, so the tests that change them put back the old values or switch ramping
' off before they finish.
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports IxsaBex
Imports Pro64ANetUtil

''' <summary>
''' The main window's Network, Tools, Windows, Help and Diagnostics menu jobs, offline, each through
''' the menu item or the form that the item opens.
''' </summary>
Public Class AppMenuTests

    <Fact>
    Public Sub EventLogStartsWithLaunchCopiesAndClearsAfterConfirm()
        ' The log opened right after launch must show the launch entry as its first line.
        Dim p As IxsaBexMDIParent = Launch()
        p.appEventLogToolStripMenuItem.PerformClick()
        Dim log As EventLogChildForm = p.MdiChildren.OfType(Of EventLogChildForm)().Single()
        Assert.Contains("Application Launch", log.LogListBox.Items(0).ToString())

        ' Clearing the selection before choosing index 0 leaves only the launch line selected, so
        ' the copied text can only come from that line.
        log.LogListBox.Focus()
        log.LogListBox.ClearSelected()
        log.LogListBox.SelectedIndex = 0
        log.eventLogCopyToolStripMenuItem.PerformClick()
        Assert.Contains("Application Launch", Clipboard.GetText())

        Dim asked As New List(Of String)
        ' The confirmation box is found by its text, answered Yes, and its text is added to asked;
        ' Assert.Single then shows that the question came exactly once.
        Using AnswerBox("clear all logged events", "Yes", asked)
            log.eventLogClearTextToolStripMenuItem.PerformClick()
        End Using
        Assert.Single(asked)
        ' Both the visible list and the parent's nimEventLog must be empty, so Clear cannot simply
        ' hide the lines on screen.
        Assert.Equal(0, log.LogListBox.Items.Count)
        Assert.Equal(0, p.nimEventLog.Count)
        log.Close()
    End Sub

    <Fact>
    Public Sub EventLogClearAnsweredNoKeepsTheLines()
        Dim p As IxsaBexMDIParent = Launch()
        ' Writing a line here means the log has something to keep, so equal counts after answering
        ' No show that nothing was removed.
        EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.INFO_TYPE, "kept")
        p.appEventLogToolStripMenuItem.PerformClick()
        Dim log As EventLogChildForm = p.MdiChildren.OfType(Of EventLogChildForm)().Single()
        Dim lines As Integer = log.LogListBox.Items.Count
        Dim asked As New List(Of String)
        Using AnswerBox("clear all logged events", "No", asked)
            log.eventLogClearTextToolStripMenuItem.PerformClick()
        End Using
        Assert.Single(asked)
        Assert.Equal(lines, log.LogListBox.Items.Count)
        Assert.Equal(lines, p.nimEventLog.Count)
        log.Close()
    End Sub

    <Fact>
    Public Sub WorkOfflineLeavesTheNetwork()
        Dim p As IxsaBexMDIParent = Launch()
        ' Starting from API_EXEC_MODE_NONE gives the click a real change to make, from no mode to
        ' local mode.
        p.NMI.ExecMode = ApiExecMode.API_EXEC_MODE_NONE
        p.appWorkOfflineToolStripMenuItem.PerformClick()
        Assert.Equal(ApiExecMode.API_EXEC_LOCAL_MODE, p.NMI.ExecMode)
        Assert.Equal("Offline", p.onlineModeToolStripLabel.Text)
        ' The Network menu is opened before Checked is read, so the tick is seen as a user would
        ' see it, and the menu is closed again afterwards.
        p.appNetworkMenu.ShowDropDown()
        Assert.True(p.appWorkOfflineToolStripMenuItem.Checked)
        p.appNetworkMenu.HideDropDown()
    End Sub

    <Fact>
    Public Sub WorkOnlineWithNoPortChosenKeepsThePortDialogOpen()
        Dim p As IxsaBexMDIParent = Launch()
        ' A project just opened has no unsaved work, so going online asks first for the port.
        Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Assert.True(Loaded())
        ' OK is offered only while a port is listed; a plain file under a port's name is listed.
        Dim port As String = "/dev/ttyUSB8" & New Random().Next(10)
        File.WriteAllText(port, "")
        Dim shown As New List(Of String)
        Dim presses As Integer = 0
        ' OK with no port chosen; once the message is answered, Cancel if the dialog is still open.
        Using AnswerBox("Please select Com Port", "OK", shown)
            Using Answer(Function(f) TypeOf f Is ComPortSelectDialog,
                         Function(f)
                             ' The combo box text is cleared on each press so no port is ever
                             ' chosen; the first press is OK, and the second press is Cancel if
                             ' the dialog is still open.
                             Dim d As ComPortSelectDialog = CType(f, ComPortSelectDialog)
                             presses += 1
                             d.comportIDComboBox.Text = ""
                             Return If(presses = 1, d.OK_Button, d.Cancel_Button)
                         End Function, True)
                p.appWorkOnlineToolStripMenuItem.PerformClick()
            End Using
        End Using
        File.Delete(port)
        ' Exactly one "Please select Com Port" message and two presses show that OK with no port
        ' left the dialog open and did not close it.
        Assert.Single(shown)
        Assert.Equal(2, presses)
    End Sub

    <Fact>
    Public Sub OnlinePromptClosedByItsTitleBarAnswersCancelAfterAnEarlierChoice()
        Launch()
        ' The prompt going online with unsaved work shows; it is the same window each time.
        Dim dlg As SaveSaveAsDialog = IxsaBex.My.MyProject.Forms.SaveSaveAsDialog
        Using Answer(Function(f) TypeOf f Is SaveSaveAsDialog, Function(f) CType(f, SaveSaveAsDialog).Discard_Button)
            Assert.Equal(SaveSaveAsDialog.SaveSaveAsDialogResult.DISCARD, dlg.ShowDialog(SaveSaveAsDialog.SaveSaveAsDialogPromptType.NORMAL_TERSE_DIALOG))
        End Using
        ' Closed the next time as the title bar's close button does.
        Using t As New Timer With {.Interval = 200}
            ' The timer ticks every 200 ms until the dialog is visible; stopping the timer before
            ' Close makes sure the dialog is closed only once.
            AddHandler t.Tick, Sub()
                                   If dlg.Visible Then
                                       t.Stop()
                                       dlg.Close()
                                   End If
                               End Sub
            t.Start()
            Assert.Equal(SaveSaveAsDialog.SaveSaveAsDialogResult.CANCEL, dlg.ShowDialog(SaveSaveAsDialog.SaveSaveAsDialogPromptType.NORMAL_TERSE_DIALOG))
        End Using
    End Sub

    <Fact>
    Public Sub PreferencesAreKeptInSettings()
        Dim p As IxsaBexMDIParent = Launch()
        Dim s As IxsaBex.My.MySettings = IxsaBex.My.MySettings.Default
        ' Each check box is set to the opposite of its stored value, so a saved change can always
        ' be told apart from the old value.
        Dim before As Boolean() = {s.showStartUpReadMeWindow, s.FullScreenStartMode, s.AlertNewFirmwareAvailable}
        Using Answer(Function(f) TypeOf f Is UserPreferencesDialog,
                     Function(f)
                         Dim d As UserPreferencesDialog = CType(f, UserPreferencesDialog)
                         d.showStartUpScreenCheckBox.Checked = Not before(0)
                         d.startInfullScreenModeCheckBox.Checked = Not before(1)
                         d.alertFirmwareAvailableCheckBox.Checked = Not before(2)
                         Return d.OK_Button
                     End Function)
            p.appPreferencesToolStripMenuItem.PerformClick()
        End Using
        ' Save followed by Reload reads the values back from the stored settings, not from memory,
        ' so the test shows they were really persisted.
        s.Save()
        s.Reload()
        Assert.Equal({Not before(0), Not before(1), Not before(2)}, {s.showStartUpReadMeWindow, s.FullScreenStartMode, s.AlertNewFirmwareAvailable})
        ' The old values are put back and saved, so later tests and later runs start from the same
        ' preferences.
        s.showStartUpReadMeWindow = before(0) : s.FullScreenStartMode = before(1) : s.AlertNewFirmwareAvailable = before(2)
        s.Save()
    End Sub

    <Fact>
    Public Sub AboutListsTheAssemblyVersions()
        Dim p As IxsaBexMDIParent = Launch()
        Dim lines As String = Nothing
        Using Answer(Function(f) TypeOf f Is aboutBox,
                     Function(f)
                         lines = CType(f, aboutBox).AssemblyInfoTextBox.Text
                         Return CType(f, aboutBox).OKButton
                     End Function)
            p.AboutToolStripMenuItem.PerformClick()
        End Using
        ' Each of these six assemblies must appear in the about text as its name, ", v" and its
        ' four-part version.
        For Each a As Reflection.Assembly In {GetType(IxsaBexMDIParent).Assembly, Pro64AnetNim.DataInterface.NetworkManager.Info.AssemblyReference,
                                              Pro64_A_Net_File_IO.Info.AssemblyReference, Pro64CustomControls.Info.AssemblyReference,
                                              Pro64ANetUtil.Info.AssemblyReference, Pro64AnetNim.Info.AssemblyReference}
            Assert.Contains(a.GetName().Name & ", v" & a.GetName().Version.ToString(), lines)
        Next
    End Sub

    <Fact>
    Public Sub UserGuideAbsentNamesItsFolder()
        Dim p As IxsaBexMDIParent = Launch()
        Dim shown As New List(Of String)
        ' The user guide is not present here, so the click shows a message that must name the
        ' missing file's folder: Documents under the application directory.
        Using AnswerBox("User Guide", "OK", shown)
            p.Pro64UserGuideToolStripMenuItem.PerformClick()
        End Using
        Dim text As String = shown.Single()
        Assert.Contains("cannot be found", text)
        Assert.Contains(Path.Combine(IxsaBex.My.MyProject.Application.Info.DirectoryPath, "Documents"), text)
    End Sub

    <Fact>
    Public Sub OnlineSupportOpensTheSupportPageInTheBrowser()
        Dim p As IxsaBexMDIParent = Launch()
        Dim record As String = Path.Combine(Path.GetTempPath(), "IExplore-addresses.txt")
        ' Deleting the record first stops a file left by an earlier run from passing the test.
        File.Delete(record)
        ' The browser stand-in is found on PATH, as the program finds the browser by its name.
        Dim stubDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/Browser"))
        ' The stub folder is put ahead of the rest of PATH, so a program found by name resolves to
        ' it first.
        Environment.SetEnvironmentVariable("PATH", stubDir & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        p.appOnlineSupportToolStripMenuItem.PerformClick()
        ' The record only appears after the started program has run, so the check waits for the
        ' file to exist instead of reading it at once.
        Assert.True(Settle(Function() File.Exists(record)))
        Assert.Equal("http://www.garvavik.com/Support/Contact-Garvavik-Support.cfm", File.ReadAllText(record).Trim())
    End Sub

    <Fact>
    Public Sub WindowsMenuListsRestoresAndClosesAll()
        Dim p As IxsaBexMDIParent = Launch()
        p.appEventLogToolStripMenuItem.PerformClick()
        p.appSceneManagerToolStripMenuItem.PerformClick()
        Dim log As Form = p.MdiChildren.OfType(Of EventLogChildForm)().Single()
        log.WindowState = FormWindowState.Minimized

        p.appWindowsMenu.ShowDropDown()
        Dim items As List(Of ToolStripItem) = p.appWindowsMenu.DropDownItems.Cast(Of ToolStripItem)().ToList()
        ' The window entries begin two items after Close All, so the window list starts at that
        ' position.
        Dim first As Integer = items.IndexOf(p.appCloseAllToolStripMenuItem) + 2
        ' Each entry's text is a number, a space and the window title, for example "1 Event Log";
        ' the text after the first space must match the MDI child titles in the same order.
        Assert.Equal(p.MdiChildren.Select(Function(f) f.Text), items.Skip(first).Select(Function(i) i.Text.Substring(i.Text.IndexOf(" "c) + 1)))
        ' Clicking the entry at the log's position in MdiChildren must bring the minimized log
        ' back to Normal.
        items(first + Array.IndexOf(p.MdiChildren, log)).PerformClick()
        p.appWindowsMenu.HideDropDown()
        Assert.Equal(FormWindowState.Normal, log.WindowState)

        p.appCloseAllToolStripMenuItem.PerformClick()
        ' The check is on visibility, not on count, because the closed children may still be
        ' listed.
        Assert.Empty(p.MdiChildren.Where(Function(f) f.Visible))
        ' A window must still open from its menu item after Close All.
        p.appNetworkOverviewToolStripMenuItem.PerformClick()
        Assert.True(IxsaBex.My.MyProject.Forms.NetworkOverview1ChildForm.Visible)
    End Sub

    <Fact>
    Public Sub DumpNimDataWritesTheDevices()
        Dim p As IxsaBexMDIParent = Launch()
        ' The demo project has nine devices, so a copy of it is opened only when the current
        ' device list differs from that.
        If p.NMI.DeviceList.Count <> 9 Then Assert.True(IxsaBexMDIParentUtil.OpenProject(DemoCopy()))
        Dim dump As String = Path.Combine(Path.GetTempPath(), "AppMenuTests-nim.xml")
        File.Delete(dump)
        ' The file dialog is answered as a user does: a name typed into its file name box, then Save.
        Using Answer(Function(f) f.Text = "Save As",
                     Function(f)
                         ' The file name box is taken to be the first combo box with empty text;
                         ' the dump path is typed into it.
                         f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = dump
                         Return f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save")
                     End Function)
            p.DumpNIMDataToolStripMenuItem.PerformClick()
        End Using
        Dim doc As New Xml.XmlDocument()
        doc.Load(dump)
        ' Each device label must occur somewhere in the written XML.
        For Each dev As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice In p.NMI.DeviceList
            Assert.Contains(dev.DeviceLabel, doc.OuterXml)
        Next
    End Sub

    <Fact>
    Public Sub AutoMicGainRampConfigIsKeptInSettings()
        Launch()
        Dim s As IxsaBex.My.MySettings = IxsaBex.My.MySettings.Default
        ' A value other than the stored one, so the dialog's OK has something to save.
        Dim max As Integer = If(s.AutoMicGainRampMax = 40, 41, 40)
        Dim slots As String() = Nothing
        Using Answer(Function(f) TypeOf f Is AutoMicGainRampConfigDialog,
                     Function(f)
                         Dim d As AutoMicGainRampConfigDialog = CType(f, AutoMicGainRampConfigDialog)
                         ' Reads the formatted text of the slot column for each row, which is what
                         ' the user sees.
                         slots = Enumerable.Range(0, d._AudioSlotOwnerListDataGridView.RowCount).Select(Function(r) d._AudioSlotOwnerListDataGridView(d.AudioSlotColumn.Index, r).FormattedValue.ToString()).ToArray()
                         d.micGainMaxNumericUpDown.Value = max
                         d.micGainMinNumericUpDown.Value = 5
                         d.updatePeriodTrackBar.Value = 500
                         Return d.OK_Button
                     End Function)
            IxsaBex.My.MyProject.Forms.AutoMicGainRampConfigDialog.ShowDialog()
        End Using
        ' The 64 network slots are listed one-based.
        Assert.Equal(Enumerable.Range(1, 64).Select(Function(n) n.ToString()), slots)
        s.Reload()
        ' Reload reads the stored settings back, so all three values must have been saved by OK.
        Assert.Equal({max, 5, 500}, {CInt(s.AutoMicGainRampMax), CInt(s.AutoMicGainRampMin), s.AutoMicGainRampUpdateFreq})
    End Sub

    <Fact>
    Public Sub AutoMicGainRampSlowPeriodIsKept()
        Dim p As IxsaBexMDIParent = Launch()
        Using Answer(Function(f) TypeOf f Is AutoMicGainRampConfigDialog,
                     Function(f)
                         Dim d As AutoMicGainRampConfigDialog = CType(f, AutoMicGainRampConfigDialog)
                         ' Sets the slowest update period, 1750 ms, which the active service must
                         ' then be using after OK.
                         d.updatePeriodTrackBar.Value = AutoMicGainRampService.UpdateFreq.MS_1750
                         Return d.OK_Button
                     End Function)
            IxsaBex.My.MyProject.Forms.AutoMicGainRampConfigDialog.ShowDialog()
        End Using
        Assert.Equal(1750, p.MicGainRampingService.ActiveUpdatePeriod)
        ' Off again, so no channel ramps while the other tests run.
        p.MicGainRampingService.PendingUpdatePeriod = AutoMicGainRampService.UpdateFreq.MS_OFF
        p.MicGainRampingService.StartRampingThread()
    End Sub

    <Fact>
    Public Sub AutoMicGainRampSlotTickedOnFreshSettingsIsKept()
        Dim p As IxsaBexMDIParent = Launch()
        ' The service starts as on fresh settings, with the slot's default value.
        Dim s As IxsaBex.My.MySettings = IxsaBex.My.MySettings.Default
        ' The slot setting is reset to its declared default, then a new service is created and
        ' initialised from it, as on fresh settings.
        s.AutoMicGainRampSlot = CInt(s.Properties("AutoMicGainRampSlot").DefaultValue)
        p.MicGainRampingService = New AutoMicGainRampService()
        p.MicGainRampingService.AutoMicGainRampServiceInit()
        Dim ticked As Boolean
        Using Answer(Function(f) TypeOf f Is AutoMicGainRampConfigDialog,
                     Function(f)
                         Dim d As AutoMicGainRampConfigDialog = CType(f, AutoMicGainRampConfigDialog)
                         ' Activated as a window manager does, then a click on a slot's Ramping box.
                         DeviceEditTests.Raise(d, "OnActivated", EventArgs.Empty)
                         ' Column Ramping, row 63: the last of the 64 slots, internal id 63, shown
                         ' as 64.
                         DeviceEditTests.Raise(d._AudioSlotOwnerListDataGridView, "OnCellContentClick", New DataGridViewCellEventArgs(d.Ramping.Index, 63))
                         ticked = CBool(d._AudioSlotOwnerListDataGridView(d.Ramping.Index, 63).Value)
                         ' Off, so no channel ramps while the other tests run.
                         d.updatePeriodTrackBar.Value = AutoMicGainRampService.UpdateFreq.MS_OFF
                         Return d.OK_Button
                     End Function)
            IxsaBex.My.MyProject.Forms.AutoMicGainRampConfigDialog.ShowDialog()
        End Using
        Assert.True(ticked)
        ' The ticked row becomes the active ramping slot once the dialog's OK is handled.
        Assert.Equal(63, p.MicGainRampingService.ActiveRampingSlot)
        ' No slot is left in the settings for the tests that follow.
        p.MicGainRampingService.PendingRampingSlot = -1
        p.MicGainRampingService.StartRampingThread()
    End Sub

End Class
