Imports System.IO
Imports Pro64ANetUtil
Imports Pro64_A_Net_File_IO
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Most members here share state through the single parent form instance. They read and write its
''' project object, device tables, scene list, NIM interface, paths and menu items directly instead
''' of passing them around, so call order matters.
''' </summary>
Module IxsaBexMDIParentUtil

    ''' <summary>
    ''' Result of a save attempt, returned by SaveProject and NewSaveAsProjectCommon. SAVE_SUCCESS
    ''' is 0, so a local of this type that no path assigns reads as success.
    ''' </summary>
    Friend Enum SaveCompletionStatusType As Integer
        SAVE_SUCCESS = 0
        SAVE_CANCEL
        SAVE_ERROR
    End Enum

    ''' <summary>
    ''' Shown by SaveProject when AnyNonSupportedModules reports a flagged card. The per-slot
    ''' details this text points to are the event-log lines that function writes before returning.
    ''' </summary>
    Friend Const UNSUPPORTED_CARD_SAVE_MESSAGE As String = "One or more AllFrame devices contain I/O Cards that are not currently supported. " & vbCrLf & _
                            "The firmware in your AllFrame or the IxsaBex software is not up " & vbCrLf & _
                            "to date.  Refer to the Event Log for further details.  The latest version of all " & vbCrLf & _
                            "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                            "The project cannot be saved until the software is upgraded or until all non-supported " & vbCrLf & _
                            "I/O Cards are removed."

    ''' <summary>
    ''' This function compares managed objects to the data saved class versions
    ''' to determine if something has changed that the user should be 
    ''' prompted to save.
    ''' </summary>
    ''' <returns>Returns true if something has changed in the workspace and
    ''' the user will be prompted to save when exiting.</returns>
    ''' <remarks></remarks>
    Friend Function IsProjectWorkSpaceDirty() As Boolean

        ' Stays False when no project path is set and no devices are present, so an empty
        ' workspace is never reported as changed.
        Dim listDirty As Boolean = False
        Dim overviewSortCol As DataGridViewColumn
        Dim overviewSortDir As System.ComponentModel.ListSortDirection
        Dim overviewSortProp As String

        'Init local variables
        overviewSortCol = NetworkOverviewSortUtil.NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortColumn
        ' The network overview and scene manager sort column and direction are passed to Compare
        ' along with the scene list, device table, open child forms and filter settings, so they
        ' are part of what decides dirtiness.
        overviewSortDir = NetworkOverviewSortUtil.NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortDirection
        'Scene Manager Sort Processes
        Dim sceneManagerSortCol As DataGridViewColumn = SceneManagerSortUtil_GetSortColumnFromRam()
        Dim sceneManagerSortDir As System.ComponentModel.ListSortDirection = SceneManagerSortUtil_GetSortDirectionFromRam()

        ' Both sort columns are dereferenced without a Nothing check, so each sort utility must
        ' return a column. The data property names are upper-cased before being handed to Compare.
        overviewSortProp = overviewSortCol.DataPropertyName.ToUpper

        'Scene Manager Sort Processes
        Dim sceneManagerSortProp As String = sceneManagerSortCol.DataPropertyName.ToUpper

        ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++  LIST DIRTY Code Block
        'Put together the Filter Settings Data Set
        Dim filterSettings As NetworkOverviewFilterStatusClass = NetworkOverviewFilterUtil.NetworkOverviewFilterUtil_GetFilterSettings

        ' Every member used below is read from the parent form, so this check always reflects the
        ' live workspace rather than any saved copy.
        With IxsaBexMDIParent
            ' There is no project loaded but devices are present
            If (.CurrentProjectPath = String.Empty) AndAlso (.nimDeviceList.Count > 0) Then
                ' With no project path, any live device makes the workspace dirty, so callers
                ' treat a network that has never been saved as having unsaved changes.
                listDirty = True
            ElseIf (.CurrentProjectPath <> String.Empty) AndAlso (.myProject.Compare(.Scene_List, .UI_Dev_Table, .MdiChildren, overviewSortProp, overviewSortDir, sceneManagerSortProp, sceneManagerSortDir, filterSettings) = 1) Then
                ' There is a project loaded and something changed
                listDirty = True
            End If
        End With
        ' Compare returning 1 is the only result treated as changed when a project is loaded; any
        ' other value leaves listDirty False.
        Return listDirty


    End Function


    ''' <summary>
    ''' Checks the Command Line for a valid Project file(.nmp) to be opened.
    ''' </summary>
    ''' <returns><c>true</c> if Loading(Open) Project is successful, else <c>false</c> (Load failed)</returns>
    ''' <remarks>Gets the First command line argument[Index: 0] and Checks if it is a Project File(.nmp).
    ''' If it is a .nmp file, loads the Project</remarks>
    Friend Function ProjectFileOpenCommandLineParser() As Boolean
        ' The loop variable is reset by the For statement, so the initial 0 has no effect on the
        ' scan.
        Dim argsCnt As Integer = 0
        Dim projFileFound As Boolean
        Dim projPathStr As String = ""

        projFileFound = False
        ' Arguments are scanned in order and the scan stops at the first one ending in .nmp.
        ' EndsWith here is case-sensitive, so an argument ending in .NMP is not picked up.
        For argsCnt = 0 To My.Application.CommandLineArgs.Count - 1
            If My.Application.CommandLineArgs(argsCnt).EndsWith(".nmp") Then
                projFileFound = True
                projPathStr = My.Application.CommandLineArgs(argsCnt).ToString
                Exit For
            End If
        Next

        ' OpenProject's result replaces the found flag, so True means a project file was both
        ' named and fully loaded. With no .nmp argument the method returns False without touching
        ' the workspace.
        If projFileFound Then
            projFileFound = OpenProject(projPathStr)
        End If

        Return projFileFound
    End Function

    ''' <summary>
    ''' Project Open Processes Routine.
    ''' </summary>
    ''' <param name="pathName">Complete Path of the File to Open</param>
    ''' <returns>Open Routine Proceeded and Completed Successfully</returns>
    ''' <remarks></remarks>
    Friend Function OpenProject(ByVal pathName As String) As Boolean
        ' retVal only records whether the XML file could be read. loadSuccessful, which is what
        ' the method returns, is set only where a complete load finishes.
        Dim retVal As Boolean
        Dim statusMessage As String
        Dim pathOnly As String = ""
        Dim nameAndExt As String = ""
        Dim fileNameOnly As String = ""
        Dim compareText As String = ""
        ' loopFlag keeps the background-mode validation loop running. It is cleared by a Cancel or
        ' No answer, by a hard validation failure, or by a completed load; a Retry answer leaves
        ' it set and the whole pass runs again.
        Dim loopFlag As Boolean = True
        Dim incorrectDevices As Boolean
        Dim openCancelledFlag As Boolean = False
        Dim loadSuccessful As Boolean = False
        ' The open project, kept until the new one is accepted.
        Dim prevProject As Project_XML_Class = IxsaBexMDIParent.myProject

        'Split the path into the directory, the file name with extension and the file name only
        Dim pos As Integer
        ' Worked example: C:\Shows\Gala.nmp gives pathOnly C:\Shows, nameAndExt Gala.nmp and
        ' fileNameOnly Gala. The split runs before the Try block and needs a directory separator in the path
        ' and a dot in the file name.
        pos = pathName.LastIndexOf(IO.Path.DirectorySeparatorChar)
        pathOnly = pathName.Substring(0, pos)
        nameAndExt = pathName.Substring(pos + 1)
        pos = nameAndExt.LastIndexOf(".")
        fileNameOnly = nameAndExt.Substring(0, pos)
        With IxsaBexMDIParent
            ' The wait cursor is set back to the arrow in the catch block on a read failure, or at
            ' the end of the retVal branch once the file was read.
            .Cursor = Cursors.WaitCursor
            retVal = True

            'Disable the Scene Manager Child Form Scene Commands
            SceneManagerChildForm.SceneManagerDisableSceneCommandsDuringProjectLoad()

            Try
                ' LoadFromXml's result is assigned to myProject; the previous project is cleared
                ' only once the load completes. If loading throws, the assignment never happens
                ' and the previous project stays in place.
                .myProject = .myProject.LoadFromXml(Of Project_XML_Class)(pathName)

            Catch ex As Exception
                ' A read failure restores the cursor and the scene manager's scene commands and
                ' shows the exception text. retVal False then skips all validation, so the method
                ' returns False.
                retVal = False
                .Cursor = Cursors.Arrow
                'Re-enable the Scene Manager Child Form Scene Commands
                SceneManagerChildForm.SceneManagerRestoreSceneCommands()
                NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "The Project " + nameAndExt + " could not be loaded." & vbCrLf & "File error encountered." & ex.Message, "Project Load Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation)
            End Try
            If retVal Then
                Dim userChoice As DialogResult
                ' Holds the answer from the upload dialog shown after a successful background-mode
                ' load; it is only acted on after scene zero validates a second time.
                Dim uploadChoice As UploadDownloadDialog.UploadDownloadDialogResult
                Dim okToLoad As Boolean
                Dim sceneLoadStatus As ValidationStsType
                Dim fileNameOnlyValue As String
                Dim validationCode As ValidationStsType
                Dim syncWarning As Boolean = True 'Force App to check for sync to any Scene that is running
                'Now Test for Project Compatibility to the Existing Hardware Configuration and Select the Scene if Interlock Tag is set
                If .NMI.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE Then
                    ' Each pass starts by resolving device GUIDs, so a Retry answer anywhere in
                    ' the loop repeats GUID resolution, project validation and scene validation
                    ' from the beginning.
                    While loopFlag
                        'Test for Guids assigned to the List
                        okToLoad = .UI_Dev_Table.UpdateAllUninitializedDeviceGuids

                        ' When GUID resolution fails the project is not validated at all. The
                        ' final Else of the loop only validates scene zero to choose its message
                        ' and then offers Retry or Cancel.
                        If okToLoad Then 'Validation can't even begin until Guids are verified
                            'Validate the Network Hardware Devices and Modules for compatibility with the Project to be Loaded
                            validationCode = .myProject.ValidateProj(Of ValidationStsType)()
                            ' Codes below TEST_FAILURE_BOUNDARY may proceed, and those above VALID
                            ' among them are warnings the user can override. Codes at or above the
                            ' boundary go to the failure branch, which closes the project.
                            If validationCode < ValidationStsType.VALIDATION_ERROR Then
                                If validationCode > ValidationStsType.VALIDATION_SUCCESS Then ' Means there is a device incompatability warning, may still run validation on Scene
                                    ' Only the listed warning codes set compareText. Any other
                                    ' warning code keeps the text left by an earlier pass, or the
                                    ' empty initial text, and the prompt is still shown.
                                    Select Case validationCode
                                        Case ValidationStsType.VALIDATION_WARNING_APP_IDS_DIFFER
                                            compareText = "Device User ID numbers in network differ from project file.  "
                                        Case ValidationStsType.VALIDATION_WARNING_UNIQUE_IDS_DIFFER
                                            compareText = "Physical devices in the network differ from project file.  "
                                        Case ValidationStsType.VALIDATION_WARNING_TOPOLOGY_DIFFERS
                                            compareText = "Device connection topology in network differs from project file.  "
                                        Case ValidationStsType.VALIDATION_WARNING_ALLFRAME_IN_STANDBY
                                            compareText = "One or more AllFrame Devices are in Standby Mode.  This can produce" & vbCrLf & _
                                                          "unexpected results during project, Scene, or Device Preset loads."
                                        Case ValidationStsType.VALIDATION_WARNING_Y2_HW_CONFIG       'LoadWarningMessage
                                            compareText = "At least one 6416Y2 card in the network is running with a hardware" & vbCrLf & _
                                                          "configuration that can produce unexpected results during project," & vbCrLf & _
                                                          "Scene, or Device Preset loads. Check that the Network Manager" & vbCrLf & _
                                                          "Enable switch in DIP Switch Block SW9 (DIP switch #9) and MY Mode " & vbCrLf & _
                                                          "switch in DIP Switch Block SW8 (DIP switch #10) are set properly." & vbCrLf & vbCrLf & _
                                                          "If you load this project and download settings to the network, " & vbCrLf & _
                                                          "the 6416Y2 card(s) will not be updated with project settings."
                                    End Select
                                    ' Answering No ends the loop with loadSuccessful still False.
                                    ' The project is not closed here, and the path, title and
                                    ' last-used folder keep their previous values because they are
                                    ' only set on success.
                                    userChoice = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, compareText + vbCrLf + "Do you want to continue and load the project anyway?", "Project Load Alert", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Warning)
                                    If userChoice = Windows.Forms.DialogResult.No Then
                                        loopFlag = False
                                    End If
                                End If

                                ' Reached after a VALID code, or after a warning the user chose to
                                ' accept.
                                If loopFlag Then
                                    'No Error or User Override, continue Validation
                                    sceneLoadStatus = .myProject.SceneZeroTag.ValidateScene(syncWarning)
                                    If sceneLoadStatus >= ValidationStsType.VALIDATION_ERROR Then 'Scene could not be validated, offer a retry
                                        ' Any scene failure code other than the two named ones is
                                        ' reported to the user as a device list that was changing
                                        ' during the load.
                                        Select Case sceneLoadStatus
                                            Case ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_NOT_COMPATIBLE
                                                compareText = "The Control Master device does not support IxsaBex."
                                            Case ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND
                                                compareText = "One or more devices in the network are not fully functional."
                                            Case Else
                                                compareText = "The network device list was changing when the load was initiated."
                                        End Select

                                        userChoice = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project load could not be completed." & vbCrLf &
                                                  compareText,
                                                  "Project Compatibility", NMMessageBoxButtons.Retry_Cancel, NMMessageBoxIcon.Exclamation)

                                        ' Only Cancel ends the loop. Retry, or any other result,
                                        ' runs the whole validation pass again from GUID
                                        ' resolution.
                                        If userChoice = Windows.Forms.DialogResult.Cancel Then
                                            loopFlag = False
                                        End If
                                    Else
                                        'Project Load been Successful
                                        'Write Out To Event Viewer as an Event
                                        statusMessage = "Project loaded from disk: " + nameAndExt
                                        ' From here the load counts as accepted. The folder is
                                        ' remembered for the file dialogs, and the current
                                        ' directory, path and window title are set before the
                                        ' upload dialog, so a CloseProject later in this pass logs
                                        ' and clears this file.
                                        EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, statusMessage)
                                        putLastValidAccessedProjectPath(pathOnly)
                                        .CurrentProjectDirectory = pathOnly
                                        .CurrentProjectPath = pathName
                                        .Text = .mdiParentFormTextInit + " - " + fileNameOnly
                                        'Present the User an Upload Dialog - is the User going to SEND the Project to HW, discarding changes made in HW during an offline project?
                                        fileNameOnlyValue = "The project file has been successfully loaded from disk."
                                        ' The dialog's answer is only used after the second scene
                                        ' validation below passes.
                                        uploadChoice = UploadDownloadDialog.ShowDialog(fileNameOnlyValue)

                                        ' Scene zero is validated again after the dialog closes.
                                        ' Only a result below the boundary lets the send or
                                        ' finishing steps run; otherwise the project is closed
                                        ' without a save prompt.
                                        sceneLoadStatus = .myProject.SceneZeroTag.ValidateScene(syncWarning)
                                        If sceneLoadStatus < ValidationStsType.VALIDATION_ERROR Then
                                            ' SEND disables the project menu items, points myScene
                                            ' at scene zero, raises UIProjectLoad and pushes the
                                            ' project into the NIM. Any other answer only
                                            ' re-enables Close and New and leaves the hardware as
                                            ' it is.
                                            If uploadChoice = UploadDownloadDialog.UploadDownloadDialogResult.SEND Then
                                                'Download Selection was made 
                                                'All these CommandControl Toggles are done here again, because Validate Scene sometimes Deselects them in the TagProcessor code

                                                'Turn off everything until Load is done
                                                .appSaveProjectToolStripMenuItem.Enabled = False
                                                .appSaveProjectAsToolStripMenuItem.Enabled = False
                                                .appOpenProjectToolStripMenuItem.Enabled = False
                                                .appNewProjectToolStripMenuItem.Enabled = False
                                                .appCloseProjectToolStripMenuItem.Enabled = False
                                                ' myScene is pointed at scene zero before the
                                                ' transfer starts, so the transfer runs with scene
                                                ' zero as the current scene.
                                                .myScene = .myProject.SceneZeroTag
                                                IxsaBexMDIParent.UIProjectLoad = True
                                                .myProject.TransferProjectToNIM()
                                            Else
                                                'Project Download was cancelled, Scene Download was not begun
                                                .appCloseProjectToolStripMenuItem.Enabled = True
                                                .appNewProjectToolStripMenuItem.Enabled = True
                                            End If

                                            'Either the Project was Loaded, then the Project to the HW Upload was cancelled, or User requested Download at Scene Level
                                            'Do final processes here
                                            'Transfer project name and file data to the various project elements.
                                            .Scene_List.Init()
                                            ' In both the SEND and the no-send case, the scene
                                            ' list is reset and refilled from the loaded project.
                                            ' PostProjectTransferProcesses then fills and connects
                                            ' the UI device table and starts file verification for
                                            ' pathName.
                                            .Scene_List.TransferFromFileIO(.myProject)
                                            PostProjectTransferProcesses(.myProject, pathName)
                                            loopFlag = False
                                            ' The only place in the background loop that sets
                                            ' loadSuccessful, and it also ends the loop.
                                            loadSuccessful = True
                                        Else
                                            'Scene Load Error Due to project file error or Network State Change during file load.
                                            'This user prompt is the same to a user whether the project had incorrect devices due to a changed network
                                            'or a change made to the network during project script running.
                                            compareText = "The network device list is different."

                                            ' The same error text is used whether the project's
                                            ' devices were wrong from the start or the network
                                            ' changed while the load ran.
                                            NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project validation failed. " & vbCrLf &
                                              "The project " + fileNameOnly + " is not compatible with the current network." + vbCrLf + compareText,
                                              "Project Load Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation)
                                            ' CloseProject gets False, so it skips the save
                                            ' question and tears the project down at once,
                                            ' clearing the path and title set earlier in this
                                            ' pass.
                                            openCancelledFlag = False
                                            CloseProject(openCancelledFlag)
                                            loopFlag = False
                                        End If
                                    End If
                                End If
                            Else 'Project file failed the compatibility test
                                'The following error was encountered. Proper response should be defined specific to the problem
                                Select Case validationCode
                                    ' Hard failures pick a reason text for each code. A code not
                                    ' listed keeps the text from an earlier pass, or the empty
                                    ' initial text, and the same error box is shown.
                                    Case ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
                                        compareText = "Pro64 device counts differ."
                                    Case ValidationStsType.VALIDATION_ERROR_DEVICE_TYPE_COUNT_DIFFER
                                        compareText = "Pro64 device type counts differ."
                                    Case ValidationStsType.VALIDATION_ERROR_PROJ_DEVICE_TYPE_NOT_IN_NETWORK
                                        compareText = "One or more Pro64 devices saved as part of the project cannot be found in the network."
                                    Case ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_DIFFERS
                                        compareText = "The Control Master device saved with the project differs from the current network's hardware configuration. The Control Master devices must match."
                                    Case ValidationStsType.VALIDATION_ERROR_CLOCK_MASTER_DIFFERS
                                        compareText = "The Clock Master device saved with the project differs from the current network's hardware configuration. The Clock Master devices must match."
                                    Case ValidationStsType.VALIDATION_ERROR_NETWORK_MODE_DIFFERS
                                        compareText = "The project's network mode differs differs from the curent network's hardware configuration. The network modes must match."
                                    Case ValidationStsType.VALIDATION_ERROR
                                        compareText = "Validation error occurred."
                                    Case ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_NOT_COMPATIBLE
                                        compareText = "The network's current Control Master device is not supported by IxsaBex."
                                    Case ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND
                                        compareText = "One or more devices in network are not fully functional.  Check the hardware connections and firmware version numbers."
                                    Case ValidationStsType.VALIDATION_ERROR_ALLFRAME_SLOT_HW_CONFIG
                                        'Challenging error report, which card and which slot is incorrect.
                                        'Logging information is provided in the Event Log list.
                                        compareText = "One or more AllFrame devices in the network have module configurations that do not match " & vbCrLf &
                                                      "the project settings. Each card slot must contain the same module type as when the project" & vbCrLf &
                                                      "was saved." & vbCrLf & vbCrLf &
                                                      "Refer to the Event Log for further details."
                                    Case ValidationStsType.VALIDATION_ERROR_ASI_MATRIXING_UNSUPPORTED
                                        compareText = "One or more ASI devices in the network are running old firmware that" & vbCrLf &
                                                      "does not support Managed Slot Assignments." & vbCrLf & vbCrLf &
                                                      "ASI devices in the network should be updated to the lastest firmware available."
                                End Select
                                ' Hard failures offer no retry: the error is shown once, the
                                ' project is closed without a save question and the loop ends with
                                ' loadSuccessful False.
                                NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project validation failed. " & vbCrLf &
                                          "The project " + fileNameOnly + " is not compatible with the current network." + vbCrLf + compareText,
                                          "Project Load Error", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation)
                                incorrectDevices = False
                                CloseProject(incorrectDevices)
                                loopFlag = False
                            End If
                        Else  'Project Device Guids didn't work, test Scene Zero and then allow application to produce dialog but with all tags reset first
                            'Validation can't even begin until Guids are verified for the devices in the project
                            'since the mismatch GUID may just be a case where the scene Device collection contains a Project GUID
                            'but the GUID that is found in the Scene collection Entry is the NIM assigned ID for the valid 
                            'device.
                            sceneLoadStatus = .myProject.SceneZeroTag.ValidateScene(syncWarning)


                            ' Scene zero is validated here only to choose the message text; its
                            ' result does not decide whether loading continues, because GUID
                            ' resolution has already failed.
                            Select Case sceneLoadStatus
                                Case ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_NOT_COMPATIBLE
                                    compareText = "The Control Master device does not support IxsaBex."
                                Case ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND
                                    compareText = "One or more devices in the network are not fully functional."
                                Case Else
                                    compareText = "The network device list was changing when the load was initiated."
                            End Select

                            'Load was canceled, should never be stuck in a loop
                            statusMessage = "NIM Unique ID = 0 on Project Save/Load"
                            ' NewSaveAsProjectCommon writes the same event text when GUID
                            ' resolution fails during a save.
                            EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, statusMessage)


                            userChoice = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project load could not be completed." & vbCrLf &
                                      compareText,
                                      "Project Compatibility", NMMessageBoxButtons.Retry_Cancel, NMMessageBoxIcon.Exclamation)


                            ' Retry goes back to GUID resolution at the top of the loop; Cancel
                            ' leaves with loadSuccessful False.
                            If userChoice = Windows.Forms.DialogResult.Cancel Then
                                loopFlag = False
                            End If
                        End If
                    End While
                Else 'Foreground Mode Project Load
                    ' The foreground path skips GUID, project and scene validation and always
                    ' loads once the file has been read. No prompts are shown and no upload choice
                    ' is offered.
                    IxsaBexMDIParent.UIProjectLoad = True
                    ' The UI device table is emptied, and the NIM device list is rebuilt from
                    ' scene zero while ExecMode is READ_MODE. The mode is then set to
                    ' FOREGROUND_MODE before the project is transferred.
                    .UI_Dev_Table.RemoveAll()
                    .NMI.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE
                    .myProject.SceneZeroTag.CreateNimDeviceList()
                    .NMI.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
                    'Turn off everything until Load is done
                    .appSaveProjectToolStripMenuItem.Enabled = False
                    .appSaveProjectAsToolStripMenuItem.Enabled = False
                    .appOpenProjectToolStripMenuItem.Enabled = False
                    .appNewProjectToolStripMenuItem.Enabled = False
                    .appCloseProjectToolStripMenuItem.Enabled = False
                    .myScene = .myProject.SceneZeroTag
                    ' Unlike the background path, the transfer here is unconditional, and the
                    ' path, title and last-used folder are set only after
                    ' PostProjectTransferProcesses returns.
                    .myProject.TransferProjectToNIM()
                    'Do final processes here
                    'Transfer project name and file data to the various project elements.
                    .Scene_List.Init()
                    .Scene_List.TransferFromFileIO(.myProject)
                    PostProjectTransferProcesses(.myProject, pathName)
                    'Project Load been Successful
                    'Write Out To Event Viewer as an Event
                    statusMessage = "Project loaded from disk: " + nameAndExt
                    EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, statusMessage)
                    putLastValidAccessedProjectPath(pathOnly)
                    .CurrentProjectDirectory = pathOnly
                    .CurrentProjectPath = pathName
                    .Text = .mdiParentFormTextInit + " - " + fileNameOnly


                    ' The status bar's control master and clock master items are refreshed only on
                    ' this path; the background path leaves them unchanged.
                    IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllControlMasterItems()
                    IxsaBexMDIParentStatusBarUtil.IxsaBexMDIParentStatusBarUtil_UpdateAllClockMasterItems()

                    loadSuccessful = True
                End If
                ' A declined, cancelled or failed load puts the previous project back and gives the
                ' scene commands back; a completed one clears the project it replaced.
                If loadSuccessful Then
                    prevProject.ClearProject()
                Else
                    .myProject = prevProject
                    SceneManagerChildForm.SceneManagerRestoreSceneCommands()
                End If
                ' Reached in both modes once the file was read; the read-failure path has already
                ' restored the cursor in its catch block.
                .Cursor = Cursors.Arrow
            End If
        End With
        ' True only for a completed load. A declined warning, a Cancel, a failed validation or a
        ' file read error all return False.
        Return loadSuccessful


    End Function

    ''' <summary>
    ''' Standard Saves as the name implies, are saves to the Original File Name for a Project.
    ''' There is no Save As Dialog presented to the User at this point.
    ''' Only adjustments by the Program for Non-Volatile Memory of devices not properly assiged,
    ''' UID values of 0 or otherwise indeterminate GUIDS are resolved at this point.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StandardSave()
        ' Standard saves call VerifyPresetPaths with True; DiagnosticSave is the variant that
        ' passes False.
        Dim copyFlag As Boolean = True
        With IxsaBexMDIParent
            .Cursor = Cursors.WaitCursor
            ' The project object is cleared first, so everything written is rebuilt from the live
            ' network, forms and scene list by TransferToProjectProcesses.
            .myProject.ClearProject()

            ' Uses CurrentProjectDirectory and CurrentProjectPath as they stand, so a project path
            ' must already be set. SaveProject checks that the directory exists and that the file
            ' is not read-only before calling this.
            .UI_Dev_Table.VerifyPresetPaths(.CurrentProjectDirectory, copyFlag)
            'Transfer the current settings to the project
            TransferToProjectProcesses(.myProject, .NMI, .MdiChildren, .Scene_List)
            Try
                ' Only the file write and its log line are inside the Try. A failure shows a
                ' message box, writes no event log entry and returns normally.
                .myProject.SaveToXML(.CurrentProjectPath)
                ' GetProjectFileName keeps only the text after the last separator of
                ' CurrentProjectPath, so the log shows the file name and not the folder.
                EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Project Saved: " & GetProjectFileName())
                .Cursor = Cursors.Arrow
            Catch ex As Exception
                MsgBox("Project could not be saved.  File error encountered.", MsgBoxStyle.OkOnly, "Project Save Error")
                .Cursor = Cursors.Arrow
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Diag route save code is meant to create a Save to a default path and temporary file name.  This code works almost identically
    ''' to a standard save, with the exception that the verify preset paths call is made without copying, which usually
    ''' copies preset files from a location to which the preset is pathed in the build that is different than the valid project destination path.  
    ''' These tend to be windows temp files instead of the final project destination path.
    ''' For a diagnostic file save, we don't care if the presets are available or not.
    ''' We also do not want to overwrite the original project path and name.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DiagnosticSave()
        ' copyFlag starts False and is only used when the project directory exists. With no
        ' project open, preset paths are not checked at all.
        Dim copyFlag As Boolean
        With IxsaBexMDIParent
            .Cursor = Cursors.WaitCursor
            ' As in StandardSave, the project object is rebuilt from live state.
            ' CurrentProjectPath and CurrentProjectDirectory are never changed, so the open
            ' project keeps its own file name and location.
            .myProject.ClearProject()

            If Directory.Exists(.CurrentProjectDirectory) = True Then
                copyFlag = False
                .UI_Dev_Table.VerifyPresetPaths(.CurrentProjectDirectory, copyFlag)
            End If
            'Transfer the current settings to the project
            TransferToProjectProcesses(.myProject, .NMI, .MdiChildren, .Scene_List)
            Try
                Dim targetDir As String
                Dim theTime As DateTime = Now()
                ' The file name carries the date and time to the minute, so two diagnostic saves
                ' made within the same minute target the same path. The .nmi extension differs
                ' from the .nmp that open and save-as use.
                Dim targetFile As String = "diag_tempfile_" & theTime.ToString("yyyyMMddhhmm") & ".nmi"
                ' The target folder is a fixed subfolder of the user's My Documents folder,
                ' independent of where the project itself lives.
                targetDir = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Garvavik")
                Dim targetPath As String = targetDir + IO.Path.DirectorySeparatorChar + targetFile

                ' Folder creation is inside the Try, so a failure to create it is reported by the
                ' same diagnostic error box rather than escaping to the caller.
                If Not Directory.Exists(targetDir) Then
                    Directory.CreateDirectory(targetDir)
                End If

                .myProject.SaveToXML(targetPath)
                EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Diagnostic file saved: My Documents\Garvavik\" & targetFile)
                .Cursor = Cursors.Arrow
            Catch ex As Exception
                MsgBox("Diagnostic file could not be saved.  File error encountered.", MsgBoxStyle.OkOnly, "Diagnostic Save Error")
                .Cursor = Cursors.Arrow
            End Try
        End With
    End Sub

    ''' <summary>
    ''' This routine determines if a Standard Save Can be done, or if save as needs to be used.
    ''' </summary>
    ''' <param name="postProcess"></param>
    ''' <remarks></remarks>
    Friend Function SaveProject(Optional ByVal postProcess As FileSystemUtil.SavePostProcessType = FileSystemUtil.SavePostProcessType.SAVE_THEN_NOTHING) As SaveCompletionStatusType

        Dim retValue As SaveCompletionStatusType
        Dim copyFlag As Boolean
        ' SAVE_SUCCESS is the starting value; a refused save, a cancelled prompt and the save-as
        ' branches assign anything else.
        retValue = SaveCompletionStatusType.SAVE_SUCCESS

        With IxsaBexMDIParent
            ' The UI device list is cleaned before any check is made, even when the save is then
            ' refused.
            .UI_Dev_Table.CleanUIDeviceList()
            'Disallow project save in Manual Mode
            If Not IxsaBexMDIParent.NMI.AutoModeFlag Then
                ' In manual mode the save stops here with an error box and no file is written.
                NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Saving a project in Manual Mode is not supported with this release." & vbCrLf & vbCrLf &
                                                "Change network to Auto Mode in order to save project.",
                                                "Project Save Error", NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
                retValue = SaveCompletionStatusType.SAVE_ERROR
            Else
                ' AnyNonSupportedModules writes one event-log line for each flagged card slot on
                ' devices not in standby. The error text tells the user to read those lines, and
                ' the result is SAVE_ERROR.
                If AnyNonSupportedModules() Then
                    NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, UNSUPPORTED_CARD_SAVE_MESSAGE, "Project Save Error", NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
                    retValue = SaveCompletionStatusType.SAVE_ERROR
                Else
                    'Project is in Automatic Mode, do the rest of the Save As Procesing
                    If Directory.Exists(.CurrentProjectDirectory) = False Then
                        ' With no existing project directory, as after CloseProject clears it to
                        ' an empty string, the save goes through save-as with copyFlag False. That
                        ' shows the file dialog and its overwrite prompts.
                        copyFlag = False
                        retValue = NewSaveAsProjectCommon(copyFlag, postProcess)
                    Else
                        Dim attrValue As FileAttributes = Nothing
                        ' The attributes of the current project file are read. If the file is
                        ' read-only, only a message box is shown and nothing is written.
                        attrValue = IO.File.GetAttributes(.CurrentProjectPath)
                        If (attrValue And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            MsgBox("ERROR: Project file is Read Only.  Use Save As... command to save settings.")
                            retValue = SaveCompletionStatusType.SAVE_ERROR
                        Else
                            'Test for a running scene - Who do you consult if there are none.
                            'If no Scene Running, do a standard save, we just asked a yes/no question as to whether they wanted to save at all
                            Dim saveCode As ValidationStsType = .myProject.SceneZeroTag.ValidateScene(False)
                            ' Network change handling is suppressed from here until after the save
                            ' or the dialog. It is switched back on whichever branch runs.
                            .NMI.IgnoreNetworkChanges = True
                            ' A scene zero result from VALID up to, but not including,
                            ' TEST_FAILURE_BOUNDARY saves straight away. Any other result asks the
                            ' user to save anyway or save as; any other answer saves nothing and
                            ' returns SAVE_CANCEL.
                            If saveCode >= ValidationStsType.VALIDATION_SUCCESS And saveCode < ValidationStsType.VALIDATION_ERROR Then ' Will be scene running
                                StandardSave()
                            Else
                                Dim userChoice As SaveSaveAsDialog.SaveSaveAsDialogResult
                                userChoice = SaveSaveAsDialog.ShowDialog(SaveSaveAsDialog.SaveSaveAsDialogPromptType.WARN_ABOUT_SCENES)
                                If userChoice = SaveSaveAsDialog.SaveSaveAsDialogResult.SAVE Then
                                    StandardSave()
                                ElseIf userChoice = SaveSaveAsDialog.SaveSaveAsDialogResult.SAVEAS Then
                                    Dim localCopyFlag As Boolean
                                    localCopyFlag = True
                                    ' Save-as from this prompt passes copyFlag True, so its
                                    ' overwrite prompts say that scenes and presets are kept.
                                    retValue = NewSaveAsProjectCommon(localCopyFlag, postProcess)

                                Else
                                    retValue = SaveCompletionStatusType.SAVE_CANCEL
                                End If
                            End If
                            .NMI.IgnoreNetworkChanges = False
                        End If
                    End If
                End If
            End If
        End With
        Return retValue
    End Function

    ''' <summary>
    ''' Shows the save dialog, settles the overwrite cases, then starts the file-system save once
    ''' device GUIDs resolve. copyFlag changes the wording of overwrite prompts and is passed on to
    ''' FileSystemUtilStartSaveProcess; postProcess is passed on unchanged.
    ''' </summary>
    Friend Function NewSaveAsProjectCommon(ByVal copyFlag As Boolean, _
                                           Optional ByVal postProcess As FileSystemUtil.SavePostProcessType = FileSystemUtil.SavePostProcessType.SAVE_THEN_NOTHING) As SaveCompletionStatusType

        Dim pathOnly As String = ""
        Dim nameAndExt As String = ""
        Dim fileNameOnly As String = ""
        Dim newFileName As String = ""
        Dim compareText As String = ""
        Dim statusMessage As String
        ' Not initialized, so it starts at 0, which is SAVE_SUCCESS, for any path that does not
        ' assign it.
        Dim retValue As SaveCompletionStatusType
        Dim saveTheFileFlag As Boolean = False
        Dim updateUID0Flag As Boolean = False
        Dim fileExistCheck As String
        Dim pos As Integer
        Dim projectSaveDialog As New SaveFileDialog
        Dim filePathCommandButtonPressed As DialogResult
        Dim directoryValue As String
        Dim targetFileName As String

        'This particular variant of the Save routine opens the Dialog for Saving As...
        If IxsaBexMDIParent.NMI.AutoModeFlag = False Then
            'Disallow project save in Manual Mode
            NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Saving a project in Manual Mode is not supported with this release." & vbCrLf & vbCrLf &
                                        "Change network to Auto Mode in order to save project.",
                                        "Project Save Error", NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
            retValue = SaveCompletionStatusType.SAVE_ERROR
        Else
            'Disallow save if non-supported device exists
            If (IxsaBexMDIParent.GetIncompatibleSwDeviceCount > 0) Then
                ' Any device counted by GetIncompatibleSwDeviceCount blocks the save with
                ' SAVE_ERROR before the dialog opens.
                NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "The Network manager has detected one or more devices with incompatible" & vbCrLf &
                                            "firmware. Saving a project is not allowed." & vbCrLf & vbCrLf &
                                            "Update device(s) in order to save project.",
                                            "Project Save Error", NMMessageBoxButtons.OK, NMMessageBoxIcon._Error)
                retValue = SaveCompletionStatusType.SAVE_ERROR
            Else

                'Automatic Mode Save Pro
                IxsaBexMDIParent.UI_Dev_Table.CleanUIDeviceList()
                ' The dialog opens in the folder returned by getLastValidAccessedProjectPath,
                ' which always names an existing folder.
                projectSaveDialog.InitialDirectory = getLastValidAccessedProjectPath()
                projectSaveDialog.Filter = "Project Files (*.nmp)|*.nmp|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                ' The dialog's own overwrite prompt is turned off because the overwrite cases
                ' below are confirmed with this module's message boxes, which may also delete an
                ' old project folder.
                projectSaveDialog.OverwritePrompt = False
                filePathCommandButtonPressed = projectSaveDialog.ShowDialog(IxsaBexMDIParent)
                If filePathCommandButtonPressed = Windows.Forms.DialogResult.OK Then
                    newFileName = projectSaveDialog.FileName
                    saveTheFileFlag = False
                    ' The .nmp check is case-sensitive, and a name chosen under the Text or All
                    ' Files filter still gets .nmp added: Gala.txt becomes Gala.txt.nmp.
                    If Not newFileName.EndsWith(".nmp") Then
                        newFileName += ".nmp"
                    End If
                    'get just the directory info
                    pos = newFileName.LastIndexOf(IO.Path.DirectorySeparatorChar)
                    ' Example: D:\Shows\Gala.nmp gives pathOnly D:\Shows, nameAndExt Gala.nmp and
                    ' fileNameOnly Gala.
                    pathOnly = newFileName.Substring(0, pos)
                    nameAndExt = newFileName.Substring(pos + 1)
                    pos = nameAndExt.LastIndexOf(".")
                    fileNameOnly = nameAndExt.Substring(0, pos)

                    ' directoryValue is a folder named after the project beside the chosen file,
                    ' D:\Shows\Gala in the example. Whether it exists decides the second overwrite
                    ' case.
                    directoryValue = pathOnly + IO.Path.DirectorySeparatorChar + fileNameOnly

                    ' Saving to the path that is already open is confirmed, then handed to
                    ' SaveProject with its default post-process. The method reports SAVE_SUCCESS
                    ' after SaveProject returns.
                    If newFileName = IxsaBexMDIParent.CurrentProjectPath Then
                        compareText = "Overwrite project including all Scenes and Device Presets?"
                        filePathCommandButtonPressed = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Warning:  Project " + fileNameOnly + " already exists." & vbCrLf & _
                                              compareText,
                                              "Project Overwrite Alert", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Exclamation)
                        If filePathCommandButtonPressed = Windows.Forms.DialogResult.Yes Then

                            SaveProject()

                            retValue = SaveCompletionStatusType.SAVE_SUCCESS
                        Else
                            retValue = SaveCompletionStatusType.SAVE_CANCEL

                        End If
                    ElseIf Directory.Exists(directoryValue) Then
                        ' Warning that path already exists
                        If copyFlag Then
                            ' copyFlag only changes the wording: True says scenes and presets are
                            ' kept, False says they are cleared.
                            compareText = "Overwrite project including all Scenes and Device Presets?"
                        Else
                            compareText = "Overwrite project and clear existing Scenes and Device Presets?"
                        End If
                        filePathCommandButtonPressed = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Warning:  Project " + fileNameOnly + " already exists." & vbCrLf & _
                                              compareText,
                                              "Project Overwrite Alert", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Exclamation)


                        If filePathCommandButtonPressed = Windows.Forms.DialogResult.Yes Then
                            Try
                                targetFileName = directoryValue

                                ' On Yes the whole same-named project folder and its contents are
                                ' deleted before saving. If the delete throws, SAVE_ERROR is
                                ' returned and nothing is saved.
                                Directory.Delete(targetFileName, True)
                                saveTheFileFlag = True
                            Catch ex As Exception
                                MsgBox("Unable to delete existing project.  Make sure files are not Read-only.")
                                retValue = SaveCompletionStatusType.SAVE_ERROR
                            End Try
                        Else
                            retValue = SaveCompletionStatusType.SAVE_CANCEL
                        End If
                    ElseIf File.Exists(newFileName) Then
                        ' warning that new file name already exists
                        If copyFlag Then
                            compareText = "Overwrite project including all Scenes and Device Presets?"
                        Else
                            compareText = "Overwrite project and clear existing Scenes and Device Presets?"
                        End If
                        filePathCommandButtonPressed = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Warning:  Project " + fileNameOnly + " already exists." & vbCrLf & _
                                              compareText,
                                              "Project Overwrite Alert", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Exclamation)
                        ' This case covers choosing an existing .nmp that has no same-named folder
                        ' beside it. Example: D:\Shows\Gala\Gala.nmp exists but there is no
                        ' D:\Shows\Gala\Gala folder.
                        If filePathCommandButtonPressed = Windows.Forms.DialogResult.Yes Then
                            'find the directory name
                            'change directory to the directory name and delete all its contents

                            pos = pathOnly.LastIndexOf(IO.Path.DirectorySeparatorChar)
                            ' Both paths move up one folder: in the example pathOnly becomes
                            ' D:\Shows and directoryValue becomes D:\Shows\Gala.
                            pathOnly = pathOnly.Substring(0, pos)

                            pos = directoryValue.LastIndexOf(IO.Path.DirectorySeparatorChar)
                            directoryValue = directoryValue.Substring(0, pos)
                            ' Moves the process working directory up one level from wherever it
                            ' currently is. The delete below uses the absolute directoryValue, not
                            ' the working directory.
                            Directory.SetCurrentDirectory("../")
                            pos = directoryValue.LastIndexOf(IO.Path.DirectorySeparatorChar)
                            ' fileExistCheck is the name of the folder holding the chosen file,
                            ' Gala in the example. The delete only goes ahead when it matches the
                            ' project name, so an existing .nmp in an unrelated folder gives the
                            ' structure error.
                            fileExistCheck = directoryValue.Substring(pos + 1)
                            If fileNameOnly = fileExistCheck Then


                                Try
                                    ' Deletes the folder that held the old file and retargets the
                                    ' save to a .nmp beside that folder, D:\Shows\Gala.nmp in the
                                    ' example.
                                    Directory.Delete(directoryValue, True)
                                    newFileName = directoryValue + ".nmp"
                                    saveTheFileFlag = True
                                Catch ex As Exception

                                    MsgBox("Unable to delete existing project.  Make sure files are not Read-only.")
                                    retValue = SaveCompletionStatusType.SAVE_ERROR
                                    ' project is not saved - send message
                                End Try

                            Else
                                MsgBox("Error creating project structure.")
                                retValue = SaveCompletionStatusType.SAVE_ERROR
                            End If

                        Else
                            retValue = SaveCompletionStatusType.SAVE_CANCEL
                        End If
                    Else
                        'New filename picked is a unique file name either in the same directory or a new dir
                        saveTheFileFlag = True
                    End If
                    ' Runs once when GUIDs resolve. When they do not, each Retry tries GUID
                    ' resolution again, and only success or Cancel ends the loop.
                    While saveTheFileFlag

                        updateUID0Flag = IxsaBexMDIParent.UI_Dev_Table.UpdateAllUninitializedDeviceGuids

                        'can help perform project save
                        If updateUID0Flag Then
                            ' The save itself runs in FileSystemUtil. Close and New are enabled as
                            ' soon as it has been started.
                            FileSystemUtil.FileSystemUtilStartSaveProcess(copyFlag, newFileName, postProcess)

                            IxsaBexMDIParent.appCloseProjectToolStripMenuItem.Enabled = True
                            IxsaBexMDIParent.appNewProjectToolStripMenuItem.Enabled = True

                            saveTheFileFlag = False  ' Loop End
                            retValue = SaveCompletionStatusType.SAVE_SUCCESS
                        Else
                            'Project Save was canceled
                            statusMessage = "NIM Unique ID = 0 on Project Save/Load"
                            EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, statusMessage)


                            ' Retry, or any result other than Cancel, loops back to GUID
                            ' resolution.
                            filePathCommandButtonPressed = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project Save could not be completed." & vbCrLf &
                                              "The network device list was changing when the save was initiated.",
                                              "Project Save Alert", NMMessageBoxButtons.Retry_Cancel, NMMessageBoxIcon.Exclamation)


                            If filePathCommandButtonPressed = Windows.Forms.DialogResult.Cancel Then
                                saveTheFileFlag = False
                                retValue = SaveCompletionStatusType.SAVE_CANCEL
                            End If

                        End If
                    End While
                ElseIf filePathCommandButtonPressed = Windows.Forms.DialogResult.Cancel Then
                    ' A dialog result other than OK or Cancel leaves retValue at its default of 0.
                    retValue = SaveCompletionStatusType.SAVE_CANCEL
                End If
            End If
        End If

        Return retValue
    End Function

    ''' <summary>
    ''' Returns the folder for save dialogs, trying in order the stored setting, My Documents, then
    ''' the application's own folder. Each candidate is used only if it exists.
    ''' </summary>
    Friend Function getLastValidAccessedProjectPath() As String
        Dim directoryExtractedFromPath As String
        'allows for instance change remembrance of last opened or saved window directory during instance execution, needs to do dir check
        'allows for persistance across instances as well

        directoryExtractedFromPath = My.Settings.lastValidProjectAccessPath

        ' An empty or missing setting fails Directory.Exists, so a first run falls back to My
        ' Documents.
        If System.IO.Directory.Exists(directoryExtractedFromPath) = False Then
            'use the My Documents Directory.
            directoryExtractedFromPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            If System.IO.Directory.Exists(directoryExtractedFromPath) = False Then
                'As a last resort, use the Program Execution path.
                directoryExtractedFromPath = My.Application.Info.DirectoryPath
            End If
        End If

        Return directoryExtractedFromPath
    End Function

    ''' <summary>
    ''' Stores the folder and saves user settings at once, so it survives a restart. OpenProject
    ''' passes the loaded project's folder.
    ''' </summary>
    Friend Sub putLastValidAccessedProjectPath(ByVal pathString As String)
        My.Settings.lastValidProjectAccessPath = pathString
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Called after the scene list has been refilled. The UI device table takes the project's
    ''' device data and connects, then file verification is started for ProjectPath.
    ''' </summary>
    Friend Sub PostProjectTransferProcesses(ByVal TransferProject As Project_XML_Class, ByVal ProjectPath As String)
        With IxsaBexMDIParent
            'Finish the rest of the trasfer process
            .UI_Dev_Table.TransferFromFileIO(TransferProject)
            .UI_Dev_Table.Connect()

            FileSystemUtil.FileSystemUtilStartVerifyProcess(ProjectPath)

        End With

    End Sub

    ''' <summary>
    ''' Returns the text after the last separator of CurrentProjectPath. With no separator,
    ''' LastIndexOf gives -1 and Substring(0) returns the whole path, so an empty path gives an
    ''' empty name.
    ''' </summary>
    Friend Function GetProjectFileName() As String
        Dim retValue As String = ""
        Dim position As Integer

        With IxsaBexMDIParent
            'Provide project information
            position = .CurrentProjectPath.LastIndexOf(IO.Path.DirectorySeparatorChar)
            retValue = .CurrentProjectPath.Substring(position + 1)
        End With
        Return retValue

    End Function

    ''' <summary>
    ''' This function combines the code for closing a workspace consistently,
    ''' regardless from which path the workspace is being closed.  
    ''' Added code to create a query to save the current workspace if it is dirty.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CloseProject(ByVal SaveQueryNeeded As Boolean)

        ' noSave True means close now. It becomes False when the user cancels, when a save
        ' thread was started by the Yes answer, or when that save did not succeed.
        Dim noSave As Boolean = True
        Dim userChoice As DialogResult
        With IxsaBexMDIParent
            ' And does not short-circuit, so IsProjectWorkSpaceDirty and its sort-column lookups
            ' run even when no path is set or SaveQueryNeeded is False.
            If (Not (.CurrentProjectPath = String.Empty)) And _
                IsProjectWorkSpaceDirty() And SaveQueryNeeded Then
                userChoice = DialogResult.None
                userChoice = NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Project settings have changed since they were last saved." & vbCrLf & _
                              "Do you want to save the project before closing?",
                              "Project Save Alert", NMMessageBoxButtons.Yes_No_Cancel, NMMessageBoxIcon.Exclamation)
                Select Case userChoice
                    Case DialogResult.Yes
                        ' The thread flag is reset before the save, so the check afterwards
                        ' reflects only this call. If the save thread started, closing is not done
                        ' here and SAVE_THEN_CLOSE goes with the save; a save that was refused,
                        ' failed or cancelled keeps the project open, as on exit.
                        FileSystemUtil.FileSystemUtilSaveThreadFlagInit()
                        Dim sts As SaveCompletionStatusType = SaveProject(FileSystemUtil.SavePostProcessType.SAVE_THEN_CLOSE)
                        noSave = Not FileSystemUtil.FileSystemUtilSaveThreadStarted() And sts = SaveCompletionStatusType.SAVE_SUCCESS
                    Case DialogResult.No
                        'Do Nothing, don't save changes
                    Case Else
                        ' Cancel, or closing the box without a choice, keeps the project open.
                        noSave = False

                End Select

            End If

            If noSave Then
                ' Reached when no save was asked for, the user answered No, or a Yes answer
                ' saved at once.
                Pro64CtrlAppMDIParentUtil_CloseProjectProcess()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tears the open project down in a fixed order: scenes, NIM device list, preset names, child
    ''' forms, error dialog, event log line, then path, title and menus.
    ''' </summary>
    Friend Sub Pro64CtrlAppMDIParentUtil_CloseProjectProcess()
        With IxsaBexMDIParent
            'Clear the Project List
            .Scene_List.ClearProjectSceneList()
            ' In BACKGROUND_MODE the NIM device list is left in place; it is cleared only in other
            ' modes, which also decides the Save menu state at the end.
            If .NMI.ExecMode <> ApiExecMode.API_EXEC_LIVE_MODE Then
                ' Close all GUI Devices
                .NMI.ClearDeviceList()
            End If

            ' Close all associated forms
            .UI_Dev_Table.ClearAllTablePresetNames()
            ' Only visible scene manager and device pod forms are closed. Hidden forms and other
            ' child form types stay open.
            For Each frm As Form In IxsaBexMDIParent.MdiChildren
                'Close the visible Scene Manager and device forms, skip all others
                If frm.Visible Then
                    If TypeOf (frm) Is SceneManagerChildForm OrElse _
                      TypeOf (frm) Is DevicePodChildForm OrElse _
                      TypeOf (frm) Is MH10DevicePodChildForm OrElse _
                      TypeOf (frm) Is ASIDevicePodChildForm OrElse _
                      TypeOf (frm) Is RCIDeviceChildForm Then
                        frm.Close()
                    Else
                        Continue For
                    End If
                End If
            Next

            'Hide Possible Error Message Dialog Forms if Up
            .nimErrorHandler.AudioInChanAllocationFailureDialog.Hide()

            'Do Event Log Updates
            EventLogUtil.EventLogUtil_WriteToLog(eventlogCategoryEnum.INFO_TYPE, "Project Closed: " & GetProjectFileName())

            ' The log line just above reads CurrentProjectPath through GetProjectFileName, so it
            ' must run before the path is cleared here.
            .CurrentProjectDirectory = ""
            .CurrentProjectPath = ""
            .Text = .mdiParentFormTextInit
            .appCloseProjectToolStripMenuItem.Enabled = False
            .appNewProjectToolStripMenuItem.Enabled = False

            ' With devices still listed, Save and Save As stay available so the live network can
            ' be saved as a new project. IsProjectWorkSpaceDirty treats that same case as dirty.
            If .nimDeviceList.Count > 0 Then
                .appSaveProjectToolStripMenuItem.Enabled = True
                .appSaveProjectAsToolStripMenuItem.Enabled = True
            Else
                .appSaveProjectToolStripMenuItem.Enabled = False
                .appSaveProjectAsToolStripMenuItem.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills ProjectFile from live state: device data from the NIM for the given forms first, then
    ''' overview filters and sort, audio slot manager layout, scene manager sort, and the scene list
    ''' last. StandardSave and DiagnosticSave clear the project before calling.
    ''' </summary>
    Friend Sub TransferToProjectProcesses(ByVal ProjectFile As Project_XML_Class, _
                                          ByVal localNetworkManagerInterface As NetworkManagerInterface, _
                                          ByVal localFormsList() As Form, _
                                          ByVal localSceneList As Scene_List_Class)
        'Save network overview filters data in project  
        'So default for Network overview filter status read from project
        ProjectFile.TransferProjectFromNIM(Of Project_XML_Class)(localFormsList)
        NetworkOverviewFilterUtil.NetworkOverviewFilterUtil_SaveFiltersToProjectFile(ProjectFile)
        'Save Network Overview Sort column and direction
        NetworkOverviewSortUtil.NetworkOverviewSortUtil_SaveSortParametersToProjectFile(ProjectFile)
        'Save the Audio Slot Manager Column Width, Sort Column and Direction
        AudioSlotManagerPodChildForm.AudioSlotManagerChild_SaveOverviewParamToProjectFile(ProjectFile)
        'Save the Scene Manager Sort Column and Direction
        SceneManagerSortUtil.SceneManagerSortUtil_SaveSortPropertiesToProjectFile(ProjectFile)
        localSceneList.TransferToFileIO(ProjectFile)
    End Sub

    ''' <summary>
    ''' Compares each live card slot of the device at nimIdx with the module list stored in its UI
    ''' entry, and shows every difference in one message box.
    ''' </summary>
    Public Sub ReportModuleErrors(ByVal nimIdx As Integer)
        Dim moduleScanResultMessage As String
        Dim nimDevice As NMIDevice
        Dim uiDeviceEntryRef As UI_Device_Entry_Class

        nimDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)
        ' UserData must hold a UI_Device_Entry_Class or CType throws. Its ModuleList needs at
        ' least as many entries as the live slot list.
        uiDeviceEntryRef = CType(nimDevice.UserData, UI_Device_Entry_Class)

        moduleScanResultMessage = "One or more modules have changed in type or position" & vbCrLf & _
                                  "in device " & nimDevice.DeviceLabel & vbCrLf & vbCrLf

        ' Slots are walked by the live slot count, and matching slots add nothing. The header and
        ' footer are still shown even if every slot matches.
        For modSlotIdx As Integer = 0 To nimDevice.AllFrameModuleSlots.Count - 1
            If uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType <> _
                    nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType Then
                ' &HFF on the stored side is reported as a new module and &HFF on the live side as
                ' a removed one; any other difference is a replacement. Example: stored &HFF with
                ' live type A gives New module added followed by A's display name.
                If uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType = &HFF Then
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   New module added: " & _
                                               GetModuleTypeDisplayStringFromNimID(nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType) & vbCrLf
                ElseIf nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFF Then
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   Module was removed: " & _
                                               GetModuleTypeDisplayStringFromNimID(uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType) & vbCrLf
                Else
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   Module " & GetModuleTypeDisplayStringFromNimID(uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType) & _
                                               " was replaced with Module " & GetModuleTypeDisplayStringFromNimID(nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType) & vbCrLf
                End If
            End If
        Next
        ' The closing warning line is added after the slot lines whether or not any slot differed.
        moduleScanResultMessage &= vbCrLf & "Project Scenes and Device Presets may no longer be valid."
        NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, moduleScanResultMessage, "Network Alert", _
                                        NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, _
                                        Windows.Forms.MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Gets a module change string for a nimIdx device (AllFrame device)
    ''' from module type stored in project and the module type stored in NMI
    ''' </summary>
    ''' <param name="nimIdx">index in device list </param>
    ''' <returns>string</returns>
    Public Function GetModuleChangesString(ByVal nimIdx As Integer) As String
        ' Builds the same text as ReportModuleErrors but returns it instead of showing it, so the
        ' two slot loops must be kept in step when either changes.
        Dim moduleScanResultMessage As String
        Dim nimDevice As NMIDevice
        Dim uiDeviceEntryRef As UI_Device_Entry_Class

        nimDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)
        ' Same precondition as ReportModuleErrors: UserData must cast to the UI entry class and
        ' its ModuleList must cover every live slot.
        uiDeviceEntryRef = CType(nimDevice.UserData, UI_Device_Entry_Class)

        moduleScanResultMessage = "One or more modules have changed in type or position" & vbCrLf & _
                                  "in device " & nimDevice.DeviceLabel & vbCrLf & vbCrLf

        For modSlotIdx As Integer = 0 To nimDevice.AllFrameModuleSlots.Count - 1
            If uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType <> _
                    nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType Then
                If uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType = &HFF Then
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   New module added: " & _
                                               GetModuleTypeDisplayStringFromNimID(nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType) & vbCrLf
                ElseIf nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFF Then
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   Module was removed: " & _
                                               GetModuleTypeDisplayStringFromNimID(uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType) & vbCrLf
                Else
                    moduleScanResultMessage &= "Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                               "   Module " & GetModuleTypeDisplayStringFromNimID(uiDeviceEntryRef.ModuleList(modSlotIdx).ModuleType) & _
                                               " was replaced with Module " & GetModuleTypeDisplayStringFromNimID(nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType) & vbCrLf
                End If
            End If
        Next
        moduleScanResultMessage &= vbCrLf & "Project Scenes and Device Presets may no longer be valid."
        ' The returned text always contains the header and footer, so an empty string is never
        ' returned even when every slot matches.
        Return moduleScanResultMessage
    End Function

    ''' <summary>
    ''' check for any non-operational module in the device
    ''' and send a message to the user if any non-operational module was 
    ''' present when the user saves or saves as a project. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckAndReportNonSupportedModules(ByVal nimIdx As Integer)
        Dim moduleScanResultMessage As String
        Dim nimDevice As NMIDevice
        Dim nonFunctionalModuleFlag As Boolean

        'Init
        nimDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)
        ' Slot lines are collected first; the header naming the device and its location is
        ' prepended only if a slot was flagged, so a device with no flagged slots shows nothing.
        nonFunctionalModuleFlag = False
        moduleScanResultMessage = String.Empty

        'check for any non-operational module
        For modSlotIdx As Integer = 0 To nimDevice.AllFrameModuleSlots.Count - 1
            ' &HFE is reported as not supported and &HFD as non responsive; all other module types
            ' are skipped.
            If nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFE Then
                nonFunctionalModuleFlag = True
                moduleScanResultMessage &= "   Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                                "  Not supported - update your firmware." & vbCrLf
            ElseIf nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFD Then
                nonFunctionalModuleFlag = True
                moduleScanResultMessage &= "   Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                                "  Non responsive - replace the card." & vbCrLf
            End If
        Next

        'build and show warning message to the user
        If nonFunctionalModuleFlag = True Then
            moduleScanResultMessage = "One or more non-operational cards were installed in " & nimDevice.DeviceLabel _
                                            & " at Location: " & nimDevice.LocationLabel & vbCrLf & _
                                            "in the following Card slots:" & vbCrLf _
                                            & moduleScanResultMessage
            moduleScanResultMessage &= vbCrLf & "The firmware in your AllFrame or the IxsaBex software may not be up" & vbCrLf & _
                                        "to date or a non-functional card was detected.  The latest version of all Pro64" & vbCrLf & _
                                        "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                                        "The card's resources cannot be used until all Pro64 devices in your network and" & vbCrLf & _
                                        "the IxsaBex are running the most recent version of software." & vbCrLf

            ' The box is shown only when at least one slot was flagged, and no event log entry is
            ' written here.
            NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, moduleScanResultMessage, "Non-Operational I/O Card Found", NMMessageBoxButtons.OK, NMMessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Same scan and text as CheckAndReportNonSupportedModules, but returned instead of shown, and
    ''' empty when no slot holds &amp;HFE or &amp;HFD.
    ''' </summary>
    Public Function GetNonOperationalModulesString(ByVal nimIdx As Integer) As String
        Dim result As String
        Dim moduleScanResultMessage As String
        Dim nimDevice As NMIDevice
        Dim nonFunctionalModuleFlag As Boolean

        'Init
        nimDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)
        nonFunctionalModuleFlag = False
        moduleScanResultMessage = String.Empty
        result = String.Empty

        'check for any non-operational module
        For modSlotIdx As Integer = 0 To nimDevice.AllFrameModuleSlots.Count - 1
            If nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFE Then
                nonFunctionalModuleFlag = True
                moduleScanResultMessage &= "   Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                                "  Not supported - update your firmware." & vbCrLf
            ElseIf nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFD Then
                nonFunctionalModuleFlag = True
                moduleScanResultMessage &= "   Card slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx) & _
                                                "  Non responsive - replace the card." & vbCrLf
            End If
        Next

        'build message
        If nonFunctionalModuleFlag = True Then
            moduleScanResultMessage = "One or more non-operational cards were installed in " & nimDevice.DeviceLabel _
                                            & " at Location: " & nimDevice.LocationLabel & vbCrLf & _
                                            "in the following Card slots:" & vbCrLf _
                                            & moduleScanResultMessage
            moduleScanResultMessage &= vbCrLf & "The firmware in your AllFrame or the IxsaBex software may not be up" & vbCrLf & _
                                        "to date or a non-functional card was detected.  The latest version of all Pro64" & vbCrLf & _
                                        "Network Manager software and firmware can be found at www.garvavik.com." & vbCrLf & vbCrLf & _
                                        "The card's resources cannot be used until all Pro64 devices in your network and" & vbCrLf & _
                                        "the IxsaBex are running the most recent version of software." & vbCrLf
            result = moduleScanResultMessage
        End If

        ' String.Empty when nothing was flagged, so callers can test for an empty result.
        Return result
    End Function

    ''' <summary>
    ''' check for any non-operational module in the devices
    ''' present in the device list. if any non-operational module was 
    ''' present then log a message in the event log.
    ''' </summary>
    ''' <returns>boolean</returns>
    Public Function AnyNonSupportedModules() As Boolean
        ' Returns True if any slot on any device not in standby holds &HFE or &HFD. The scan does
        ' not stop at the first hit, so every flagged slot gets its own event log line.
        Dim retval As Boolean
        Dim messageStrUnsupported, messageStrNonResponsive As String
        Dim modSlotStr As String
        Dim currentNIMDevice As NMIDevice
        Dim offline As Boolean
        Dim softStandby, hardStandby As Boolean

        retval = False
        messageStrUnsupported = "Unsupported card found - "
        messageStrNonResponsive = "Non responsive card found - "
        modSlotStr = String.Empty

        'check for any standby/Offline/OldFirmware Devices
        For nimIdx As Integer = 0 To IxsaBexMDIParent.nimDeviceList.Count - 1
            currentNIMDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)
            ' All three standby flags must be False for a device to be scanned; a device in
            ' standby is skipped even if it holds flagged cards.
            offline = currentNIMDevice.StandbyModeStatusFlag            ' True when device is in Standby Mode
            hardStandby = currentNIMDevice.StandbyHardFlag              ' True when Standby mode has been set by hardware
            softStandby = currentNIMDevice.StandbySoftFlag              ' True when Standby mode requested by Software
            'only check devices that are not in standby
            If (offline = False And hardStandby = False And softStandby = False) Then
                For modSlotIdx As Integer = 0 To currentNIMDevice.AllFrameModuleSlots.Count - 1
                    If currentNIMDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFE Then
                        modSlotStr = currentNIMDevice.DeviceLabel & " Card Slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx)
                        ' Unsupported cards are logged as warnings and non-responsive ones as
                        ' errors; both set the result to True.
                        EventLogUtil_WriteToLog(eventlogCategoryEnum.WARNING_TYPE, messageStrUnsupported & modSlotStr)
                        retval = True
                    ElseIf currentNIMDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFD Then
                        modSlotStr = currentNIMDevice.DeviceLabel & " Card Slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx)
                        EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, messageStrNonResponsive & modSlotStr)
                        retval = True
                    End If
                Next
            End If
        Next

        Return retval
    End Function

    ''' <summary>
    ''' This functions verifies if there is any non-operationl module
    ''' in the device.
    ''' </summary>
    ''' <returns>True if the device has non-operational module</returns>
    ''' <remarks></remarks>
    Public Function AnyNonSupportedDeviceModules(ByVal nimIdx As Integer) As Boolean
        ' Same per-slot logging as AnyNonSupportedModules for a single device, but with no standby
        ' check, so a device in standby is still scanned.
        Dim retval As Boolean
        Dim messageStrUnsupported, messageStrNonResponsive As String
        Dim modSlotStr As String
        Dim nimDevice As NMIDevice

        retval = False
        messageStrUnsupported = "Unsupported card found - "
        messageStrNonResponsive = "Non responsive card found - "
        modSlotStr = String.Empty
        nimDevice = IxsaBexMDIParent.nimDeviceList.Item(nimIdx)

        'check for any non-operational module
        For modSlotIdx As Integer = 0 To nimDevice.AllFrameModuleSlots.Count - 1
            If nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFE Then
                modSlotStr = nimDevice.DeviceLabel & " Card Slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx)
                'add event log message
                EventLogUtil_WriteToLog(eventlogCategoryEnum.WARNING_TYPE, messageStrUnsupported & modSlotStr)
                retval = True
            ElseIf nimDevice.AllFrameModuleSlots(modSlotIdx).ModuleType = &HFD Then
                modSlotStr = nimDevice.DeviceLabel & " Card Slot " & AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(modSlotIdx)
                'add event log message
                EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, messageStrNonResponsive & modSlotStr)
                retval = True
            End If
        Next

        Return retval
    End Function

    ''' <summary>
    ''' Checks the Command Line for a valid AutoMicGainRamping value to be opened.
    ''' </summary>
    ''' <returns><c>true</c> if AutoMicGainRamping is set, else <c>false</c> (Load failed)</returns>
    ''' <remarks>Gets the First command line argument[Index: 0] and Checks if it is set or not.
    ''' </remarks>
    Friend Function AutoMicGainRampCommandLineParser() As Boolean
        Dim argsCnt As Integer = 0
        Dim AutoMicGainRampFound As Boolean

        AutoMicGainRampFound = False
        For argsCnt = 0 To My.Application.CommandLineArgs.Count - 1
            ' Substring match, case-sensitive: any argument containing /AutoMicGainRamping counts,
            ' wherever the text appears in it.
            If My.Application.CommandLineArgs(argsCnt).Contains("/AutoMicGainRamping") Then
                AutoMicGainRampFound = True
                Exit For
            End If
        Next

        Return AutoMicGainRampFound
    End Function

    ''' <summary>
    '''Checks the Command Line for a valid Scene Auto Loader Startup options .
    ''' </summary>
    ''' <returns><c>true</c> if Scene Auto Loader is set to do an Auto Load at Startup.</returns>
    ''' <remarks>Gets the First command line argument[Index: 0] and Checks if it is set or not.
    ''' </remarks>
    Friend Function SceneAutoLoaderCommandLineParser() As Boolean
        Dim argsCnt As Integer = 0
        Dim sceneAutoLoaderFound As Boolean

        sceneAutoLoaderFound = False
        For argsCnt = 0 To My.Application.CommandLineArgs.Count - 1
            ' Any argument containing /SceneAutoLoader turns the option on, and the scan stops at
            ' the first match.
            If My.Application.CommandLineArgs(argsCnt).Contains("/SceneAutoLoader") Then
                sceneAutoLoaderFound = True
                Exit For
            End If
        Next
        'Check to see if Diagnostics Mode has been invoked from the Command Line.  False if command lime switch not set
        If sceneAutoLoaderFound = False Then
            ' With no switch, diagnostics mode turns the auto loader on too, so /Diagnostics or
            ' the NMDiagnostics variable alone is enough.
            sceneAutoLoaderFound = IsDiagnosticsEnabled()
        End If

        Return sceneAutoLoaderFound
    End Function

    ''' <summary>
    ''' Checks the Command Line for a valid Diagnostic Mode value
    ''' </summary>
    ''' <returns><c>true</c> if Diagnostic Mode is set true.</returns>
    ''' <remarks>Gets the First command line argument[Index: 0] and Checks if it is set or not.
    ''' Since /Diagnostic is not a valid command line argument on it's own, the command line
    ''' must be specifically checked for the /Diagnostic flag.
    ''' </remarks>
    Friend Function IsDiagnosticsEnabled() As Boolean
        ' Checks the raw command line string, which includes the program path, rather than the
        ' parsed arguments. The variable must equal exactly 1; an unset variable compares unequal.
        Dim diagnosticsFound As Boolean

        'Initialization
        diagnosticsFound = False

        'Preferred path to set up diagnostics mode, use Garvavik Computer Groups ComputerManagement
        'to set the NMDiagnostics system environment variable to a value of 1
        If System.Environment.CommandLine.Contains("/Diagnostics") OrElse _
                         (System.Environment.GetEnvironmentVariable("NMDiagnostics") = "1") Then
            'Check the Applications Command Arguments for Diagnostics
            diagnosticsFound = True
        End If

        Return diagnosticsFound
    End Function
    ''' <summary>
    ''' True only when an update file is attached, its CRC differs from the running firmware, its
    ''' version is at least the running one and the device has no communication error.
    ''' </summary>
    Friend Function IsNewFirmwareAvailable(ByVal dev As NMIDevice) As Boolean
        Dim retVal As Boolean

        retVal = False

        'Did the current updated firmware check succeed?
        ' Is the Firmware File newer or the same version?
        ' Is the Firmware File the same version but different CRC?
        'Otherwise, ignore this firmware upgrade
        If dev.UpdateFirmwareFile IsNot Nothing Then
            If dev.UpdateFirmwareFile.SwCrc <> dev.AppFirmwareCRC Then
                ' Example: running 2.0 with an update at 2.0 and a different CRC returns True. An
                ' update at 1.9 returns False even with a different CRC, and an equal CRC returns
                ' False at any version.
                If dev.UpdateFirmwareFile.SwVersionFloat >= dev.AppFirmwareRevFloat Then
                    If Not (dev.CommunicationErrFlag) Then
                        retVal = True
                    End If
                End If
            End If
        End If

        Return retVal
    End Function


End Module
