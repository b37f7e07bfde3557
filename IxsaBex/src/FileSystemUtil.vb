Imports Pro64AnetNim
Imports Pro64_A_Net_File_IO
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.IO
Imports System.ComponentModel

''' <summary>
''' Runs project Save As and project verification on two BackgroundWorkers. The Start methods set
''' the module fields on the calling thread; the worker and the completion handlers then read them.
''' Starting another save or verify before the first one completes would overwrite those shared
''' names and paths.
''' </summary>
Module FileSystemUtil
    ''' <summary>
    ''' These are the states of the save loop, in the order START, PRESETS, SCENES, XML. PRESETS and
    ''' SCENES are skipped when not copying, and SCENES is also skipped when the working project has
    ''' no scene entries.
    ''' </summary>
    Private Enum SaveAsPhaseType
        SAVE_START_PHASE = 0
        SAVE_PRESETS_PHASE
        SAVE_SCENES_PHASE
        SAVE_XML_PHASE
    End Enum
    ''' <summary>
    ''' Selects what the save-completed handler does after a successful save. SAVE_THEN_NOTHING, the
    ''' default, has no case there, so only the common cleanup runs.
    ''' </summary>
    Friend Enum SavePostProcessType
        SAVE_THEN_EXIT = 0
        SAVE_THEN_OPEN
        SAVE_THEN_CLOSE
        SAVE_THEN_NEW
        SAVE_THEN_NOTHING
        SAVE_THEN_ONLINE
    End Enum

    '-----------------------------------------------------------------------------------------
    '   Private Members
    '-----------------------------------------------------------------------------------------
    Private WithEvents parent As IxsaBexMDIParent = IxsaBexMDIParent, backgroundFileSaveWorker As New BackgroundWorker, backgroundProjVerifyWorker As New BackgroundWorker
    Private savePhase As SaveAsPhaseType
    Private savePostProcess As SavePostProcessType
    ''' <summary>
    ''' Indexes SubFolderList during the presets phase. It is then reset to 0 and reused as the
    ''' index into SubFileList during the scenes phase.
    ''' </summary>
    Private saveCnt As Integer
    ''' <summary>
    ''' When True, Save As copies the preset folders and scene files of the current project
    ''' directory. When False, a new project is created and the table preset names and scene list
    ''' are cleared.
    ''' </summary>
    Private copyFlag As Boolean
    Private rootdir As String = ""
    Private projname As String = ""
    ''' <summary>
    ''' This is the new project folder, a subfolder named after the project beside the chosen path.
    ''' The project file is written inside it.
    ''' </summary>
    Private projdir As String = ""
    Private filename As String = ""
    ''' <summary>
    ''' Holds the full paths of the working project's preset subfolders, loaded at the start phase
    ''' and walked one entry per loop step.
    ''' </summary>
    Private SubFolderList() As String
    ''' <summary>
    ''' Holds every entry of the working scene folder, both files and subdirectories, walked one
    ''' entry per loop step.
    ''' </summary>
    Private SubFileList() As FileSystemInfo
    ''' <summary>
    ''' Both Start methods set this flag and only FileSystemUtilSaveThreadFlagInit clears it. The
    ''' completion handlers leave it set.
    ''' </summary>
    Private saveThreadStartedFlag As Boolean

    '-----------------------------------------------------------------------------------------
    '   Private Methods
    '-----------------------------------------------------------------------------------------
    ' if copyFlag is true, the origianl files are not deleted after copy.
    '-----------------------------------------------------------------------------------------

    Friend Sub FileSystemUtilStartSaveProcess(ByVal localCopyFlag As Boolean, ByVal PathName As String, Optional ByVal localSavePostProc As SavePostProcessType = SavePostProcessType.SAVE_THEN_NOTHING)

        ' Example: "C:\Proj\Show.xml" gives rootdir "C:\Proj", filename "Show.xml", projname
        ' "Show" and projdir "C:\Proj\Show". The path needs a separator and the file name needs a
        ' dot, because LastIndexOf returns -1 otherwise and Substring(0, -1) throws.
        Dim idx As Integer = PathName.LastIndexOf(IO.Path.DirectorySeparatorChar)
        'extract directory path
        rootdir = PathName.Substring(0, idx)
        'extract filename from full path
        filename = PathName.Substring(idx + 1)
        'extract project name
        idx = filename.LastIndexOf(".")
        ' Splits at the last dot, so "My.Show.xml" yields the project name "My.Show".
        projname = filename.Substring(0, idx)
        projdir = rootdir & IO.Path.DirectorySeparatorChar & projname
        copyFlag = localCopyFlag
        savePostProcess = localSavePostProc

        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Saving project: " & projname)

        ' The wait cursor stays on until the RunWorkerCompleted handler turns it off, on both the
        ' success and the error path.
        Application.UseWaitCursor = True
        ' The project is cleared here, before the worker starts. The XML phase then passes it to
        ' TransferToProjectProcesses and only afterwards to SaveToXML.
        IxsaBexMDIParent.myProject.ClearProject()

        ' This must be True before the worker calls ReportProgress; otherwise BackgroundWorker
        ' throws InvalidOperationException.
        backgroundFileSaveWorker.WorkerReportsProgress = True
        ' RunWorkerAsync throws InvalidOperationException if this worker is still busy with an
        ' earlier save.
        backgroundFileSaveWorker.RunWorkerAsync(parent)

        saveThreadStartedFlag = True
    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Sub FileSystemUtilStartVerifyProcess(ByVal projFullPath As String)
        ' Unlike a save, projdir here is the folder that contains the project file. For
        ' "C:\Proj\Show\Show.xml" it is "C:\Proj\Show".
        projname = FileSystemGetProjNameFromPath(projFullPath)
        projdir = FileSystemGetProjDirFromPath(projFullPath)

        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Verifying project: " & projname)

        Application.UseWaitCursor = True
        backgroundProjVerifyWorker.WorkerReportsProgress = True
        backgroundProjVerifyWorker.RunWorkerAsync(parent)

        ' Verification sets the same flag as saving, so FileSystemUtilSaveThreadStarted cannot
        ' tell the two apart.
        saveThreadStartedFlag = True
    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Function FileSystemUtilSaveThreadStarted() As Boolean
        Return saveThreadStartedFlag
    End Function
    '-----------------------------------------------------------------------------------------
    Friend Sub FileSystemUtilSaveThreadFlagInit()
        ' Callers reset the flag here before a later FileSystemUtilSaveThreadStarted check.
        saveThreadStartedFlag = False
    End Sub
    '-----------------------------------------------------------------------------------------
    Public Function FileIOSaveEventProcessor(ByVal worker As System.ComponentModel.BackgroundWorker) As String
        ' Runs on the worker thread as a state machine: each pass does one step (start, one preset
        ' folder, one scene entry, or the XML write) and then reports progress. Every failure
        ' throws, so BackgroundWorker puts the exception in e.Error and this function returns only
        ' on success.
        Dim errMsg As String = ""
        ' This local savePhase hides the module field of the same name, so each save starts from
        ' SAVE_START_PHASE.
        Dim savePhase As SaveAsPhaseType = SaveAsPhaseType.SAVE_START_PHASE
        Dim fileIsSaved As Boolean = False
        ' Holds the last percentage reported, so the same value is never sent twice.
        Dim savePercentage As Integer = 0

        Dim cnt As Integer
        With parent
            Dim projXmlFileName As String
            ' The source folders come from the working project directory, not from projdir.
            ' CurrentProjectDirectory changes only after the XML is written.
            Dim localDevPresetFolderPath As String = .CurrentProjectDirectory & IO.Path.DirectorySeparatorChar & "Device Presets"
            Dim localScenePresetFolderPath As String = .CurrentProjectDirectory & IO.Path.DirectorySeparatorChar & "Project Scenes"
            Dim totalSteps As Integer
            Dim validFlag As Boolean

            cnt = 0

            'Save project to xml file.
            Do
                Select Case savePhase
                    '----------------------------------------
                    'create new directories for project
                    '----------------------------------------
                    Case SaveAsPhaseType.SAVE_START_PHASE
                        'Compute total number of save steps to calculate percentage complete.
                        'The extra two steps are a) the .xml directory, b)the .xml file
                        If copyFlag = False Then
                            ' The two extra steps are the start phase and the XML phase, as the
                            ' comment above says.
                            totalSteps = 2 + .nimDeviceList.Count

                            'When creating a new project,then switching tables,this verifys the directory 
                            'table and scene preset path.
                            validFlag = False
                            .UI_Dev_Table.VerifyPresetPaths(projdir, validFlag)
                            'Also clear all table scene preset names from device presets if this Pro64CtrlAppMDIParent
                            'instance is being used to create a new project (see ClearAllTablePresetNames
                            .UI_Dev_Table.ClearAllTablePresetNames()
                            '   also clear all entries in the Scene List when creating a new project.
                            .Scene_List.ClearProjectSceneList()
                        Else
                            ' Example: 3 preset folders and 4 scene entries give 2 + 3 + 4 = 9.
                            ' The loop also runs 9 passes (start, 3 presets, 4 scenes, XML), so
                            ' the last pass reports 100. With no preset folders the presets phase
                            ' still takes one pass. GetFolderList and GetFileList lie outside
                            ' the Try, so a missing folder reaches e.Error with its own message.
                            totalSteps = 2 + Math.Max(GetFolderList(localDevPresetFolderPath).Count, 1) + GetFileList(localScenePresetFolderPath).Count
                        End If
                        ' Any exception from creating the directories or the first project file is
                        ' replaced by the fixed message below. The completion handler shows only
                        ' that message.
                        Try
                            'Create the directories and save initial project file.
                            .myProject.CreateNewProj(rootdir, projname, .UI_Dev_Table)

                            'Setup step processing when copying from working project.
                            If (.CurrentProjectDirectory <> "") And copyFlag Then
                                Dim destPresetFolder As String
                                destPresetFolder = ""
                                ' Load preset folders into local array
                                SubFolderList = GetFolderList(localDevPresetFolderPath)
                                ' The next phase starts at the first folder.
                                saveCnt = 0
                                ' Next Phase will copy all preset folders.
                                savePhase = SaveAsPhaseType.SAVE_PRESETS_PHASE
                            Else
                                'Save project xml file.
                                savePhase = SaveAsPhaseType.SAVE_XML_PHASE
                            End If
                        Catch
                            errMsg = "Exception encountered during Save As function while creating directory structures."
                            fileIsSaved = True
                            Throw New Exception(errMsg)
                        End Try

                        '----------------------------------------
                        'Copies all device preset folders and 
                        'assoiciated files to new project directory.
                        '----------------------------------------
                    Case SaveAsPhaseType.SAVE_PRESETS_PHASE

                        validFlag = True
                        Dim destPresetFolder As String
                        Dim destPresetFolderPath As String
                        Dim srcPresetFolderPath As String
                        Dim srcPresetFolder As String
                        ' Copy preset folder to new project device preset folder directory.
                        destPresetFolder = projdir & IO.Path.DirectorySeparatorChar & "Device Presets"
                        ' GetDirectories returns full paths, so only the last path segment is kept
                        ' and joined again to both the source and the destination preset folders.
                        ' With no preset folders nothing is copied and the pass goes on to the scenes.
                        Dim saveAsFolder As String = If(saveCnt < SubFolderList.Count, SubFolderList(saveCnt), "")
                        Dim sIdx As Integer = saveAsFolder.LastIndexOf(IO.Path.DirectorySeparatorChar)
                        srcPresetFolder = saveAsFolder.Substring(sIdx + 1)

                        ' Define the source path for the device preset folder being copied.
                        srcPresetFolderPath = localDevPresetFolderPath & IO.Path.DirectorySeparatorChar & srcPresetFolder
                        'Create the destination folder path name
                        destPresetFolderPath = destPresetFolder & IO.Path.DirectorySeparatorChar & srcPresetFolder

                        Try
                            If saveAsFolder <> "" Then
                                'Copy working project preset folder to new project preset folder
                                Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(srcPresetFolderPath, destPresetFolderPath, True)
                                ' The counter advances only after a successful copy, so each pass
                                ' copies exactly one folder.
                                saveCnt += 1
                            End If
                            'If all preset folders have been copied, go on to copy scenes or
                            'save project xml file.
                            If saveCnt = SubFolderList.Count Then
                                'When switching project dirs,this verifys the directory table preset folder to project, 
                                'and removes any old path from the original project save as by checking it against the
                                'new project calling directory.
                                validFlag = True
                                ' Runs once, after the last folder is copied, so the table's
                                ' preset paths are checked against the new projdir and not the old
                                ' one.
                                .UI_Dev_Table.VerifyPresetPaths(projdir, validFlag)

                                'Setup step processing when copying scenes directory from working project.
                                'Load scene file list into local array
                                SubFileList = GetFileList(localScenePresetFolderPath)
                                ' The counter is reset so that it can index the scene list.
                                saveCnt = 0
                                'Determine next processing step
                                If SubFileList.Count = 0 Then
                                    'If project has not scense, save project xml file.
                                    savePhase = SaveAsPhaseType.SAVE_XML_PHASE
                                Else
                                    savePhase = SaveAsPhaseType.SAVE_SCENES_PHASE
                                End If
                            End If
                        Catch
                            ' The message separates its two lines with LF then CR, in that order.
                            errMsg = "Exception encountered during Save As function while copying presets." & vbLf & vbCr & "Error copying Preset File: " & srcPresetFolder
                            fileIsSaved = True
                            Throw New Exception(errMsg)
                        End Try

                        '----------------------------------------
                        'Copy scene xml files to project scene directory
                        '----------------------------------------
                    Case SaveAsPhaseType.SAVE_SCENES_PHASE

                        Dim srcSceneName As String
                        Dim srcScenePath As String
                        Dim destSceneName As String
                        Dim destScenePath As String

                        validFlag = True
                        'Setup save file path info
                        destSceneName = projdir & IO.Path.DirectorySeparatorChar & "Project Scenes"
                        ' Name holds only the entry name, without a path, so it is joined again to
                        ' the source and destination scene folders.
                        srcSceneName = SubFileList(saveCnt).Name
                        srcScenePath = localScenePresetFolderPath & IO.Path.DirectorySeparatorChar & srcSceneName
                        destScenePath = destSceneName & IO.Path.DirectorySeparatorChar & srcSceneName


                        ' validFlag is True here and is passed as myMoveFile's copyFlag, so the
                        ' working project's scene file is copied and not moved. Any existing file
                        ' at the destination is deleted first.
                        Try
                            'Copy working project scene file to new project folder
                            myMoveFile(srcScenePath, destScenePath, validFlag)
                            'Move onto next scene file.
                            saveCnt += 1
                            'If all scene files copied, advance next state.
                            If saveCnt = SubFileList.Count Then
                                'Sub Files are already pathed
                                savePhase = SaveAsPhaseType.SAVE_XML_PHASE
                            End If

                        Catch
                            errMsg = "Exception encountered during Save As function while copying scenes." & vbLf & vbCr & "Error copying Scene File: " & srcSceneName
                            fileIsSaved = True
                            Throw New Exception(errMsg)
                        End Try

                        '----------------------------------------
                        'Save Project xml file
                        '----------------------------------------
                    Case SaveAsPhaseType.SAVE_XML_PHASE
                        ' TransferToProjectProcesses is given the project that was cleared before
                        ' the worker started, together with the parent's NMI, MDI child forms and
                        ' scene list.
                        TransferToProjectProcesses(.myProject, .NMI, .MdiChildren, .Scene_List)

                        ' Example: projdir "C:\Proj\Show" and filename "Show.xml" give
                        ' "C:\Proj\Show\Show.xml".
                        projXmlFileName = projdir & IO.Path.DirectorySeparatorChar & filename
                        Try
                            .myProject.SaveToXML(projXmlFileName)
                            ' The last accessed path is recorded only after SaveToXML succeeds. A
                            ' failed write skips it and the directory updates below.
                            putLastValidAccessedProjectPath(projdir)

                            'Save current project full pathname for use as the file save default for saving the project, .
                            .CurrentProjectDirectory = projdir
                            ' From this point the new project becomes the working project, so a
                            ' later Save As copies from projdir.
                            .CurrentProjectPath = projXmlFileName
                            Dim idx As Integer = .CurrentProjectPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
                            'extract filename from full path
                            filename = .CurrentProjectPath.Substring(idx + 1)
                            ' Exit loop
                            fileIsSaved = True
                        Catch
                            errMsg = "Exception encountered during Save As function while saving project file."
                            fileIsSaved = True
                            Throw New Exception(errMsg)
                        End Try

                End Select

                ' The progress value is rounded down to a multiple of 10 and reported only when it
                ' rises, so the UI gets about ten reports at most. With totalSteps 9: cnt 1 gives
                ' 11 → 10, cnt 3 gives 33 → 30, and cnt 9 gives 100.
                Dim percent As Integer

                cnt += 1
                percent = (cnt * 100) \ totalSteps
                percent = (percent \ 10) * 10
                If percent > savePercentage Then
                    savePercentage = percent
                    worker.ReportProgress(percent)
                End If

            Loop Until fileIsSaved
        End With

        ' When execution reaches this line errMsg is always empty, because every error path throws
        ' instead of returning.
        Return errMsg
    End Function
    '-----------------------------------------------------------------------------------------
    Public Function FileIOProjVerifyProcessor(ByVal worker As System.ComponentModel.BackgroundWorker) As String
        ' Checks the presets first and then the scenes. Each non-OK status is sent as progress
        ' text, which the handler logs. The returned errMsg is the last message set, so a scene
        ' message replaces a preset message.
        Dim errMsg As String = ""

        ' The same variable holds the preset result first and then the scene result.
        Dim validFlag As ValidationStsType

        With parent
            'Verify Device Preset Folders and Scene Folders.
            validFlag = .myProject.VerifyPresets(.UI_Dev_Table, projdir)
            If validFlag = ValidationStsType.VALIDATION_WARNING_PRESETS_DIFFER Then
                errMsg = "Warning: The Device Preset file list differs from last time project saved."
                worker.ReportProgress(0, errMsg)
            ElseIf validFlag = ValidationStsType.VALIDATION_WARNING_PRESET_DIRECTORIES_DIFFER Then
                errMsg = "Warning: The Device Preset directory names differ  from last time project saved."
                worker.ReportProgress(0, errMsg)
            ElseIf validFlag = ValidationStsType.VALIDATION_ERROR_DIRECTORY_NOT_FOUND Then
                errMsg = "ERROR: Device Preset file or directory access error detected.."
                worker.ReportProgress(0, errMsg)
            End If
            ' Only the scene check is guarded, and its exception becomes a reported message, not a
            ' worker error.
            Try
                validFlag = .Scene_List.VerifyAllProjectScenes(projdir)
                If validFlag = ValidationStsType.VALIDATION_WARNING_SCENES_DIFFER Then
                    errMsg = "Warning: The Scene file list differs from last time project saved."
                    worker.ReportProgress(0, errMsg)
                ElseIf validFlag = ValidationStsType.VALIDATION_ERROR_FILE_NOT_FOUND Then
                    errMsg = "ERROR: Scene directory access error detected."
                    worker.ReportProgress(0, errMsg)
                End If
            Catch
                errMsg = "ERROR: Project Load exception in verify logic."
                worker.ReportProgress(0, errMsg)
            End Try
        End With

        Return errMsg
    End Function
    '-----------------------------------------------------------------------------------------
    ' Define what the save as worker thread does:
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundFileSaveWorker_DoWork(ByVal sender As System.Object, _
                        ByVal e As System.ComponentModel.DoWorkEventArgs) _
                        Handles backgroundFileSaveWorker.DoWork

        ' Do the time-consuming work on this thread.
        Dim myWorker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' An exception thrown inside the processor is caught by BackgroundWorker and delivered as
        ' e.Error to RunWorkerCompleted.
        e.Result = FileIOSaveEventProcessor(myWorker)

    End Sub
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundProjVerifyWorker_DoWork(ByVal sender As System.Object, _
                        ByVal e As System.ComponentModel.DoWorkEventArgs) _
                        Handles backgroundProjVerifyWorker.DoWork

        ' Do the time-consuming work on this thread.
        Dim myWorker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' As in the save worker, an exception thrown from VerifyPresets surfaces as e.Error in the
        ' completion handler.
        e.Result = FileIOProjVerifyProcessor(myWorker)

    End Sub
    '-----------------------------------------------------------------------------------------
    ' set flag to indicate file save complete
    ' update window tile with new project name
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundFileSaveWorker_RunWorkerCompleted(ByVal sender As Object, _
                         ByVal e As RunWorkerCompletedEventArgs) _
                         Handles backgroundFileSaveWorker.RunWorkerCompleted

        ' On error, the title update and the post-save action are skipped. The grid refresh, the
        ' menu re-enable and the cursor reset below still run.
        If e.Error IsNot Nothing Then
            ' Display Error Message if thread exception occurred.
            MessageBox.Show(e.Error.Message)
        Else

            ' The title uses projname from the Start call, which a verify started in the meantime
            ' could have replaced.
            IxsaBexMDIParent.Text = IxsaBexMDIParent.mdiParentFormTextInit & " - " & projname
            EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, EVENT_LOG_INFO_MSG_PROJECT_SAVED & GetProjectFileName())

            EventLogUtil_WriteToLog(eventlogCategoryEnum.DEBUG_TYPE, "Save thread end. Post Proc: " & savePostProcess.ToString)

            ' Selects the follow-up action requested by the caller of
            ' FileSystemUtilStartSaveProcess.
            Select Case savePostProcess
                Case SavePostProcessType.SAVE_THEN_EXIT
                    IxsaBexMDIParent.Pro64CtrlAppMDIParent_AppClose()

                Case SavePostProcessType.SAVE_THEN_NEW
                    ' The wait cursor is cleared before these calls instead of only at the end of
                    ' this handler.
                    Application.UseWaitCursor = False
                    IxsaBexMDIParent.Cursor = Cursors.Arrow
                    IxsaBexMDIParent.Pro64CtrlAppMDIParent_NewProjectBrowser()

                Case SavePostProcessType.SAVE_THEN_OPEN
                    IxsaBexMDIParent.Pro64CtrlAppMDIParent_OpenProjectBrowser()

                Case SavePostProcessType.SAVE_THEN_CLOSE
                    Pro64CtrlAppMDIParentUtil_CloseProjectProcess()

                Case SavePostProcessType.SAVE_THEN_ONLINE
                    Application.UseWaitCursor = False
                    IxsaBexMDIParent.Cursor = Cursors.Arrow
                    ConnectToNetwork()
            End Select

        End If

        ' Reflash data grids for active forms.
        IxsaBexMDIChildFormsUtil_RefreshChildFormDataGrids()

        ' Enable Save/SaveAs buttons
        IxsaBexMDIParent.appSaveProjectToolStripMenuItem.Enabled = True
        ' Save and Save As are enabled again whether or not the save succeeded.
        IxsaBexMDIParent.appSaveProjectAsToolStripMenuItem.Enabled = True

        Application.UseWaitCursor = False
        IxsaBexMDIParent.Cursor = Cursors.Arrow

    End Sub

    '-----------------------------------------------------------------------------------------
    ' update project settings and child forms after the project has been verified
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundProjVerifyWorker_RunWorkerCompleted(ByVal sender As Object, _
                         ByVal e As RunWorkerCompletedEventArgs) _
                         Handles backgroundProjVerifyWorker.RunWorkerCompleted

        ' On error, the filters, sorts and child forms of the loaded project are not applied.
        If e.Error IsNot Nothing Then
            ' Display Error Message if thread exception occurred.
            MessageBox.Show(e.Error.Message)
        Else
            Dim projLoadedStr As String = "Project verified: " & projname
            EventLogUtil_WriteToLog(eventlogCategoryEnum.DEBUG_TYPE, projLoadedStr)

            'Transfer project filters and sorts to their UI controls.
            NetworkOverviewFilterUtil_LoadFiltersFromProjectFile(IxsaBexMDIParent.myProject)
            ' The filter, sort and overview settings are read from myProject on this handler,
            ' after the background verification has finished.
            NetworkOverviewSortUtil_LoadSortParametersFromProjectFile(IxsaBexMDIParent.myProject)
            SceneManagerSortUtil_LoadSortPropertiesFromProjectFile(IxsaBexMDIParent.myProject)

            ' Add back all scenes from project scene folder that are deleted from hard disk.
            IxsaBexMDIParent.myProject.VerifyForms()

            'Make sure any currently open child forms are removed from the MDI Enviroment before loading
            'the network overview form. Also close all child forms since a new project has been loaded.
            IxsaBexMDIChildFormsUtil_CloseAllChildForms()

            'Load and open the network overview form and associated child forms.
            IxsaBexMDIChildFormsUtil_ProjectLoadOpenChildForms(IxsaBexMDIParent.myProject, IxsaBexMDIParent.nimDeviceList)

            'add overview param filter fields
            AudioSlotManagerPodChildForm.AudioSlotManagerChild_SetupOverviewParamFromProjectFile(IxsaBexMDIParent.myProject)

        End If

        ' Clears the wait cursor set by FileSystemUtilStartVerifyProcess, on both the success and
        ' the error path.
        Application.UseWaitCursor = False
        IxsaBexMDIParent.Cursor = Cursors.Arrow

    End Sub
    '-----------------------------------------------------------------------------------------
    '   This method reports progress within a background worker thread.
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundFileSaveWorker_ProgressChanged(ByVal sender As System.Object, _
                             ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                             Handles backgroundFileSaveWorker.ProgressChanged

        ' Save progress is only logged as percentages; nothing visible is updated.
        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Percent complete: " & e.ProgressPercentage.ToString)

    End Sub
    '-----------------------------------------------------------------------------------------
    '   This method reports progress within a background worker thread.
    '-----------------------------------------------------------------------------------------
    Private Sub backgroundProjVerifyWorker_ProgressChanged(ByVal sender As System.Object, _
                             ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                             Handles backgroundProjVerifyWorker.ProgressChanged

        ' The verify processor always passes a message string with ReportProgress, so UserState is
        ' never Nothing here.
        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, e.UserState.ToString)

    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Function GetFolderList(ByVal srcfolder As String) As String()

        ' Returns full paths of the immediate subfolders only. Directory.GetDirectories throws if
        ' srcfolder does not exist.
        Dim subfolds As String() = Directory.GetDirectories(srcfolder)

        Return subfolds
    End Function
    '-----------------------------------------------------------------------------------------
    Friend Function GetFileList(ByVal subfold As String) As FileSystemInfo()

        Dim subfolder As FileSystemInfo()

        Dim fileInfoObj As New DirectoryInfo(subfold)
        ' GetFileSystemInfos returns both files and subdirectories, so a folder inside the scene
        ' folder is counted and handed to myMoveFile like a file.
        subfolder = fileInfoObj.GetFileSystemInfos

        Return subfolder
    End Function
    '-----------------------------------------------------------------------------------------
    Friend Sub myMoveFile(ByVal path As String, ByVal path2 As String, Optional ByVal copyFlag As Boolean = False)

        'Make sure source file exists
        If System.IO.File.Exists(path) = False Then
            ' Create the file.
            Dim fs As FileStream = File.Create(path)
            ' A missing source becomes an empty file, so the copy or move below succeeds and the
            ' destination ends up empty.
            fs.Close()
        End If

        'delete destination if it exists
        If System.IO.File.Exists(path2) Then
            ' File.Copy without the overwrite flag and File.Move both throw when the destination
            ' exists, so the destination is removed first.
            System.IO.File.Delete(path2)
        End If

        ' Copy file with overwrite, otherwise do move,
        If copyFlag Then
            System.IO.File.Copy(path, path2)

            'Check to see if file exists at the source, which is NOT expected
            If (System.IO.File.Exists(path) = False) Then
                System.Console.WriteLine("The original file does not exist, which is unexpected.")

            End If


        Else
            ' Move the file.
            System.IO.File.Move(path, path2)
            ' Console output goes to the standard output stream, not to the event log.
            System.Console.WriteLine("{0} moved to {1}", path, path2)

            'Check to see if file exists at the source, which is NOT expected
            If (System.IO.File.Exists(path)) Then
                System.Console.WriteLine("The original file still exists, which is unexpected.")

            End If

        End If

    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Function FileSystemGetProjNameFromPath(ByVal tmpPath As String) As String
        ' Uses the same split as FileSystemUtilStartSaveProcess: "C:\Proj\Show\Show.xml" gives
        ' "Show". A path whose file name has no dot makes Substring throw.
        Dim idx As Integer
        Dim fname, pname As String

        idx = tmpPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
        'extract filename from full path
        fname = tmpPath.Substring(idx + 1)
        'extract project name
        idx = fname.LastIndexOf(".")
        pname = fname.Substring(0, idx)

        Return (pname)
    End Function
    '-----------------------------------------------------------------------------------------
    Friend Function FileSystemGetProjFilenameFromPath(ByVal tmpPath As String) As String
        ' With no separator, LastIndexOf returns -1 and Substring(0) returns the whole string.
        Dim idx As Integer
        Dim projname As String

        idx = tmpPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
        'extract filename from full path
        projname = tmpPath.Substring(idx + 1)

        Return (projname)
    End Function
    '-----------------------------------------------------------------------------------------
    Friend Function FileSystemGetProjDirFromPath(ByVal tmpPath As String) As String
        ' Returns everything before the last separator. A path with no separator makes
        ' Substring(0, -1) throw.
        Dim idx As Integer
        Dim rootdir As String

        idx = tmpPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
        'extract directory path
        rootdir = tmpPath.Substring(0, idx)

        Return (rootdir)
    End Function

End Module
