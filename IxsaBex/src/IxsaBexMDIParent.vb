Option Explicit On

Imports Microsoft.VisualBasic.ApplicationServices
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO
Imports Pro64CustomControls
Imports IxsaBex.NetworkManagerMessageBox
Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' Acts as the main MDI window of the console: it stays disabled until OnShown has run initSystem,
''' which creates the network interface NMI, the project and scene file objects and the helper
''' utilities, then opens the Network Overview. From then on NMI events drive the form: device list
''' changes keep UI_Dev_Table in step, master and property changes refresh the status bar and mute
''' menu, and device loss, incompatible firmware or a Windows suspend switch the console offline.
''' File actions that would discard work first offer to save, and on exit the window size and state
''' go to My.Settings.
''' </summary>
Public Class IxsaBexMDIParent

#Region "== Global Declarations =="

#Region " === Properties === "

    ''' <summary>
    ''' Central network interface object, created in initSystem. Being WithEvents, its
    ''' PropertyChanged handler below is subscribed only by that assignment, and every handler that
    ''' reads NMI.ExecMode depends on initSystem having already run.
    ''' </summary>
    Friend WithEvents NMI As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface
    ''' <summary>
    ''' Alias of NMI.DeviceList set in initSystem; its ListChanged, DeviceExited and RemovingItem
    ''' events keep UI_Dev_Table and the device windows in step, and e.NewIndex in those events is a
    ''' position in this list.
    ''' </summary>
    Friend WithEvents nimDeviceList As NMIDeviceList
    ''' <summary>
    ''' Re-pointed whenever NMI reports a new ClockMasterDev; as a WithEvents field, each assignment
    ''' moves the PropertyChanged subscription from the old device to the new one, so the clock
    ''' labels follow only the current master.
    ''' </summary>
    Friend WithEvents nimClockMasterDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
    ''' <summary>
    ''' Re-pointed on each ControlMasterDev change the same way, so only the current control
    ''' master's label changes reach the status bar.
    ''' </summary>
    Friend WithEvents nimControlMasterDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
    ''' <summary>
    ''' Alias of NMI.SystemEventLog, assigned in initSystem together with the other NMI aliases.
    ''' </summary>
    Friend WithEvents nimEventLog As NMIEventLog
    ''' <summary>
    ''' UI-side device table kept aligned with nimDeviceList by index: added devices are linked or
    ''' added, and Guid, AppId and module list changes are pushed into it from the ListChanged
    ''' handler.
    ''' </summary>
    Friend WithEvents UI_Dev_Table As UI_Device_Class
    Friend Scene_List As Scene_List_Class
    Friend WithEvents myScene As Scene_XML_Class
    Friend WithEvents myProject As Project_XML_Class
    Friend WithEvents myPrintService As PrintService
    ''' <summary>
    ''' Empty until a project is opened or saved; the Save As handler tests it with
    ''' Directory.Exists, and an empty path fails that test, so the first Save As runs with
    ''' saveAsFlag False.
    ''' </summary>
    Friend CurrentProjectDirectory As String = ""
    ''' <summary>
    ''' Non-empty only while a project is loaded; the module comparison on standby exit and the
    ''' compare menu item run only then.
    ''' </summary>
    Friend CurrentProjectPath As String = ""
    ''' <summary>
    ''' Title text captured once in initSystem, before any project name can be added to it.
    ''' </summary>
    Friend mdiParentFormTextInit As String
    ''' <summary>
    ''' While True, a drop of AutoModeFlag is not handled and the firmware prompts on a
    ''' NetworkPresent report are skipped, so the move to online is not interrupted by manual-mode
    ''' handling or dialogs.
    ''' </summary>
    Friend TransitioningOnline As Boolean = False
    ''' <summary>
    ''' Cleared in TransferEventProcessor when the scene transfer to the network reports back, on
    ''' success and failure alike.
    ''' </summary>
    Friend UIProjectLoad As Boolean = False
    ''' <summary>
    ''' Created with the form; initSystem calls AutoMicGainRampServiceInit on it.
    ''' </summary>
    Friend WithEvents MicGainRampingService As AutoMicGainRampService = New AutoMicGainRampService
    ''' <summary>
    ''' Parsed from the command line once, during construction and before InitializeComponent runs;
    ''' SetupToolsMenu reads it to decide whether to append the ramp configuration item.
    ''' </summary>
    Friend autoMicGainRamping_EnabledFlag As Boolean = IxsaBexMDIParentUtil.AutoMicGainRampCommandLineParser()
    ''' <summary>
    ''' Parsed once from the command line during construction, in the same way as the ramp flag
    ''' above.
    ''' </summary>
    Friend sceneAutoLoader_EnabledFlag As Boolean = IxsaBexMDIParentUtil.SceneAutoLoaderCommandLineParser()

#Region " === Private Const Declarations ==="

    ''' <summary>
    ''' Set only when a suspend forced the switch from online to offline, so the resume notice
    ''' appears in just that case; cleared as soon as the notice is shown.
    ''' </summary>
    Private offlineDueToWinPowerEvent As Boolean = False
    ''' <summary>
    ''' Out-of-date device count from the last NetworkPresent report; the firmware-available prompt
    ''' appears only when a new count exceeds it. Example: stored 1, a second outdated device joins,
    ''' count 2 &gt; 1, prompt shown, 2 stored; if one leaves, 1 is stored and its return prompts
    ''' again.
    ''' </summary>
    Private newFirmwareAvailableDevCount As Integer = 0

#End Region

#End Region

#Region " === Shared Declarations === "

    ''' <summary>
    ''' Initialized from WindowState while fields are set up, which is the default Normal, then kept
    ''' as the last non-minimized state by OnSizeChanged, so HandleNextInstance brings back a Normal
    ''' or Maximized window and never a minimized one.
    ''' </summary>
    Private NextInstanceRestoreState As FormWindowState = Me.WindowState
    ''' <summary>
    ''' Built in initSystem from NMI and this form.
    ''' </summary>
    Friend nimErrorHandler As NIMErrorHandler

#End Region

#End Region

#Region "== Global Subroutines =="

#Region "=== MDI Parent form initialization ==="

    ''' <summary>
    ''' The form starts disabled so no menu item or shortcut can act before OnShown has built NMI
    ''' and the project objects; OnShown re-enables it in its Finally block, even when start-up
    ''' throws.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Called for a repeated launch of the single-instance application: restores the last
    ''' non-minimized window state and asks the framework to bring the running window to the front.
    ''' </summary>
    Friend Sub HandleNextInstance(ByRef e As StartupNextInstanceEventArgs)
        Me.WindowState = NextInstanceRestoreState
        e.BringToForeground = True
    End Sub

#End Region

#Region " === MDI Parent OnFormClosing() event handler ==="

    ''' <summary>
    ''' Records the last Normal or Maximized state for HandleNextInstance; minimizing does not
    ''' overwrite it, so restoring after a minimize returns to the size mode that was in use before.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        If Me.WindowState <> FormWindowState.Minimized Then
            NextInstanceRestoreState = Me.WindowState
        End If

        MyBase.OnSizeChanged(e)
    End Sub

    ''' <summary>
    ''' Closing goes ahead unless the workspace is dirty and the user cancels or the save does not
    ''' finish here. The base OnFormClosing runs first, so FormClosing event subscribers see the
    ''' request before this prompt can set e.Cancel.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)

        MyBase.OnFormClosing(e)

        Dim userButtonResponse As DialogResult = DialogResult.None
        Dim allowExitFlag = True

        ' An attempt is being made by the operator to terminate execution of 
        ' the IxsaBex application.
        ' Determine if the project state is saved (non-dirty) or not

        If (IxsaBexMDIParentUtil.IsProjectWorkSpaceDirty() = True) Then
            ' Not saved - ask the user if they want to save prior to terminating execution

            userButtonResponse = ShowMB(Me, "Do you want to save the project before exiting?", "Save Project", _
                                    NMMessageBoxButtons.Yes_No_Cancel, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            ' Yes saves first, No closes without saving, and Cancel or a dismissed box keeps the
            ' application running.
            Select Case userButtonResponse
                Case DialogResult.Yes
                    ' Resets the save-thread state before SaveProject so the
                    ' FileSystemUtilSaveThreadStarted check below refers to this save only.
                    FileSystemUtil.FileSystemUtilSaveThreadFlagInit()
                    ' The post-process type passed here is what tells this save apart from the
                    ' open and new-project paths, which pass SAVE_THEN_OPEN and SAVE_THEN_NEW.
                    Dim sts As SaveCompletionStatusType = SaveProject(FileSystemUtil.SavePostProcessType.SAVE_THEN_EXIT)

                    ' If the save continued on a background thread, or returned anything but
                    ' SAVE_SUCCESS, this close is cancelled; the form stays open and AppClose does
                    ' not run on this pass.
                    If FileSystemUtil.FileSystemUtilSaveThreadStarted() = True Or sts <> SaveCompletionStatusType.SAVE_SUCCESS Then
                        allowExitFlag = False
                    End If
                Case DialogResult.No

                Case Else
                    ' Do nothing - user responded to not exit
                    allowExitFlag = False
            End Select
        End If

        ' AppClose disposes the children and stores the window size and state before the form
        ' finishes closing.
        If allowExitFlag Then
            Pro64CtrlAppMDIParent_AppClose()
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Final shutdown step: disposes every MDI child, records the window bounds and state in
    ''' My.Settings, which OnLoad reads on the next start, and then disposes this form.
    ''' </summary>
    Friend Sub Pro64CtrlAppMDIParent_AppClose()

        ' The last few steps of the IxsaBex Main Parent window
        ' processing as it is exiting.  Preserve the size and location of the 
        ' form (so that it comes up the same way when the user attempts to 
        ' run this program again) and then clean up resources prior to
        ' terminating execution.

        Dim childForm As Form
        ' MdiChildren returns an array, so disposing a child inside the loop does not disturb the
        ' enumeration.
        For Each childForm In MdiChildren
            childForm.Dispose()
        Next

        ' Minimized: RestoreBounds gives the rectangle the window would have when restored, and
        ' the stored state becomes Normal so the next start does not come up minimized.
        If (Me.WindowState = FormWindowState.Minimized) Then
            ' This condition should never be reached 
            ' Keep the previous or default values for the Location & Size
            ' Return the window state to Normal
            My.Settings.MainWindowBounds = Me.RestoreBounds

            My.Settings.MainWindowState = FormWindowState.Normal
        ElseIf (Me.WindowState = FormWindowState.Normal) Then
            ' Normal: the visible desktop rectangle is stored as it is.
            My.Settings.MainWindowBounds = Me.DesktopBounds
            ' In the maximized branch below MainWindowBounds is left untouched, so the last stored
            ' normal rectangle is kept for a later start in Normal state.
            My.Settings.MainWindowState = FormWindowState.Normal
        Else
            ' Must be window state is maximized
            My.Settings.MainWindowState = FormWindowState.Maximized
        End If

        Me.Dispose()

    End Sub

#End Region

#Region " === OnLoad() and OnShown() event processing === "

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Enabled again once loaded: under Mono the window of a form run by Application.Run takes
        ' the form's Enabled state only as it is made, just after OnLoad, so a form still disabled
        ' here would never take a mouse click. OnShown disables it again at once.
        Me.Enabled = True

        Try
            ' Set up window size from previous session or from defaults. This runs before the
            ' window is on screen: Mono's X11 driver does not apply a state set after that.
            ' Could not figure out how to get tabbed window addition to
            ' maintain beginning size of NetworkOverview window so 
            ' took out tabbed window support
            If My.Settings.FullScreenStartMode Then
                ' FullScreenStartMode wins over the stored state, and the stored bounds are applied
                ' only for a start in Normal state.
                Me.WindowState = FormWindowState.Maximized
            Else
                If My.Settings.MainWindowState = FormWindowState.Maximized Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    Me.WindowState = FormWindowState.Normal
                    Me.DesktopBounds = My.Settings.MainWindowBounds
                End If
            End If

        Catch ex As Exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Start-up sequence, run once the form is visible: builds all services in initSystem, sets the
    ''' mute menu from NMI, disables firmware updates while NMI is in INIT_MODE, handles a
    ''' command-line project, shows the optional read-me dialog and finally the Network Overview
    ''' window.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Me.Enabled = False

        Try
            ' This method is called when the form is shown to the operator.
            ' The form needs to be both visible and active before this is called.
            ' This view is set up and selected as the current view in the BSL.

            ' Initialize the NMI

            initSystem()

            ' Read before any command-line processing, because a project opened from the command
            ' line suppresses the read-me.
            Dim readmeDisplayFlag As Boolean = My.Settings.showStartUpReadMeWindow

            ' Needs NMI, so it must follow initSystem; when not online it also forces MuteAllFlag
            ' to False.
            muteNetworkToolStripMenuItem_RefreshStatus()

            If NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_MODE_NONE Then
                firmwareUpdateToolStripMenuItem.Enabled = False
            End If

            ' Any command-line argument at all leads to the offline switch below, whether or not
            ' the parser opened a project file.
            If My.Application.CommandLineArgs.Count > 0 Then
                Dim fileOpenFlag As Boolean = False
                ' True when the parser opened a project file; for example, launching with a
                ' project path while the read-me preference is on gives True here and the read-me
                ' is skipped.
                fileOpenFlag = IxsaBexMDIParentUtil.ProjectFileOpenCommandLineParser()
                If readmeDisplayFlag Then
                    If fileOpenFlag Then
                        readmeDisplayFlag = False
                    End If
                End If

                ' Switch mode to offline
                OfflineOnlineTransitionUtil.SwitchToOfflineMode()
            End If

            ' Modal, so the Network Overview window appears only after the read-me has been
            ' closed.
            If readmeDisplayFlag Then
                My.Forms.StartUpReadMeDialog.ShowDialog()
            End If

            ' Its MdiParent was set in initSystem, so it opens inside this window.
            My.Forms.NetworkOverview1ChildForm.Show()

        Catch ex As Exception
            ' Logged through the catch handler set up in initSystem and then rethrown; the Finally
            ' block still enables the form.
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
            Throw ex

        Finally
            ' Pairs with the Enabled = False above, so the window becomes usable on every
            ' exit from this method.
            Me.Enabled = True
        End Try

    End Sub
#End Region

#Region "=== Application File Menu Event Handlers ==="

    ' Application FileMenu.OpenItem event handler
    Private Sub appOpenProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles appOpenProjectToolStripMenuItem.Click
        Dim projPath As String = ""
        Dim userButtonResponse As DialogResult = DialogResult.None
        ' Cleared by Cancel, by a save that continues on its own thread, or, as on the exit and
        ' new-project paths, by a non-success status from SaveProject.
        Dim allowOpenFlag = True

        ' An attempt is being made by the operator to open a project.
        ' If the current project workspace is modified, a Save response is processed
        ' prior to opening the new project.
        ' Determine if the Project is:
        '   Unopened - means that the operator did this request not from the Application
        '       Startup code.  "Unopened"implies that this function was called from Application Startup
        '       code.  In this case, execute the Open Project code.
        '   Opened and has been saved - then execute the Open Project code.
        '   Opened and has not been saved - then send a message indicating that the
        '       scenarios/modules may be overwritten.  The code confirms user wishes to ...

        If (IxsaBexMDIParentUtil.IsProjectWorkSpaceDirty() = True) Then
            userButtonResponse = ShowMB(Me, "Do you want to save the project before opening another one?", "Save Project", _
                                        NMMessageBoxButtons.Yes_No_Cancel, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case userButtonResponse
                Case DialogResult.Yes
                    ' The user has requested that the current project be saved and that it be 
                    ' closed and the newly selected project be opened.
                    ' Handles the necessary processing to allow the user to specify a file name
                    'then execute "Save Project" code
                    FileSystemUtil.FileSystemUtilSaveThreadFlagInit()
                    Dim sts As SaveCompletionStatusType = SaveProject(FileSystemUtil.SavePostProcessType.SAVE_THEN_OPEN)
                    ' When the save continues on a background thread, or did not succeed, the
                    ' file browser is not shown from here.
                    allowOpenFlag = Not FileSystemUtil.FileSystemUtilSaveThreadStarted() And sts = SaveCompletionStatusType.SAVE_SUCCESS
                Case DialogResult.No

                Case Else
                    ' Do nothing - user responded to not open the selected project
                    ' and close the current one and to not open the newly selected
                    ' one.
                    allowOpenFlag = False
            End Select
        End If


        If allowOpenFlag = True Then
            Pro64CtrlAppMDIParent_OpenProjectBrowser()
        End If

    End Sub


    ''' <summary>
    ''' Shows the file picker in the last valid project folder and opens the chosen file; the first
    ''' filter entry, project files, is the one selected by default. Cancelling leaves the current
    ''' project untouched.
    ''' </summary>
    Friend Sub Pro64CtrlAppMDIParent_OpenProjectBrowser()
        Dim openProjDirDlg As New OpenFileDialog
        openProjDirDlg.InitialDirectory = IxsaBexMDIParentUtil.getLastValidAccessedProjectPath()
        openProjDirDlg.Filter = "Project Files (*.nmp)|*.nmp|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If openProjDirDlg.ShowDialog(Me) = DialogResult.OK Then
            IxsaBexMDIParentUtil.OpenProject(openProjDirDlg.FileName)
        End If

        ' The dialog is created on each call, so it is disposed whichever button closed it.
        openProjDirDlg.Dispose()

    End Sub

    ' Application FileMenu.NewItem.new project event handler
    Private Sub appNewProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appNewProjectToolStripMenuItem.Click
        Dim userButtonResponse As DialogResult = DialogResult.None
        Dim allowNewFlag = True

        ' An attempt is being made by the operator to create a new project.
        ' This routine clears out the current project in the MdiParent windows and then
        ' re-creates the UIDeviceTable based upon the NIM device data.
        ' All sub-DeviceWindows & junk must be cleaned up before this function is SUCCESSFULLY executed

        ' Enter verification that the project is saved, then call this function in a new Thread

        ' First, test for gray-listed modules - if present, do not allow creation/saving of a project until the update is available.

        If AnyNonSupportedModules() Then
            ' A device with an unsupported I/O card blocks the new project outright, before any
            ' save prompt; the event log holds the details.
            ShowMB(Me, "One or more AllFrame devices contain I/O Cards that are not currently supported. " & vbCrLf & _
                   "The firmware in your AllFrame or the IxsaBex software is not up " & vbCrLf & _
                   "to date.  Refer to the Event Log for further details.  The latest version of all " & vbCrLf & _
                   "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                   "The project cannot be saved until the software is upgraded or until all non-supported " & vbCrLf & _
                   "I/O Cards are removed.", "Project Save Error", _
                   NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
            allowNewFlag = False
        Else
            ' Only a dirty workspace prompts; a clean one goes straight to the confirmation in
            ' NewProjectBrowser.
            If (IxsaBexMDIParentUtil.IsProjectWorkSpaceDirty() = True) Then
                userButtonResponse = ShowMB(Me, "Do you want to save the current project before creating a new one?", "Save Project", _
                       NMMessageBoxButtons.Yes_No_Cancel, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Select Case userButtonResponse
                    Case DialogResult.Yes
                        ' The user has requested that the current project workspace be saved
                        ' prior to closing and re-creating a "New" project.  Handles the necessary
                        ' processing to allow the user to specify a file name then execute
                        ' "Save Project" code
                        FileSystemUtil.FileSystemUtilSaveThreadFlagInit()
                        Dim sts As SaveCompletionStatusType = SaveProject(FileSystemUtil.SavePostProcessType.SAVE_THEN_NEW)

                        ' Same rule as on exit: a save still running on a background thread, or a
                        ' failed save, stops the new project.
                        If FileSystemUtil.FileSystemUtilSaveThreadStarted() = True Or sts <> SaveCompletionStatusType.SAVE_SUCCESS Then
                            allowNewFlag = False
                        End If
                    Case DialogResult.No

                    Case Else
                        ' Do nothing - user responded to not save the current project and to not
                        ' create the "New" project
                        allowNewFlag = False

                End Select
            End If
        End If

        If allowNewFlag = True Then
            Pro64CtrlAppMDIParent_NewProjectBrowser()
        End If

    End Sub

    ''' <summary>
    ''' Second confirmation, shown even after a save. On Yes it clears all device channel settings,
    ''' runs the shared new/save-as path with saveAsFlag False and no post-save step, and refreshes
    ''' the child grids so the previous rows disappear; on No nothing changes.
    ''' </summary>
    Friend Sub Pro64CtrlAppMDIParent_NewProjectBrowser()
        Dim userButtonResponse As DialogResult = DialogResult.None
        userButtonResponse = ShowMB(Me, "All device I/O routings, channel label text, and comments will be cleared." & vbCrLf & _
                                    "A new project will then be created based on the network's hardware configuration." & vbCrLf & _
                                    "No Scenes or Device Presets will be included with the new project." & vbCrLf & vbCrLf & _
                                    "Do you want to continue?", "Create New Project", NMMessageBoxButtons.YesNo, _
                                    NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        If userButtonResponse = DialogResult.Yes Then
            ' Runs before NewSaveAsProjectCommon so the new project is built from the cleared
            ' channel data, as the confirmation text announces.
            DeviceDetailsUtil.DeviceDetailsUtil_ClearAllDeviceChannelParams()

            ' Set the Save As indication flag to false
            Dim saveAsFlag As Boolean = False
            NewSaveAsProjectCommon(saveAsFlag, FileSystemUtil.SavePostProcessType.SAVE_THEN_NOTHING)

            ' Refresh all of the child forms & data grids (to eliminate the previous data from display)
            ' on the NetworkOverview and SceneManager windows
            IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_RefreshChildFormDataGrids()
        End If

    End Sub

    ' Application FileMenu.SaveAsItem event handler
    Private Sub appSaveProjectAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appSaveProjectAsToolStripMenuItem.Click
        ' Starts True and is cleared below when there is no existing project folder to return to.
        Dim saveAsFlag As Boolean = True

        ' Same unsupported-card block as for a new project; nothing is saved while it applies.
        If AnyNonSupportedModules() Then
            ShowMB(Me, "One or more AllFrame devices contain I/O Cards that are not currently supported. " & vbCrLf & _
                   "The firmware in your AllFrame or the IxsaBex software is not up " & vbCrLf & _
                   "to date.  Refer to the Event Log for further details.  The latest version of all " & vbCrLf & _
                   "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                   "The project cannot be saved until the software is upgraded or until all non-supported " & vbCrLf & _
                   "I/O Cards are removed.", "Project Save Error", _
                  NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
        Else
            ' An attempt is being made by the operator to save as a project.
            ' Also, test the project path and only go to the existing directory 
            ' on a re-save as pass.
            If Not System.IO.Directory.Exists(CurrentProjectDirectory) Then
                ' Example: before any project is opened CurrentProjectDirectory is empty,
                ' Directory.Exists returns False, and the save proceeds with saveAsFlag False.
                saveAsFlag = False
            End If

            NewSaveAsProjectCommon(saveAsFlag, FileSystemUtil.SavePostProcessType.SAVE_THEN_NOTHING)
        End If

    End Sub

    ' Application FileMenu.SaveItem event handler
    Private Sub appSaveProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appSaveProjectToolStripMenuItem.Click
        ' An attempt is being made by the operator to save a file to a project.
        ' The file is always saved in the current Project Directory using 
        ' the file name: ProjectNetwork.xml

        SaveProject(FileSystemUtil.SavePostProcessType.SAVE_THEN_NOTHING)

    End Sub

    ' Application FileMenu.CloseItem event handler
    Private Sub appCloseProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appCloseProjectToolStripMenuItem.Click
        ' An attempt is being made by the operator to close the current project.
        ' All sub-DeviceWindows & junk must be cleaned up before this function is executed.
        Dim resetProjectPathFlag As Boolean = True

        CloseProject(resetProjectPathFlag)

    End Sub


    ' Application FileMenu.ExitItem event handler
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appExitToolStripMenuItem.Click
        ' An attempt is being made by the operator to exit the IxsaBex.
        Me.Close()

    End Sub

#End Region

#Region "== Application Windows Menu Event Handlers =="

    ' Application WindowsMenu.CloseAllItem event handler
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appCloseAllToolStripMenuItem.Click
        ' An attempt is being made by the operator to close all MDI child windows, i.e. 
        ' NetworkOverview(startup default), SceneManagement, EventLog, DispatchPodData,
        ' and all individual devices.

        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_CloseAllChildForms()

    End Sub

#End Region

#Region "== Application Help Menu Event Handlers =="

    ' Application HelpMenu.Contact Support item click event handler
    Private Sub contactSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appOnlineSupportToolStripMenuItem.Click

        ' Starts the browser by executable name with the support page as its argument.
        System.Diagnostics.Process.Start("IExplore.exe", "http://www.garvavik.com/Support/Contact-Garvavik-Support.cfm")

    End Sub

    ' Application HelpMenu.Version & Copyright Information item click event handler
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        ' Modal; the main window is blocked until the box is closed.
        aboutBox.ShowDialog()

    End Sub

#End Region

#Region "== Application Window Select Event Handlers =="

    ' Application Window Select.NetworkOverview item click event handler
    Private Sub NetworkOverview1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appNetworkOverviewToolStripMenuItem.Click

        ' No need to redo the layout on these windows since the prior layout is
        ' preserved until a deviceAdded or a deviceRemoved event occurs - either
        ' on the network or off the network.
        Dim restoreLoc As Drawing.Point
        ' The overview is opened through the child-forms utility at the top-left corner (0,0), in
        ' Normal state, with its current width and height, and the same corner as restore
        ' location, so bringing it up never changes its size.
        Dim winState As FormWindowState = FormWindowState.Normal
        Dim loc As Drawing.Point = New Drawing.Point
        loc.X = 0
        loc.Y = 0
        restoreLoc = loc

        Dim size As New Drawing.Size()
        size.Width = My.Forms.NetworkOverview1ChildForm.Width
        size.Height = My.Forms.NetworkOverview1ChildForm.Height
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("NetworkOverview1ChildForm", loc, size, restoreLoc, winState)

    End Sub

    ' Application Window Select.SceneManager item click event handler
    Private Sub SceneManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appSceneManagerToolStripMenuItem.Click
        ' Only the form name is passed here, unlike the overview, which also supplies location,
        ' size and state.
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("SceneManagerChildForm")

    End Sub

    ' Application Window Select.Event Log item click event handler
    Private Sub eventLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appEventLogToolStripMenuItem.Click
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("EventLogChildForm")

    End Sub

    ' Application Window Select.System Properties item click event handler
    Private Sub systemSnapshotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' There is no ChildForm.SystemSnapshotForm
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("SystemSettingsChildForm")
    End Sub

    ' Application Window Select.DispatchPodData item click event handler
    Private Sub VDCManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VDCManagerToolStripMenuItem.Click
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("VDCPodChildForm")

    End Sub

    ' Application Window Select.Audio Slot Manager item click event handler
    Private Sub AudioSlotManagerMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioSlotManagerMenuItem.Click
        IxsaBexMDIChildFormsUtil.IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow("AudioSlotManagerPodChildForm")

    End Sub

#End Region

#Region " == Application Tools Event Handlers == "

    ''' <summary>
    ''' Usable only online. After the modal update dialog closes, any device still failing the
    ''' compatibility test sends the console offline, the same reaction as when such a device joins
    ''' the network.
    ''' </summary>
    Private Sub firmwareUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles firmwareUpdateToolStripMenuItem.Click

        If NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            My.Forms.FirmwareUpdateChildForm.ShowDialog()
            ' Counted after the dialog closes, so devices updated in it no longer count.
            If GetIncompatibleSwDeviceCount() > 0 Then
                OfflineOnlineTransitionUtil.SwitchToOfflineMode()
            End If
        End If

    End Sub

#End Region

#Region " == Application Window Drop Down toolstrip event handlers == "

    ''' <summary>
    ''' Restores a window chosen from the MDI window list that WinForms appends to this menu. Items
    ''' up to and including the position after Close All are fixed entries and are ignored; later
    ''' items map by offset onto MdiChildren.
    ''' </summary>
    Private Sub appWindowsMenu_DropDownItemClicked(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                                Handles appWindowsMenu.DropDownItemClicked

        ' Use the ClickedItem.Text property to determine the item 
        ' that was clicked. 
        Dim itm As ToolStripItem = e.ClickedItem
        Dim f As Form

        With Me
            If itm.Text <> "&More Windows..." Then
                ' Example: after SetupWindowsMenu removes Arrange Windows, Close All sits at index
                ' 6, so closeAllIndex is 7; a click at index 8 selects MdiChildren(0) and index 9
                ' selects MdiChildren(1).
                Dim closeAllIndex As Integer = .appWindowsMenu.DropDownItems.IndexOf(appCloseAllToolStripMenuItem) + 1

                ' Determine which item in the menu 
                ' was clicked. 
                Dim WindowIndex As Integer = .appWindowsMenu.DropDownItems.IndexOf(e.ClickedItem)

                ' If the clicked item is within the range of 
                ' MDI child forms == all forms except for the 
                ' NetworkOverview Form & the Scene Manager Form, then 
                ' display it.
                ' Determine the highest menuitem that has a valid WindowIndex
                If WindowIndex < .appWindowsMenu.DropDownItems.Count And WindowIndex > closeAllIndex Then
                    ' An offset outside MdiChildren throws here and is logged through the catch
                    ' handler instead of reaching the user.
                    Try
                        f = .MdiChildren(WindowIndex - closeAllIndex - 1)
                        ' Normal takes the chosen child out of a minimized or maximized state.
                        f.WindowState = FormWindowState.Normal
                    Catch ex As Exception
                        NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION, EventLogBrevityId.VERBOSE, ex)
                    End Try
                End If
            End If
        End With

    End Sub

#End Region


#Region " == Application Network Menu Event Handlers == "

    ''' <summary>
    ''' Recomputed on every opening because the mode can change without this menu: device loss, a
    ''' power suspend or the firmware dialog can all force offline. Exactly one of the two items
    ''' ends up checked.
    ''' </summary>
    Private Sub appNetworkMenu_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appNetworkMenu.DropDownOpening

        Dim modeIsOnlineFalg As Boolean = False

        With Me

            ' Update the Online/Offline menu options to reflect current NIM state
            If (NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE) Then
                modeIsOnlineFalg = True
            End If

            .appWorkOnlineToolStripMenuItem.Checked = modeIsOnlineFalg
            .appWorkOfflineToolStripMenuItem.Checked = Not modeIsOnlineFalg

        End With

    End Sub

#End Region


#Region " == Network Event Handlers == "

    Private Sub appWorkOnlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appWorkOnlineToolStripMenuItem.Click

        ' An attempt is being made by the operator to work online.
        ' Handles the necessary processing to start the NIM device poll for the network
        ' to come online via the SSMS module.  This involves starting a dedicated thread
        ' for this purpose.
        '
        ' The actual number of devices returned from device poll is tagged in the NIM.
        ' These are used to generate the DeviceAdded & ClockMasterData tags.
        ' This information flows here via the PropertyChanged event in the 
        ' NetworkManagerDataInterface.DeviceListAdded tag.

        OfflineOnlineTransitionUtil.TransitionOnline()

    End Sub

    ''' <summary>
    ''' The same switch is used on device loss, power suspend, incompatible firmware and
    ''' command-line start-up.
    ''' </summary>
    Sub appWorkOfflineToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles appWorkOfflineToolStripMenuItem.Click

        OfflineOnlineTransitionUtil.SwitchToOfflineMode()

    End Sub

#End Region

#Region " == NIM Data Change Events == "

    ''' <summary>
    ''' Keeps UI_Dev_Table aligned with the NIM list. ItemAdded links or adds the UI entry and logs
    ''' the device; ItemChanged is routed by property name, where UniqueId and AppId update the UI
    ''' entry and a full exit from standby triggers the I/O card checks. Other property names and
    ''' change types only log or do nothing.
    ''' </summary>
    Private Sub nimDeviceList_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles nimDeviceList.ListChanged

        Static lastListChangedType As System.ComponentModel.ListChangedType = System.ComponentModel.ListChangedType.Reset
        Dim msg As String

        Select Case e.ListChangedType
            Case System.ComponentModel.ListChangedType.ItemAdded
                msg = "Device Added: "
                ' e.NewIndex is the device's position in nimDeviceList in every case handled here.
                msg = msg & nimDeviceList(e.NewIndex).DeviceLabel
                EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.INFO_TYPE, msg)

                'Debug print stuff
                Dim typeDescription As String = nimDeviceList(e.NewIndex).TypeDescription
                Console.WriteLine("NIM Reports list change item add: " + typeDescription)

                Dim softStby As Boolean
                Dim hardStby As Boolean
                Dim overallStandby As Boolean
                Dim softStbyStr As String
                Dim hardStbyStr As String
                Dim overallStanbyStr As String

                overallStandby = nimDeviceList(e.NewIndex).StandbyModeStatusFlag
                hardStby = nimDeviceList(e.NewIndex).StandbyHardFlag
                softStby = nimDeviceList(e.NewIndex).StandbySoftFlag
                Console.WriteLine("UI Dev Table link or add for: " + nimDeviceList(e.NewIndex).DeviceLabel)

                ' Start from scenario where UI_Dev_Table is fully populated with each device.  
                ' The UniqueID for each occupied AllFrame slot is ZERO until it is "linked" to 
                ' the associated UI Device Entry.  Most important - the UniqueID value in each entry
                ' must match or the UI will sever the link between an added / removed physical device
                ' and the associated UI_Device_Entry object.
                UI_Dev_Table.AddorRelinkDevice(e.NewIndex)

                overallStanbyStr = nimDeviceList(e.NewIndex).StandbyModeStatusFlag.ToString
                hardStbyStr = nimDeviceList(e.NewIndex).StandbyHardFlag.ToString
                softStbyStr = nimDeviceList(e.NewIndex).StandbySoftFlag.ToString

                Console.WriteLine("..device standby mode: " + overallStanbyStr)
                Console.WriteLine("..device stby hard flag: " + hardStbyStr)
                Console.WriteLine("..device stby soft flag: " + softStbyStr)

                Dim i As Integer
                For i = 0 To nimDeviceList(e.NewIndex).AllFrameModuleSlots.Count - 1
                    Console.WriteLine("Item Added AllFrame Module slot " + i.ToString() + " type: " + nimDeviceList(e.NewIndex).AllFrameModuleSlots(i).ModuleDesc)
                Next

                ' A device still at Guid.Empty here is only reported on the console;
                ' UpdateDeviceGuid runs in the UniqueId branch of ItemChanged.
                If nimDeviceList(e.NewIndex).UniqueId = Guid.Empty Then
                    Console.WriteLine("UniqueID = zero on ItemAdd event. ")
                End If


            Case System.ComponentModel.ListChangedType.ItemDeleted
                ' It is possible that this event occurs multiple times (redundant), hence
                ' a device must be removed only once (on first occurrence).
                ' handled in the nimDeviceList_RemovingItem method and event code

            Case System.ComponentModel.ListChangedType.Reset
                msg = "Device List Reset"
                EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.DEBUG_TYPE, msg)

            Case System.ComponentModel.ListChangedType.ItemChanged
                ' PropertyDescriptor can be Nothing for an ItemChanged that names no property;
                ' such events are skipped.
                If e.PropertyDescriptor IsNot Nothing Then
                    If e.PropertyDescriptor.Name.ToString = "UniqueId" Then
                        Console.WriteLine("NIM Reports UniqueID changed.  Calling UI_Dev_Table.UpdateDeviceGuid")
                        ' Runs before the zero check, so the UI entry is updated even when the new
                        ' Guid is empty; the empty case is additionally logged.
                        UI_Dev_Table.UpdateDeviceGuid(e.NewIndex)

                        If nimDeviceList(e.NewIndex).UniqueId = Guid.Empty Then
                            msg = "NIM Unique ID = 0 on Project Save/Load"
                            EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.DEBUG_TYPE, msg)
                            Console.WriteLine("UniqueID changed to zero.")
                        End If
                    ElseIf e.PropertyDescriptor.Name.ToString = "AppId" Then
                        Dim appIDstr As String = nimDeviceList(e.NewIndex).AppId.ToString
                        Dim uIDstr As String = nimDeviceList(e.NewIndex).UniqueId.ToString

                        Console.WriteLine("NIM Reports AppID changed to " + appIDstr + " for dev: " + uIDstr)
                        ' Pushes the new AppId into the UI entry at the same list index.
                        UI_Dev_Table.UpdateDeviceAppID(e.NewIndex)
                    ElseIf e.PropertyDescriptor.Name.ToString = "StandbyModeStatusFlag" Then
                        Dim overallStandby As Boolean
                        Dim hardStby As Boolean
                        Dim softStby As Boolean
                        Dim devNameStr As String
                        Dim overalStbyStr As String
                        Dim hardStbyStr As String
                        Dim softStbyStr As String

                        devNameStr = nimDeviceList(e.NewIndex).DeviceLabel
                        overalStbyStr = nimDeviceList(e.NewIndex).StandbyModeStatusFlag.ToString
                        hardStbyStr = nimDeviceList(e.NewIndex).StandbyHardFlag.ToString
                        softStbyStr = nimDeviceList(e.NewIndex).StandbySoftFlag.ToString

                        Console.WriteLine("NIM Reports standby change for dev: " + devNameStr)
                        Console.WriteLine("..device standby mode: " + overalStbyStr)
                        Console.WriteLine("..device stby hard flag: " + hardStbyStr)
                        Console.WriteLine("..device stby soft flag: " + softStbyStr)
                        Console.WriteLine("..AppID / Guid: " + nimDeviceList(e.NewIndex).AppId.ToString() + " / " + nimDeviceList(e.NewIndex).UniqueId.ToString())

                        overallStandby = nimDeviceList(e.NewIndex).StandbyModeStatusFlag
                        hardStby = nimDeviceList(e.NewIndex).StandbyHardFlag
                        softStby = nimDeviceList(e.NewIndex).StandbySoftFlag

                        ' Acts only when the overall, hard and soft standby flags are all False,
                        ' meaning the device has fully left standby; for example, overall False
                        ' with the soft flag still True skips every check.
                        If (overallStandby = False And hardStby = False And softStby = False) Then

                            ' First check for any non supported IO Modules on the device
                            Dim allSlots As Boolean = False
                            Dim oneSlot As Integer
                            Dim moduleListChanged As Boolean = False
                            Dim nonOperationalModuleStr As String = String.Empty
                            Dim moduleChangeStr As String = String.Empty
                            Dim i As Integer

                            For i = 0 To nimDeviceList(e.NewIndex).AllFrameModuleSlots.Count - 1
                                Console.WriteLine("Exit Standby AllFrame Module slot " + i.ToString() + " type: " + nimDeviceList(e.NewIndex).AllFrameModuleSlots(i).ModuleDesc)
                            Next


                            ' Non-supported cards are checked for this one device whether or not a
                            ' project is loaded; the text is built now but shown only after the
                            ' module list update.
                            allSlots = AnyNonSupportedDeviceModules(e.NewIndex)
                            If allSlots = True Then
                                nonOperationalModuleStr = GetNonOperationalModulesString(e.NewIndex)
                            End If

                            ' The module comparison needs the project's stored device model, so it
                            ' runs only while a project path is set.
                            If CurrentProjectPath <> String.Empty Then

                                ' Check if Module electronic compacity exists for different module type
                                '  Send event log message and UI dialog if so.
                                Dim nmiDev As NMIDevice = nimDeviceList(e.NewIndex)
                                If nmiDev.UserData Is Nothing Then
                                    msg = "Empty User Data for NIM AppID / GUID: " + nmiDev.AppId.ToString + " / " + nmiDev.UniqueId.ToString
                                    EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.DEBUG_TYPE, msg)
                                End If
                                ' UserData carries the UI device entry linked to this NIM device;
                                ' its ModuleList is the project's view of each slot.
                                Dim devModel As Pro64_A_Net_File_IO.UI_Device_Entry_Class = nmiDev.UserData

                                For oneSlot = 0 To nimDeviceList(e.NewIndex).AllFrameModuleSlots.Count - 1
                                    ' Empty slots (MODULE_EMPTY_SLOT) on the device are not compared, so a
                                    ' removed card does not count as a change; the first occupied
                                    ' slot whose type differs from the project builds the alert
                                    ' text and ends the loop.
                                    If (nmiDev.AllFrameModuleSlots(oneSlot).ModuleType <> Pro64ANetUtil.ModuleTypeId.MODULE_EMPTY_SLOT) Then
                                        If (devModel.ModuleList(oneSlot).ModuleType <> nmiDev.AllFrameModuleSlots(oneSlot).ModuleType) Then
                                            moduleChangeStr = IxsaBexMDIParentUtil.GetModuleChangesString(e.NewIndex)
                                            moduleListChanged = True
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                            ' Called after the comparison, which therefore reads the module types
                            ' held before this call; moving it above the loop would compare the
                            ' device against the list this call refreshes.
                            UI_Dev_Table.UpdateModuleList(e.NewIndex)

                            ' The dialogs come last, so the table is already updated while the
                            ' user reads them.
                            If allSlots = True Then
                                ShowMB(Me, nonOperationalModuleStr, "Non-Operational I/O Card Found", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If
                            If moduleListChanged = True Then
                                ShowMB(Me, moduleChangeStr, "Network Alert", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End If

                        End If

                    End If
                End If
        End Select
        lastListChangedType = e.ListChangedType
    End Sub

    ''' <summary>
    ''' Reacts to a device leaving the network, but only in communication mode and not while
    ''' CodeUpdateDoUpdatesFlag is set. Losing the control master sends the console offline; losing
    ''' any other device is logged and announced, and if that leaves no network devices the console
    ''' is set offline directly.
    ''' </summary>
    Private Sub nimDeviceList_DeviceExited(sender As Object, e As Pro64AnetNim.DataInterface.NetworkManager.ListItemEventArgs(Of Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)) Handles nimDeviceList.DeviceExited
        If e.ItemRef Is Nothing Then
            Return
        End If

        Dim msgStr = ""
        Dim msgStrEventLog = ""
        Dim msg1 = "Connection to the Control Master has been interrupted."
        Dim msg2 = "Switching to Offline Mode."
        Dim msg3 = "has been removed from the network."
        Dim msg4 = "One or more Pro64 devices starting with "
        Dim msg5 = "have been removed from the network."

        ' While code updates are being applied, device exits are ignored, so no offline switch or
        ' alert appears during an update run.
        If NMI.CodeUpdateDoUpdatesFlag = True Then
            Return
        End If

        If NMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            Return
        End If
        ' Only go to work offline if this is the Control Master
        If e.ItemRef.CtrlMasterFlag Then

            ' The control master loss is announced to the user but, unlike the other branch, is
            ' not written to the event log here.
            OfflineOnlineTransitionUtil.SwitchToOfflineMode()

            ' Event Log message
            msgStrEventLog += msg1
            msgStr = msg1
            msgStr += vbCrLf
            msgStr += msg2

            ShowMB(Me, msgStr, "Network Alert", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        Else
            ' As this may be a ControlMaster device with no other NIM Available the NIMService
            ' must refresh the NIM listing to see if another device is available.  In the case
            ' the ControlMaster was removed from the network a message is issues to reflect the lost
            ' connection.
            Dim deviceType As String = DeviceDetailsUtil.DeviceDetailsUtil_GetDeviceIdLabelText(e.ItemRef)

            msgStr = deviceType
            msgStrEventLog = msgStr

            msgStrEventLog += " "
            msgStrEventLog += msg3
            EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.INFO_TYPE, msgStrEventLog)
            Console.WriteLine(msgStrEventLog)
            ' Example: for a device id text X the alert reads "One or more ... devices starting
            ' with X" with "have been removed from the network." on the next line.
            msgStr = msg4 & deviceType & vbCrLf & msg5
            ShowMB(Me, msgStr, "Network Alert", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            ' If the removal left no devices, ExecMode and the status label are set directly
            ' rather than through SwitchToOfflineMode, and a second alert follows the first.
            If NMI.NetworkPresent = Pro64ANetUtil.NetworkPresentId.NO_DEVICE_PRESENT Then
                NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem("Offline")
                msgStrEventLog += msg1
                msgStr = msg1
                msgStr += vbCrLf
                msgStr += msg2
                ShowMB(Me, msgStr, "Network Alert", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Closes the detail window of a device that is being removed. The window is found by the form
    ''' name DeviceDetailsUtil derives from the device, only the first match is closed, and no match
    ''' means no window was open.
    ''' </summary>
    Private Sub nimDeviceList_RemovingItem(sender As Object, e As Pro64AnetNim.DataInterface.NetworkManager.ListItemEventArgs(Of Pro64AnetNim.DataInterface.NetworkManager.NMIDevice)) Handles nimDeviceList.RemovingItem
        Dim counter As Integer
        Dim form As Form = Nothing

        ' At exit the list is cleared from the finalizer thread, after this window is disposed;
        ' forms are then left alone.
        If e.ItemRef Is Nothing OrElse Me.IsDisposed OrElse Me.InvokeRequired Then
            Return
        End If

        ' Find the device window to close it

        Dim internalFormName As String = DeviceDetailsUtil.DeviceDetailsUtil_GetDeviceWindowFormName(e.ItemRef)

        For counter = 0 To Me.MdiChildren.Length - 1

            If internalFormName = Me.MdiChildren(counter).Name Then

                form = Me.MdiChildren(counter)
                Exit For
            End If
        Next

        If form IsNot Nothing Then
            form.Close()
        End If
    End Sub

#End Region

#Region "== File IO DLL events =="
    ''' <summary>
    ''' Runs when myScene reports the end of a project transfer to the network. It re-enables the
    ''' File menu items, reapplies the stored scene sort to a visible Scene Manager, clears
    ''' UIProjectLoad, restores the Scene Manager commands and then either shows the error text or
    ''' logs the load.
    ''' </summary>
    Sub TransferEventProcessor(ByVal sts As DeviceTransferStatusType, ByVal errstr As String) Handles myScene.TransferSceneToNIMEvent

        Dim child As Form

        Console.WriteLine("UI rcvd scene event, sts, errstr: " & CType(sts, [Enum]).ToString & " " & errstr)

        ' Turned on whatever the status, so a failed transfer never leaves these File menu items
        ' disabled.
        appSaveProjectToolStripMenuItem.Enabled = True
        appSaveProjectAsToolStripMenuItem.Enabled = True
        appOpenProjectToolStripMenuItem.Enabled = True
        appNewProjectToolStripMenuItem.Enabled = True
        appCloseProjectToolStripMenuItem.Enabled = True

        ' UI needs to set sort order AFTER populating the worspace and applying the DG layout
        ' from the project file (assuming that a new default sort column was loaded)
        ' Note that the SceneManagerSortUtil_SortSceneManagerWindow method does NOT retain the
        ' sort column / direction (but does save it for use by other UI windows)
        Dim sortColumn As DataGridViewColumn
        Dim sortDirection As System.ComponentModel.ListSortDirection
        sortColumn = SceneManagerSortUtil.SceneManagerSortUtil_GetSortColumnFromRam()
        sortDirection = SceneManagerSortUtil.SceneManagerSortUtil_GetSortDirectionFromRam()

        ' Only apply the new sort column / direction when the scene manager window is visible
        For Each child In Me.MdiChildren
            ' Only a visible Scene Manager child is re-sorted; a hidden one keeps its current
            ' order.
            If child.Visible Then
                If child.Name = "SceneManagerChildForm" Then
                    ' The column is looked up by name in this grid, because DataGridView.Sort
                    ' accepts only a column that belongs to the grid being sorted.
                    With My.Forms.SceneManagerChildForm.sceneManagerDataGridView
                        ' ===============================================================================
                        ' For the Active form - invoke the SceneManagerSortUtil.sortSceneManagerWindow method
                        ' Assign the this sort column / direction to the SceneManagerTable.SortedColumn and
                        ' SceneManagerTable.SortedDirection properties, then re-sort the DG if necessary.
                        .Sort(.Columns(sortColumn.Name), sortDirection)
                        ' ===============================================================================
                    End With
                    Exit For
                End If
            End If
        Next

        ' Cleared before the commands are restored and the result is reported, on success and
        ' failure alike.
        UIProjectLoad = False

        ' === SM re-enable command buttons based on project present condition
        ' Scene Send button stays grayed out because no scene is loaded
        ' unless a new project is loaded.
        My.Forms.SceneManagerChildForm.SceneManagerRestoreSceneCommands()

        ' Any status other than LOAD_FAILURE counts as success and is logged with the project file
        ' name.
        If sts = DeviceTransferStatusType.TRANSFER_ERROR Then
            ShowMB(Me, "An error occurred while downloading the Project to the network." & vbCrLf & errstr, "Project Load Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning)
        Else
            ' Send message to the event log
            EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.INFO_TYPE, "Project loaded to network: " & _
                                                 IxsaBexMDIParentUtil.GetProjectFileName)
        End If

    End Sub

    ''' <summary>
    ''' Counts devices lacking the minimum software revision or not functional, skipping those with
    ''' a communication error. Example: one device below minimum, one non-functional with
    ''' CommunicationErrFlag set, one fine gives 1. Outside communication mode the result is always
    ''' 0.
    ''' </summary>
    Friend Function GetIncompatibleSwDeviceCount() As Integer

        ' Returns the number of devices on the network that have firmware that is not compatible with this software version.
        Dim numDevices As Integer
        Dim nimDevice As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
        numDevices = 0

        If NMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            Return numDevices
        End If

        For Each nimDevice In nimDeviceList
            If nimDevice.ContainsMinRequiredSoftwareRev = False OrElse nimDevice.DeviceFunctionalFlag = False Then
                If nimDevice.CommunicationErrFlag = False Then
                    numDevices += 1
                End If
            End If
        Next
        Return numDevices

    End Function

    ''' <summary>
    ''' Counts devices with newer firmware available, but returns 0 when offline or when the
    ''' AlertNewFirmwareAvailable preference is off, which also silences the prompt in the
    ''' NetworkPresent handler.
    ''' </summary>
    Friend Function GetOutOfDateSwDeviceCount() As Integer

        ' Returns the number of devices on the network that have out of date firmware
        Dim numDevices As Integer
        Dim nimDevice As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice
        numDevices = 0

        If NMI.ExecMode <> Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            Return numDevices
        End If

        If Not My.Settings.AlertNewFirmwareAvailable Then
            Return numDevices
        End If

        For Each nimDevice In nimDeviceList
            If IxsaBexMDIParentUtil.IsNewFirmwareAvailable(nimDevice) = True Then
                numDevices += 1
            End If
        Next
        Return numDevices

    End Function

#End Region

#Region " == NIM child-property events =="

    ''' <summary>
    ''' Dispatches NMI property changes by name to status-bar refreshes, the mute menu refresh,
    ''' master device rebinding, manual-mode handling and the network-present checks; property names
    ''' not listed are ignored.
    ''' </summary>
    Private Sub nimNetworkManagerDataInterface_PropertyChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles NMI.PropertyChanged
        Dim userButtonResponse As DialogResult

        Select Case e.PropertyName
            Case "AutoModeFlag"
                ' Only a drop to manual mode is handled, and not while going online; a change back
                ' to auto mode does nothing here.
                If NMI.AutoModeFlag = False Then
                    If TransitioningOnline = False Then
                        ManualModeTransitionUtil.ManualModeTransitionUtil_HandleManualModeTransition(False)
                        'The TS property must be reset to make maual mode checkbox respond to operator click.
                        ManualModeTransitionUtil.ManualModeTransitionUtil_PostManualModeTransitionIndication()
                    End If
                End If
            Case "MuteAllFlag"
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateNetworkMuteStatusItem()
                ' The menu check mark follows the flag from here; the Mute All click handler does
                ' not set it itself.
                muteNetworkToolStripMenuItem_RefreshStatus()
            Case "SampleRate"
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateSampleRateItem()
            Case "ClockMasterDev"
                ' Rebinding the WithEvents field moves the clock label subscription to the new
                ' master, and the labels are refreshed right after for that device.
                nimClockMasterDeviceData = NMI.ClockMasterDev
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllClockMasterItems()
            Case "ControlMasterDev"
                nimControlMasterDeviceData = NMI.ControlMasterDev
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllControlMasterItems()
                ' Mute availability is refreshed as well whenever the control master changes.
                muteNetworkToolStripMenuItem_RefreshStatus()
            Case "NetworkPresent"
                ' Disable/Enable online menu item based on device-list presence in NIM
                Console.WriteLine("NIM Reports Network Present: " + CType(NMI.NetworkPresent, [Enum]).ToString)
                If NMI.NetworkPresent = Pro64ANetUtil.NetworkPresentId.NETWORK_INFO_READY Then
                    ' The UI may not get startup indications from NIM if the devices are
                    ' already online upon UI startup.  Force UI to go to a defined state.
                    If TransitioningOnline = False Then
                        ' Online/Offline Mode may not be set properly if TransitioningOnline
                        '       The Device List must be initialized case because the
                        '       Device Added will not come through if the TransitionToOnline
                        '       routine is initializing the DeviceList.
                        If FirmwareUpdateChildForm.FormReference.Visible = False Then
                            ' New device added - check firmware revs.
                            If GetIncompatibleSwDeviceCount() > 0 Then
                                ' Both checks are skipped while the firmware update window is
                                ' visible. An incompatible device takes priority: the user is
                                ' warned, the console goes offline and the out-of-date prompt
                                ' below is not shown.
                                userButtonResponse = ShowMB(Me, "One or more devices with incompatible firmware have been added to" & vbCrLf & _
                                        "the network. For compatibility with the IxsaBex, all devices" & vbCrLf & _
                                        "must contain v" & (5.1F).ToString("F2") & " or newer." & vbCrLf & vbCrLf & _
                                        "Now switching to Offline mode to preserve your project settings." & vbCrLf & vbCrLf & _
                                        "While Offline, you can remove the device from the network and then" & vbCrLf & _
                                        "return to working Online. If you go back Online with the incompatible device" & vbCrLf & _
                                        "still connected, you will be prompted to update it with the latest firmware.", _
                                        "Incompatible Device Detected", NMMessageBoxButtons.OK, _
                                        NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                ' The stored out-of-date count is refreshed after these checks on
                                ' every NetworkPresent report, including while offline or
                                ' transitioning.
                                OfflineOnlineTransitionUtil.SwitchToOfflineMode()
                            ElseIf GetOutOfDateSwDeviceCount() > newFirmwareAvailableDevCount Then

                                ' Detected that firmware is not up-to-date (but that it is at least compatible with this software).
                                ' Display a message to advise the user at the next convenient time (when they are Online).
                                FirmwareUpdatesAvailableMessageBox.PromptUserAsync(Me)
                            End If
                        End If
                    End If
                End If
                ' Use newFirmwareAvailableDevCount to avoid pestering the user with a new-firmware-available popup
                ' every time that a device is added to the network.
                newFirmwareAvailableDevCount = GetOutOfDateSwDeviceCount()

                ' Handle special case - AudioPortConfig is for a 64 channel port, but when implemented,
                ' has the wrong base slot based on the channel count.
                If NMI.NetworkPresent = Pro64ANetUtil.NetworkPresentId.NETWORK_INFO_READY Then
                    ' Repairs base slots that are not a multiple of the port's channel count by
                    ' resetting them to 0. Example: 16 input channels at base slot 8 give 8 Mod 16
                    ' = 8, so the slot becomes 0; base slot 32 gives 0 and is kept. A count of 0
                    ' is excluded, so Mod never divides by zero, and counts of 64 or more are not
                    ' checked.
                    For Each nimDevice As NMIDevice In nimDeviceList
                        If nimDevice.AudioInBaseSlot <> &HFE Then ' Don't check devices with no Audio In ports
                            If nimDevice.AudioInChannelCt > 0 AndAlso nimDevice.AudioInChannelCt < 64 Then ' Port size is between 1 and 32 channels
                                If nimDevice.AudioInBaseSlot Mod nimDevice.AudioInChannelCt <> 0 Then ' Wrong base slot for number of channels
                                    ' The assignment writes the corrected base slot back into the
                                    ' NMI device object itself.
                                    nimDevice.AudioInBaseSlot = 0 ' Default to lowest addressable base slot for number of channels
                                End If
                            End If
                        End If
                        ' Same rule applied to the output port.
                        If nimDevice.AudioOutBaseSlot <> &HFE Then ' Don't check devices with no Audio Out ports
                            If nimDevice.AudioOutChannelCt > 0 AndAlso nimDevice.AudioOutChannelCt < 64 Then ' Port size is between 1 and 32 channels
                                If nimDevice.AudioOutBaseSlot Mod nimDevice.AudioOutChannelCt <> 0 Then ' Wrong base slot for number of channels
                                    nimDevice.AudioOutBaseSlot = 0 ' Default to lowest addressable base slot for number of channels
                                End If
                            End If
                        End If
                    Next
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Only source and label changes of the current clock master matter; a source change refreshes
    ''' both the clock and the sample rate labels.
    ''' </summary>
    Private Sub nimClockMasterDeviceData_PropertyChangedEvent(ByVal sender As System.Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles nimClockMasterDeviceData.PropertyChanged

        Select Case e.PropertyName
            Case "ActualClkSource", "DesiredClkSource"
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateClockSourceLabelItem()
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateSampleRateItem()
            Case "DeviceLabel"
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateClockMasterLabelItem()
        End Select
    End Sub

    ''' <summary>
    ''' Only the control master's label appears in the status bar, so its other property changes are
    ''' ignored.
    ''' </summary>
    Private Sub nimControlMasterDeviceData_PropertyChangedEvent(ByVal sender As System.Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles nimControlMasterDeviceData.PropertyChanged

        Select Case e.PropertyName
            Case "DeviceLabel"
                IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateControlMasterLabelItem()
        End Select
    End Sub

#End Region

#Region " == Application Preferences Event Handlers == "

    Private Sub appPreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appPreferencesToolStripMenuItem.Click

        My.Forms.UserPreferencesDialog.ShowDialog()

    End Sub

#End Region

#Region " == Application Window Event Handlers == "

    ' Setup Windows menu enable/disable status at menu drop down
    Private Sub appWindowsMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles appWindowsMenu.DropDownOpening

        ' Close All is enabled exactly when at least one MDI child exists, checked each time the
        ' menu opens.
        Dim childFormCount As Integer
        With Me
            childFormCount = .MdiChildren.Count()
            If (childFormCount > 0) Then
                .appCloseAllToolStripMenuItem.Enabled = True
            Else
                .appCloseAllToolStripMenuItem.Enabled = False
            End If
        End With

    End Sub

#End Region

#Region " == Application Menu Bar Compare V1 to V2 Event Handler == "

    Private Sub CompareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompareToolStripMenuItem.Click

        ' Compare V1 UI with V2 UI - 18 Sep 2012
        If CurrentProjectPath <> "" Then
            IxsaBexMDIParentUtil.IsProjectWorkSpaceDirty()
        End If

    End Sub

#End Region

#Region " == Application Menu Bar Save NIM Event Handler =="

    Private Sub SaveNIMdebugOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveNIMdebugOnlyToolStripMenuItem.Click
        IxsaBexMDIParentUtil.DiagnosticSave()
    End Sub

#End Region

#Region " == Mute All == "

    ''' <summary>
    ''' Keeps the Mute All item consistent with NMI: online it mirrors MuteAllFlag and is usable; in
    ''' any other mode it clears the flag in NMI as well as the check mark and disables the item. If
    ''' clearing the flag raises MuteAllFlag, the handler calls back here and takes the same branch.
    ''' </summary>
    Friend Sub muteNetworkToolStripMenuItem_RefreshStatus()

        With Me
            If NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
                .muteNetworkToolStripMenuItem.Checked = NMI.MuteAllFlag
                .muteNetworkToolStripMenuItem.Enabled = True
            Else
                NMI.MuteAllFlag = False
                .muteNetworkToolStripMenuItem.Checked = False
                .muteNetworkToolStripMenuItem.Enabled = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Toggles the network-wide mute only online and only when no earlier change is pending, so a
    ''' quick second click cannot flip the flag before NMI has settled; the check mark is updated
    ''' later from the MuteAllFlag event.
    ''' </summary>
    Private Sub muteNetworkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles muteNetworkToolStripMenuItem.Click

        If NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
            If Not NMI.MuteAllFlag_IsChangePending Then
                NMI.MuteAllFlag = Not NMI.MuteAllFlag
            End If
        End If

    End Sub

#End Region

#Region " == Pro64 User Guide Event Handler == "

    ''' <summary>
    ''' Opens the installed user guide with the application registered for its file type; a missing
    ''' file and a failed launch both end in one error box.
    ''' </summary>
    Private Sub Pro64UserGuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pro64UserGuideToolStripMenuItem.Click
        Dim showError As Boolean = False
        Dim errorMsg As String = ""

        If System.IO.File.Exists(IxsaBexConstants.DefaultUserManualPathAndFile) Then
            Try
                System.Diagnostics.Process.Start(IxsaBexConstants.DefaultUserManualPathAndFile)
            Catch ex As Exception

                showError = True
                errorMsg = "Unable to open the IxsaBex User Guide." & System.Environment.NewLine
                errorMsg &= "Please verify that a PDF reader is installed on this machine."

            End Try
        Else
            ' Example: for a guide path of a\b\guide.pdf the message names the folder a\b.
            Dim userManualFilePath As String = IxsaBexConstants.DefaultUserManualPathAndFile.Substring _
                                                  (0, IxsaBexConstants.DefaultUserManualPathAndFile.LastIndexOf(IO.Path.DirectorySeparatorChar))

            showError = True
            errorMsg = "The IxsaBex User Guide cannot be found. " & System.Environment.NewLine
            errorMsg &= "Make sure that the IxsaBex User Guide has not been moved from its default location: " _
                        & System.Environment.NewLine
            errorMsg &= userManualFilePath & "."
        End If

        If showError Then
            ShowMB(Me, errorMsg, "IxsaBex Help Error", NMMessageBoxButtons.OK, NMMessageBoxIcon._Error, MessageBoxDefaultButton.Button1)
        End If

    End Sub

#End Region

#Region " == Menu bar setup, program startup initialization == "

    ' Setup the File Menu items required
    Private Sub SetupFileMenu()

        ' The print items are already hidden and disabled in the designer; removing them takes
        ' them out of the File dropdown altogether.
        With appFileMenu

            ' Remove unsupported drop-down list items
            .DropDownItems.Remove(Me.appPrintNetworkReportToolStripMenuItem)
            .DropDownItems.Remove(Me.appPrintSetupToolStripMenuItem)

        End With

    End Sub

    ' Setup the Network Menu items required
    Private Sub SetupNetworkMenu()
        ' Nada
    End Sub

    ' Setup the Tools Menu Drop-down items required
    Private Sub SetupToolsMenu()

        ' Remove unsupported drop-down list items
        With appToolsMenu
            ' The event log items and their separator are hidden in the designer and are removed
            ' here from the Tools dropdown.
            .DropDownItems.Remove(Me.appEventLogSettingsToolStripMenuItem)
            .DropDownItems.Remove(Me.appActivateDeactivateEventLogToolStripMenuItem)
            .DropDownItems.Remove(Me.ToolStripSeparator14)

            ' These items are only added when the autoMicGainRampEnabled flag is true
            If autoMicGainRamping_EnabledFlag = True Then
                ' Created at run time, so its Click is wired with AddHandler rather than Handles;
                ' the separator is added first so it sits between Preferences and the new item at
                ' the end of the menu.
                Dim autoMicGainRampCfgMenuItem As ToolStripMenuItem = New ToolStripMenuItem()
                autoMicGainRampCfgMenuItem.Text = "Auto MicPre Gain Ramp Cfg"

                With .DropDownItems
                    ' Make sure that the separator is the first thing added to the menu
                    .Add(New ToolStripSeparator)
                    AddHandler autoMicGainRampCfgMenuItem.Click, AddressOf autoMicGainRampingMenuItem_Click
                    .Add(autoMicGainRampCfgMenuItem)
                End With

            End If
            ' End Auto Mic Pre Gain Ramp Config item processing --------------

        End With

    End Sub

    ' Setup the Windows Menu Drop-down items required
    Private Sub SetupWindowsMenu()
        ' Remove unsupported drop-down list items
        With appWindowsMenu
            ' Removing Arrange Windows leaves Close All at index 6, which the window-list click
            ' handler uses when mapping items to MDI children.
            .DropDownItems.Remove(Me.appArrangeWindowsToolStripMenuItem)
        End With

    End Sub

    ' Setup the Help Menu Drop-down items required
    Private Sub SetupHelpMenu()
        ' Remove unsupported drop-down list items
        With appHelpMenu
            ' Both update check items are hidden in the designer and removed from the Help
            ' dropdown here.
            .DropDownItems.Remove(Me.appCheckForSoftwareUpdatesToolStripMenuItem)
            .DropDownItems.Remove(Me.appCheckForFirmwareUpdatesToolStripMenuItem)
        End With

    End Sub

    ' Auto Mic Pre Gain Ramp Config item processing
    Private Sub autoMicGainRampingMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Modal configuration dialog for the ramp service, reached only when the command-line flag
        ' added its menu item.
        My.Forms.AutoMicGainRampConfigDialog.ShowDialog()
    End Sub
    ' ---------------------------------------------

    ' Setup the Diagnostics menu
    Private Sub SetupDiagnosticsMenu()
        ' The whole Diagnostics menu is hidden in the designer and shown only when the utility
        ' reports diagnostics enabled.
        Me.DiagnosticsToolStripMenuItem.Visible = IxsaBexMDIParentUtil.IsDiagnosticsEnabled()
    End Sub

    Private Sub DumpNIMDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DumpNIMDataToolStripMenuItem.Click
        ' AddExtension with DefaultExt appends .xml when the user types a name without one, and
        ' CheckPathExists makes the dialog reject a folder that does not exist.
        Dim FD As New SaveFileDialog
        FD.AddExtension = True
        FD.CheckPathExists = True
        FD.DefaultExt = "xml"
        FD.Filter = "Xml Files (*.xml)|*.xml"

        If FD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The chosen path goes straight to NMI, which writes its state to that file.
            NMI.DumpStateToXmlFile(FD.FileName)
        End If

    End Sub

#End Region

#Region " == Handle Windows Power State Changes == "

    ''' <summary>
    ''' Intercepts power broadcasts: a suspend while online sends the console offline and remembers
    ''' that, and a resume after such a suspend tells the user to go online again. Both events are
    ''' logged to the NMI system log, and every message is then passed on to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' This is a bit obscure
        ' http://msdn.microsoft.com/en-us/library/windows/desktop/aa372717(v=vs.85).aspx
        If m.Msg = &H218 Then ' WM_POWERBROADCAST
            Select Case m.WParam.ToInt32
                Case &H4 ' PBT_APMSUSPEND
                    ' Windows is entering a low power state.
                    If NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
                        OfflineOnlineTransitionUtil.SwitchToOfflineMode()
                        offlineDueToWinPowerEvent = True
                    End If
                    NMI.SystemEventLog.LogInfoEvent("Windows is going to suspend / standby mode.")
                Case &H7 ' PBT_APMRESUMESUSPEND
                    ' Windows has resumed.                    
                    NMI.SystemEventLog.LogInfoEvent("Windows has resumed normal operations.")
                    ' Cleared before the box is shown, so a later resume does not repeat the
                    ' notice.
                    If offlineDueToWinPowerEvent Then
                        offlineDueToWinPowerEvent = False
                        ShowMB(Me, "IxsaBex is now offline due to Windows entering a low power state." & vbCrLf & _
                               "Resume online operations by clicking ""Work Online"" in the Network menu.", "Power Event", _
                               NMMessageBoxButtons.OK, NMMessageBoxIcon.Information)
                    End If
                Case Else
                    ' Ignore other changes.
            End Select

        End If
        ' Runs for every message, power broadcasts included, so default window processing is never
        ' skipped.
        MyBase.WndProc(m)
    End Sub

#End Region

#Region " == Initialize supporting Services and load the project given in the command line == "

    ''' <summary>
    ''' Builds every service in dependency order: NMI first, since the file IO, error handler,
    ''' aliases and event log take it or read from it; then catch handler and event
    ''' log before the first log entry, the helper utilities, scene table and status bar, and
    ''' finally the overview parent and menus. Assigning the WithEvents fields here is what
    ''' subscribes this class's handlers.
    ''' </summary>
    Private Sub initSystem()

        ' Initialize the NMI interface
        ' when the object is declared and instantiated which includes the NIM process & thread
        NMI = New Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface

        ' Initialize the File IO Classes for the project
        UI_Dev_Table = New UI_Device_Class
        Scene_List = New Scene_List_Class
        myScene = New Scene_XML_Class
        myProject = New Project_XML_Class

        ' Initialize the Printing Service
        myPrintService = New PrintService

        ' Set up the NIM Error Handler class
        nimErrorHandler = New NIMErrorHandler(NMI, Me)

        NMI.CodeUpdateUpdDirPath = DefaultCodeUpdateDirectory

        ' Loosely couple the NIM resources to these
        ' variable names so they are more manageable
        ' in case the NMI resource names change
        nimDeviceList = NMI.DeviceList
        ' Each WithEvents alias attaches its handlers on assignment; the two master fields are
        ' re-pointed later as NMI reports new masters.
        nimClockMasterDeviceData = NMI.ClockMasterDev
        nimControlMasterDeviceData = NMI.ControlMasterDev
        nimEventLog = NMI.SystemEventLog

        ' Initialize the epr file name and regular File IO for projects & scenes.
        File_IO_DLL_Init(NMI)

        'setup catch handler
        NetworkManagerCatchHandlerUtil_Initialize()

        ' Set the MDI Form Title (only once for efficiency)
        mdiParentFormTextInit = Me.Text

        ' Initialize the eventlog utility routine
        EventLogUtil.EventLogUtil_Initialize()

        ' Send to EventLog context in top-down order
        EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.INFO_TYPE, "Application Launch")

        ' Initialize all Util Interface classes
        ' Print
        PrintUtil.printUtil_Init()

        ' Gives access to the Device Type Util
        DeviceTypeUtil.deviceTypeUtil_Init()

        ' Gives access to the AllFrameModule I/O Type
        AllFrameModuleTypeUtil.AllFrameModuleTypeUtil_Init()

        ' Gives access to the Slot Device Location
        DeviceLocationUtil.deviceLocationUtil_Init()

        ' Gives access to the audio port configuration
        AudioPortConfigUtil.audioPortConfigUtil_Init()

        'Gives access to the Sample Rate
        SampleRateUtil.SampleRateUtil_Init()

        'Gives access to the VDC routruing data
        VDCUtil.VDCUtil_Init()


        'Initialize the Scene Table
        Scene_List.Init()

        ' Runs after NMI and its aliases are assigned.
        IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_Init()

        MicGainRampingService.AutoMicGainRampServiceInit()

        ' Set up the Network Overview Form
        My.Forms.NetworkOverview1ChildForm.MdiParent = Me

        ' Setup FileMenu, NetworkMenu, ToolsMenu & WindowMenu
        SetupFileMenu()
        SetupNetworkMenu()
        ' Reads autoMicGainRamping_EnabledFlag, which was parsed from the command line during
        ' construction.
        SetupToolsMenu()
        ' After this call Close All is the last fixed item of the Windows menu.
        SetupWindowsMenu()
        SetupHelpMenu()
        SetupDiagnosticsMenu()

    End Sub

#End Region

    Private Sub StartComTestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartComTestToolStripMenuItem.Click

        ' Opened modeless and owned by this window; the dialog receives NMI directly.
        Dim test As New Pro64CustomControls.ComTesterDialog(NMI)
        test.Show(Me)

    End Sub

    ''' <summary>
    ''' The com test is usable only online, and this is rechecked every time the Diagnostics menu
    ''' opens.
    ''' </summary>
    Private Sub DiagnosticsToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) Handles DiagnosticsToolStripMenuItem.DropDownOpening
        ' Enable diagnostics tests if System is operating in a communications mode
        StartComTestToolStripMenuItem.Enabled = (NMI.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE)
    End Sub

    Private Sub GCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GCToolStripMenuItem.Click
        ' Collect, wait for finalizers, collect again: the second pass reclaims objects whose
        ' finalizers ran in between.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

#End Region

End Class
