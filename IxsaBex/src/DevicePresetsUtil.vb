Imports Pro64ANetUtil
Imports Pro64_A_Net_File_IO

''' <summary>
''' Manages sixteen presets per device, shown four at a time in four two-column grids where column 0
''' holds the two-digit preset number and column 1 the editable name. Each used slot is a
''' Preset_NN_Name.nmd file under the project's Device Presets folder, in the subfolder named by the
''' device entry's PresetPath; an unused slot stores the " - Empty - " marker in PresetList. Save,
''' rename, recall and clear act on the grid's current row and confirm before touching disk.
''' Existence checks build file names from the stored PresetList name, while writes and loads use
''' the cell text, which must agree.
''' </summary>
Module DevicePresetsUtil

    ''' <summary>
    ''' Marker text shown in an unused slot's name cell and stored as that slot's PresetName; every
    ''' "is this slot used" test here compares against it exactly, spaces included, while
    ''' PerformEndOfEditSave also compares against its trimmed form "- Empty -".
    ''' </summary>
    Private emptyString As String = " - Empty - "
    ''' <summary>
    ''' Grid column holding the preset name; column 0 holds the two-digit preset number that
    ''' GetPresetID reads.
    ''' </summary>
    Private presetNameColumnIndex As Integer = 1

    ''' <summary>
    ''' Handles Save for the current row. With a valid name it asks to overwrite and writes the
    ''' device's current settings to the file named by the cell text. With the untouched empty
    ''' marker it hands over to PerformEndOfEditSave, which can create the file under a default
    ''' name. Any other text, such as a name with illegal characters, does nothing beyond the
    ''' warning that validation shows. Errors are logged and reported, and focus returns to the grid
    ''' either way.
    ''' </summary>
    Public Sub SavePresetData(ByVal presetFileContent As Preset_XML_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal selectedDataGridview As DataGridView, ByVal UIDeviceData As UI_Device_Entry_Class)

        '''''''''''''''''''''''''''''''''''''''''''
        ' (1) Save As (Create)
        ' (2) Save (Overwrite)
        ' (3) Rename (Rename current preset to a new one)
        '
        ' if a preset with the same name already exists -- ask the user if he/she wants to overwrite it
        ' if a preset with the same name does not exists -- ask the user if he/she wants to save it
        ' if the user does not want to overwrite/save the new preset - reuse the old Preset's name;  otherwise, save it.
        '
        Dim overwriteStatus As DialogResult
        Dim currentEntry As String
        Dim presetFileName As String

        ' Read before the edit check so both values are set even when no edit is pending.
        currentEntry = GetPresetName(selectedDataGridview)
        presetFileName = GetPresetFileName(selectedDataGridview)

        Try
            ' if the datagridview's cell is in edit mode -- end the edit (grab the data, then save it)
            If ((selectedDataGridview.CurrentCell IsNot Nothing) AndAlso (selectedDataGridview.CurrentCell.IsInEditMode)) Then
                ' Committing the edit first makes the cell's Value hold what the user typed;
                ' without it the name and file name would be the text from before the edit.
                selectedDataGridview.EndEdit()
                ' capture the new name
                currentEntry = GetPresetName(selectedDataGridview)
                presetFileName = GetPresetFileName(selectedDataGridview)
            End If

            ' If the new UI Preset name is Valid, It could be a (1) Save As (Create), or a (2) Save (Overwrite) action
            If ValidateUIPresetName(currentEntry) Then

                ' Asked whenever the name is valid, whether or not a file with that name is
                ' already on disk; only Yes writes, and the PresetList name is not changed here.
                overwriteStatus = NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "Do you want to overwrite the Device Preset """ & currentEntry & """?", "Preset Overwrite", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                ' the preset name already exists -- ask the user if he/she wants to overwrite it
                If overwriteStatus = Windows.Forms.DialogResult.Yes Then
                    ' Entry validated and OK to overwrite the existing Preset file
                    SavePresetDataToXML(presetFileContent, myNIMDeviceData, selectedDataGridview, UIDeviceData)
                End If

            ElseIf (currentEntry = emptyString) Then

                ' (3) Rename (Rename current preset to a new one)
                PerformEndOfEditSave(presetFileContent, myNIMDeviceData, selectedDataGridview, UIDeviceData)

            End If
        Catch ex As Exception
            ' File Offline Message code
            Call EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Preset save failed: " & presetFileName)
            ' Reached for any exception thrown while ending the edit, prompting or writing; the
            ' file name built from the cell is what gets logged.
            NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "Unable to save the Device Preset file.  Make sure the file is not Read-only.", "Preset Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try

        ' Returns keyboard focus to the grid after the message boxes.
        selectedDataGridview.Select()
    End Sub

    ''' <summary>
    ''' Loads the current row's preset file, checks it against the hardware with CheckPresetLoadable
    ''' and, only on SUCCESS, pushes it into the device object; every failure ends in a warning box
    ''' rather than an exception. Reassigning the ByVal presetFileContent does not change the
    ''' caller's variable, so afterwards the loaded data lives only in the device object.
    ''' </summary>
    Public Sub RecallPresetData(ByVal presetFileContent As Preset_XML_Class, ByVal deviceForm As DevicePodChildForm, ByVal selectedDataGridview As DataGridView)

        Dim dontApplyDefaultZonesList As Boolean = False
        Dim myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = deviceForm.NimDevice
        Dim UIDeviceData As UI_Device_Entry_Class = deviceForm.DeviceUserData

        Try
            ' The existence test uses the name stored in PresetList, not the cell text, so a slot
            ' whose name has not been stored is reported as having no file.
            If PresetFileAlreadyExists(UIDeviceData, myNIMDeviceData, selectedDataGridview) Then

                ' Load the selected preset file contents
                presetFileContent = presetFileContent.LoadFromXml(Of Preset_XML_Class)(GetPresetDirectory(myNIMDeviceData, UIDeviceData) & GetPresetFileName(selectedDataGridview))

                ' The load path uses the cell text while the check above used the stored name;
                ' they agree once PerformEndOfEditSave has stored the name. A file that cannot be
                ' read or parsed throws into the catch below.
                Dim presetVerifyResult As PresetVerificationType = DevicePresetsUtil.CheckPresetLoadable(presetFileContent, deviceForm)
                ' Only SUCCESS leads to the transfer; any other result leaves the device untouched
                ' and explains why.
                If (presetVerifyResult = PresetVerificationType.SUCCESS) Then
                    ' Transfer selected preset file contents to Device Object
                    presetFileContent.TransferDevToNIM(myNIMDeviceData, dontApplyDefaultZonesList, False)
                Else
                    ' ==========================================================================================================================
                    ' Preset could not be loaded.  Inform the user.
                    Dim presetRecallFailReason As String = ""

                    ' Each known result adds a specific hint; a result with no branch leaves the
                    ' reason blank, so only the general sentence is shown.
                    If (presetVerifyResult = PresetVerificationType.Y2_APP_ENABLE_ERR) Then
                        presetRecallFailReason = "Y2 card is not enabled for Network Manager control." & vbCrLf &
                                            "Check the Network Manager Enable switch setting in " &
                                            "DIP Switch Block SW9 (DIP switch #9)."

                    ElseIf (presetVerifyResult = PresetVerificationType.Y2_MY_ERROR) Then
                        presetRecallFailReason = "The console MY mode setting on the Y2 Card is incompatible with the preset." & vbCrLf &
                                            "Check the MY Mode switch setting in DIP Switch Block SW8 (DIP switch #10)."

                    ElseIf (presetVerifyResult = PresetVerificationType.ASI_MAXTRIX_INCAPABLE) Then
                        presetRecallFailReason = "The selected Preset contains Managed Slot Assignments which are " & vbCrLf &
                                            "not supported on this ASI device. To use this feature, the ASI device " & vbCrLf &
                                            "must be updated to the latest firmware."

                    End If

                    ' General sentence, a blank line, then the specific reason, e.g. the MY mode
                    ' hint for Y2_MY_ERROR.
                    NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "Preset could not be loaded due to current hardware configuration." & vbCrLf & vbCrLf &
                                                    presetRecallFailReason, "Preset Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                End If
                ' ==========================================================================================================================


            Else
                ' ==========================================================================================================================
                ' No Preset file exists, Message the User
                NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "No Device Preset file exists for this entry. Choose a valid Device Preset.", "Preset Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' ==========================================================================================================================
            End If

        Catch ex As Exception
            ' Recomputed here because the exception may come from any step above; ex.Message is
            ' appended directly after the sentence with no separator.
            Dim presetFileStr As String = GetPresetFileName(selectedDataGridview)
            ' Inform user that XML file is invalid
            NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "The Device Preset file could not be loaded.  File error encountered." & ex.Message, "Preset Recall Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Call EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Invalid Preset file: " & presetFileStr)
        End Try

        ' Focus goes back to the grid whether or not the recall worked.
        selectedDataGridview.Select()
    End Sub
    ''' <summary>
    ''' Deletes the selected row's preset file after a Yes/No confirmation that defaults to No, then
    ''' marks the slot empty both in PresetList and in the grid cell. Without a selected row nothing
    ''' happens except refocusing the grid.
    ''' </summary>
    Public Sub ClearPresetFileEntry(ByVal presetFileContent As Preset_XML_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal selectedDataGridview As DataGridView, ByVal UIDeviceData As UI_Device_Entry_Class)
        Dim overwriteStatus As DialogResult
        Dim messageStr As String
        If (selectedDataGridview.SelectedRows.Count > 0) Then

            ' End the edits if any - to save the data if it's currently editing
            If ((selectedDataGridview.CurrentCell IsNot Nothing) AndAlso (selectedDataGridview.CurrentCell.IsInEditMode)) Then
                ' Commits a pending edit so the cell Value is current; the existence check below
                ' still uses the stored name.
                selectedDataGridview.EndEdit()
            End If

            ' verify that the file exists
            If PresetFileAlreadyExists(UIDeviceData, myNIMDeviceData, selectedDataGridview) Then

                ' the preset name already exists -- ask the user if he/she wants to delete it
                messageStr = "Are you sure you want to clear the Device Preset """
                ' The confirmation quotes the name cell of the first selected row.
                messageStr = messageStr & selectedDataGridview.SelectedRows(0).Cells(1).Value.ToString
                messageStr = messageStr & """?  "
                ' Button2 makes No the default so pressing Enter does not clear the preset. When
                ' the file is missing this prompt is skipped, overwriteStatus keeps DialogResult's
                ' default None, and the deletion block below does not run.
                overwriteStatus = NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), messageStr, "Preset Clear", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Else
                ' Warn the user that the file doesn't exist
                NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "There is no Device Preset file to clear", "Preset Clear", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            End If

            ' clear the data
            If (overwriteStatus = Windows.Forms.DialogResult.Yes) Then

                ' delete the physical preset file
                System.IO.File.Delete(GetPresetDirectory(myNIMDeviceData, UIDeviceData) & GetPresetFileName(selectedDataGridview))

                ' remove the preset name in the UI
                UIDeviceData.PresetList(CInt(GetPresetID(selectedDataGridview)) - 1).PresetName = emptyString
                ' The PresetList entry set just above is indexed by the preset number minus one
                ' (row "07" gives entry 6); resetting the cell too keeps grid and PresetList in
                ' step.
                SetPresetName(emptyString, selectedDataGridview)

            End If

        End If

        selectedDataGridview.Select()
    End Sub
    ''' <summary>
    ''' Clears all sixteen slots of one device after a single confirmation that defaults to No. A
    ''' file is deleted only for slots whose stored name is not the empty marker, and each file name
    ''' is rebuilt from the slot number and stored name. Then column 1 of the first four rows in
    ''' each of the four grids is reset, which assumes each grid holds at least four rows, as
    ''' Initialize_DevicePreset_Tables builds them.
    ''' </summary>
    Public Sub ClearAllPresetFileEntries(ByVal presetFileContent As Preset_XML_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal UIDeviceData As UI_Device_Entry_Class, ByVal table01 As DataGridView, ByVal table02 As DataGridView, ByVal table03 As DataGridView, ByVal table04 As DataGridView)

        '''''''''''''''''''''''''''''''''''''''''''
        Dim overwriteStatus As DialogResult
        Dim i As Integer = 0
        Dim k As Integer = 0
        Dim presetFilenameString As String = ""
        Dim messageStr As String

        ' clear the data
        messageStr = "Are you sure you want to clear ALL the Device Presets from the device  " & ControlChars.CrLf
        messageStr = messageStr & myNIMDeviceData.LocationDeviceLabel & "? " & ControlChars.CrLf & ControlChars.CrLf
        messageStr = messageStr & "This cannot be undone." & ControlChars.CrLf

        ' Button2 (No) is the default for this irreversible action; any answer other than Yes
        ' leaves disk and UI unchanged.
        overwriteStatus = NetworkManagerMessageBox.ShowMB(table01.FindForm(), messageStr, "Preset Clear", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If (overwriteStatus = Windows.Forms.DialogResult.Yes) Then

            ' i runs over preset numbers 1 to 16 and i - 1 indexes PresetList; i.ToString("D2")
            ' gives the same two-digit text the grids show, e.g. 5 gives "05", so the name matches
            ' "Preset_05_<name>.nmd" as written by SavePresetDataToXML.
            For i = 1 To 16
                ' Only try to remove the file on disk if a file exists
                If Not (UIDeviceData.PresetList(i - 1).PresetName.ToString() = emptyString) Then
                    'remove the human readable preset file name from disk
                    presetFilenameString = "Preset_" & i.ToString("D2") & "_" & UIDeviceData.PresetList(i - 1).PresetName & ".nmd"
                    ' erase the physical file
                    System.IO.File.Delete(GetPresetDirectory(myNIMDeviceData, UIDeviceData) & presetFilenameString)
                    ' remove the preset label from the UI
                    UIDeviceData.PresetList(i - 1).PresetName = emptyString
                End If

            Next

            ' Rows 0 to 3 of each grid map in order to presets 01–04, 05–08, 09–12 and 13–16, so
            ' these four passes reset every name cell; the number column is left as is.
            For k = 1 To 4
                ' clear the table entries
                table01.Rows(k - 1).Cells(1).Value = emptyString
                table02.Rows(k - 1).Cells(1).Value = emptyString
                table03.Rows(k - 1).Cells(1).Value = emptyString
                table04.Rows(k - 1).Cells(1).Value = emptyString
            Next
        End If
    End Sub
    ''' <summary>
    ''' Commits a name edit on the current row. It decides whether the cell text is a real change,
    ''' turns the empty marker into a default name, then either renames the existing file with
    ''' File.Move or creates a new one, each after a Yes/No prompt. On success the new name is
    ''' stored in PresetList. On No, on a missing project or device folder, or on any exception, the
    ''' stored name is written back into the cell.
    ''' </summary>
    Public Sub PerformEndOfEditSave(ByVal presetFileContent As Preset_XML_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal selectedDataGridview As DataGridView, ByVal UIDeviceData As UI_Device_Entry_Class)

        '''''''''''''''''''''''''''''''''''''''''''
        ' (1) Save As (Create)
        ' (2) Save (Overwrite)
        ' (3) Rename (Rename current preset to a new one)
        '
        ' if a preset with the same name already exists -- ask the user if he/she wants to overwrite it
        ' if a preset with the same name does not exists -- ask the user if he/she wants to save it
        ' if the user does not want to overwrite/save the new preset - reuse the old Preset's name;  otherwise, save it.
        '
        Dim overwriteStatus As DialogResult
        Dim messageStr As String = ""
        Dim presetFilenameString As String
        Dim oldEntry As String
        Dim currentNameTemp As String
        Dim abortEditProcessFlag As Boolean = False

        ' Built from the stored name before the cell is overwritten, so it names the file as it is
        ' on disk now, e.g. "Preset_03_Drums.nmd" while the cell already says "Vocals"; this is
        ' the source for the move.
        presetFilenameString = GetExistingPresetFileName(selectedDataGridview, UIDeviceData)

        ' grab the old name
        oldEntry = UIDeviceData.PresetList(CInt(GetPresetID(selectedDataGridview)) - 1).PresetName

        ' grab the new name
        currentNameTemp = GetPresetName(selectedDataGridview).Trim

        ' The untouched marker trims to "- Empty -", which passes validation and differs from the
        ' stored " - Empty - ", so it falls through and gets a default name such as "Preset 03",
        ' the number being column 0's two-digit text. Exceptions from File.Move or the XML save
        ' are caught below.
        Try

            ' If (the new UI Preset Name is Valid) And (it differs from the Existing Preset Name) Then...
            If (ValidateUIPresetName(currentNameTemp)) AndAlso
               (currentNameTemp <> oldEntry) Then

                'Do Nothing -- let the rest of the code execute

                ' if (preset name is not empty) then...
            ElseIf (currentNameTemp <> emptyString.Trim) Then
                ' reuse the old Preset's name
                SetPresetName(oldEntry, selectedDataGridview)
                ' Blank or invalid text, or text equal to the stored name, is reverted here; Exit
                ' Try jumps past the name bookkeeping below, so PresetList is untouched. A name
                ' with illegal characters arrives here after ValidateUIPresetName has already
                ' warned.
                Exit Try
            End If

            'If (the new UI Preset Name is Blank) Or (Empty) Then...
            If (currentNameTemp.Length = 0) OrElse (currentNameTemp = emptyString.Trim) Then
                ' assign the a default name  (e.g. "Preset 1")
                currentNameTemp = "Preset " & GetPresetID(selectedDataGridview)
            End If

            ' Set the New UI Preset Name For Use As A Suggested File Name
            SetPresetName(selectedDataGridview, currentNameTemp)

            ' If there is already an Existing Preset
            If PresetFileAlreadyExists(UIDeviceData, myNIMDeviceData, selectedDataGridview) Then

                ' the preset name already exists -- ask the user if he/she wants to rename it
                messageStr = "Do you want to rename the Device Preset " & GetPresetID(selectedDataGridview)
                messageStr = messageStr & " as """ & (currentNameTemp) & """?"

                ' The cell already holds the new name, so GetPresetFileName yields the move
                ' target; File.Move throws if that target already exists, which lands in the catch
                ' below and restores the old name. No sets the abort flag.
                overwriteStatus = NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), messageStr, "Preset Rename", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)


                If (overwriteStatus = Windows.Forms.DialogResult.Yes) Then
                    ' Rename the Preset File
                    ' the Device Preset's filename is different then the prefix label found in the UIDeviceData.PresetList.PresetName
                    System.IO.File.Move(GetPresetDirectory(myNIMDeviceData, UIDeviceData) & presetFilenameString, GetPresetDirectory(myNIMDeviceData, UIDeviceData) & GetPresetFileName(selectedDataGridview))

                ElseIf (overwriteStatus = Windows.Forms.DialogResult.No) Then
                    ' Abort the Rename.
                    abortEditProcessFlag = True

                End If

            Else ' No Existing Preset File

                ' Check that the project folder exists
                If (System.IO.Directory.Exists(IxsaBexMDIParent.CurrentProjectDirectory)) Then

                    ' Save the Device Preset 
                    If (System.IO.Directory.Exists(GetPresetDirectory(myNIMDeviceData, UIDeviceData))) Then
                        ' ask the user if he/she wants to save it
                        messageStr = "Do you want to save the Device Preset " & GetPresetID(selectedDataGridview)
                        messageStr = messageStr & " as """ & (currentNameTemp) & """?"
                        ' Only reached when both the project folder and this device's preset
                        ' folder exist; this method never creates either. Yes writes the current
                        ' device settings under the new name in the cell.
                        overwriteStatus = NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), messageStr, "Preset Save", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                        If (overwriteStatus = Windows.Forms.DialogResult.Yes) Then
                            ' Entry validated and OK to save the Preset file
                            SavePresetDataToXML(presetFileContent, myNIMDeviceData, selectedDataGridview, UIDeviceData)

                        ElseIf (overwriteStatus = Windows.Forms.DialogResult.No) Then
                            'the user did not want to save the file.  Clear the entry
                            abortEditProcessFlag = True

                        End If
                    Else
                        'the device is not part of the project.  Clear the entry
                        abortEditProcessFlag = True
                        ' The preset subfolder for this device is missing from the project folder,
                        ' so nothing is written and the name is reverted.
                        NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "This device is not part of the current project. Resave the existing project with the new device(s) first.", "Preset Save Warning", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If

                Else 'No Project Folder (or it can not be accessed)

                    'no project is open.  Clear the entry
                    abortEditProcessFlag = True
                    ' No project folder is reachable, so nothing is written and the name is
                    ' reverted.
                    NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "Device Presets are stored as part of a project. Create a new project or open an existing project first.", "Preset Save Warning", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                End If

            End If

            ' Later existence checks and renames find the file through this stored name; on abort
            ' the cell goes back to the stored name so grid and PresetList agree.
            If Not (abortEditProcessFlag) Then
                ' save the new name
                UIDeviceData.PresetList(CInt(GetPresetID(selectedDataGridview)) - 1).PresetName = currentNameTemp
            Else
                ' reused the old Preset's name
                SetPresetName(oldEntry, selectedDataGridview)
            End If

        Catch ex As Exception
            ' File Offline Message code

            Call EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Preset save failed: " & currentNameTemp)
            ' PresetList stays unchanged and the stored name goes back into the cell; the logged
            ' currentNameTemp may already be the default name rather than what the user typed.
            NetworkManagerMessageBox.ShowMB(selectedDataGridview.FindForm(), "Unable to save the Device Preset file.  Make sure the directory is not Read-only.", "Preset Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ' reused the old Preset's name
            SetPresetName(oldEntry, selectedDataGridview)
        End Try

        ' Focus is pulled back to the grid only while it is still inside the grid's parent, so an
        ' edit committed because focus moved elsewhere does not take focus back.
        If Not selectedDataGridview.Parent Is Nothing AndAlso selectedDataGridview.Parent.ContainsFocus Then
            selectedDataGridview.Select()
        End If

    End Sub
    ''' <summary>
    ''' Copies the device object's current settings into presetFileContent, then writes it to the
    ''' file named from the current row's number and cell text. Callers must put the final name in
    ''' the cell first, because that text becomes the file name.
    ''' </summary>
    Private Sub SavePresetDataToXML(ByVal presetFileContent As Preset_XML_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal selectedDataGridview As DataGridView, ByVal UIDeviceData As UI_Device_Entry_Class)

        Dim dontApplyDefaultZonesList As Boolean = False

        ' convert the data from the NIM (device) to the presetFileContent XML format
        presetFileContent.TransferDevFromNIM(Of Preset_XML_Class)(myNIMDeviceData, dontApplyDefaultZonesList, False)

        ' Save the .nmd Preset file
        presetFileContent.SaveToXML(GetPresetDirectory(myNIMDeviceData, UIDeviceData) & GetPresetFileName(selectedDataGridview))

    End Sub
    ''' <summary>
    ''' Builds "&lt;project&gt;\Device Presets\&lt;PresetPath&gt;\" with a trailing separator, so
    ''' callers only append a file name. It composes the string only; it neither checks nor creates
    ''' the folders.
    ''' </summary>
    Private Function GetPresetDirectory(ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal UIdeviceData As UI_Device_Entry_Class) As String
        Dim preset_Directory As String = ""
        Dim cdLocation As String = ""
        preset_Directory = IxsaBexMDIParent.CurrentProjectDirectory & "\Device Presets\".Replace("\"c, IO.Path.DirectorySeparatorChar)
        cdLocation = UIdeviceData.PresetPath
        preset_Directory = preset_Directory & cdLocation & IO.Path.DirectorySeparatorChar

        Return preset_Directory
    End Function

    ''' <summary>
    ''' Uses the grid as it reads now: row "03" whose cell says "Stage" gives "Preset_03_Stage.nmd".
    ''' Used for writes, loads and rename targets.
    ''' </summary>
    Private Function GetPresetFileName(ByVal selectedDataGridview As DataGridView) As String
        Dim preset_file_name As String = ""

        ' Create the Label for the Device Preset .nmd File -- [ "Preset_" + ## + "_" + [label] + ".nmd"]
        preset_file_name = "Preset_" & GetPresetID(selectedDataGridview) & "_" & GetPresetName(selectedDataGridview) & ".nmd"

        Return preset_file_name
    End Function
    ''' <summary>
    ''' Same pattern but with the name stored in PresetList for the row's preset number, so it names
    ''' the file as last saved; row "03" with stored "Drums" gives "Preset_03_Drums.nmd" even while
    ''' the cell shows another name.
    ''' </summary>
    Private Function GetExistingPresetFileName(ByVal selectedDataGridview As DataGridView, ByVal UIdeviceData As UI_Device_Entry_Class) As String
        Dim preset_file_name As String = ""

        ' Create the Label for the Device Preset .nmd File -- [ "Preset_" + ## + "_" + [label] + ".nmd"]
        preset_file_name = "Preset_" & GetPresetID(selectedDataGridview) & "_" & UIdeviceData.PresetList(CInt(GetPresetID(selectedDataGridview)) - 1).PresetName & ".nmd"

        Return preset_file_name
    End Function

    ''' <summary>
    ''' Returns column 0's text for the current row, e.g. "07"; callers turn it into a PresetList
    ''' index with CInt minus one. With no current row, CurrentRow.Index throws a
    ''' NullReferenceException.
    ''' </summary>
    Private Function GetPresetID(ByVal selectedDataGridview As DataGridView) As String
        Dim presetID_column_index As Integer = 0
        Dim presetIDstring As String = ""
        presetIDstring = selectedDataGridview(presetID_column_index, selectedDataGridview.CurrentRow.Index).Value.ToString()
        Return presetIDstring
    End Function
    ''' <summary>
    ''' Returns the name cell's text for the current row, or an empty string if the cell is Nothing
    ''' or reading it fails; failures are posted through the catch handler instead of thrown, so
    ''' callers always get a string.
    ''' </summary>
    Private Function GetPresetName(ByVal selectedDataGridview As DataGridView) As String
        Dim presetNameString As String = ""

        Try
            ' grab the new name
            Dim dataTemp As Object = selectedDataGridview(presetNameColumnIndex, selectedDataGridview.CurrentRow.Index).Value
            If (dataTemp IsNot Nothing) Then presetNameString = dataTemp.ToString()

        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION,
                                                                                       NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try

        Return presetNameString
    End Function
    ''' <summary>
    ''' Writes a name into the current row's name cell, posting any failure, such as no current row,
    ''' instead of throwing. Passing the grid first selects this overload; the other overload
    ''' silently skips when there is no current row.
    ''' </summary>
    Private Sub SetPresetName(ByVal selectedDataGridview As DataGridView, ByVal name As String)
        Dim currentName As String = name
        Try
            selectedDataGridview(presetNameColumnIndex, selectedDataGridview.CurrentRow.Index).Value = currentName
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False with no message for the exact empty marker or an empty string, and False with
    ''' a warning box when any character is in Path.GetInvalidFileNameChars; otherwise True. Spaces
    ''' and the trimmed marker "- Empty -" pass. Every character is checked against the whole
    ''' invalid set without stopping early, and one match is enough.
    ''' </summary>
    Private Function ValidateUIPresetName(ByVal presetName As String) As Boolean
        ' verify that the preset name does not have illegal characters [through the UI]

        Dim validateStatus As Boolean = True
        Dim c_string As Char
        Dim c_fileString As Char
        Dim illegalFlag As Boolean = False

        If ((presetName = emptyString) Or (presetName = "")) Then
            validateStatus = False
        Else
            ' Any characters that cannot be used in file names.
            ' These can also be determined using the Path.GetInvalidFileNameChars method.
            ' <, >, :, ", /, \, |, ?, *
            For Each c_string In (presetName)
                For Each c_fileString In System.IO.Path.GetInvalidFileNameChars()
                    If (c_string = c_fileString) Then

                        illegalFlag = True
                    End If
                Next c_fileString
            Next c_string

            If illegalFlag = True Then
                validateStatus = False
                ' The warning is owned by the MDI parent form, not by the grid's form.
                NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent, "Please enter a valid Device Preset file name. Invalid character found in file name!", "Preset Save Status", NMMessageBoxButtons.OK, NMMessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If

        Return validateStatus
    End Function

    ''' <summary>
    ''' Does nothing when the grid has no current row, so a restore on an unselected grid is
    ''' silently skipped.
    ''' </summary>
    Private Sub SetPresetName(ByVal presetName As String, ByVal selectedDataGridview As DataGridView)
        If selectedDataGridview.CurrentRow IsNot Nothing Then
            selectedDataGridview(presetNameColumnIndex, selectedDataGridview.CurrentRow.Index).Value = presetName
        End If
    End Sub

    ''' <summary>
    ''' Checks disk for the file named from the stored PresetList name, not the cell text, so it
    ''' answers whether the slot's last saved file is still there, e.g. "&lt;project&gt;\Device
    ''' Presets\&lt;PresetPath&gt;\Preset_03_Drums.nmd".
    ''' </summary>
    Private Function PresetFileAlreadyExists(ByVal UIdeviceData As UI_Device_Entry_Class, ByVal myNIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal selectedDataGridview As DataGridView) As Boolean
        Dim presetFileExists As Boolean = False
        Dim presetFileBasename As String = ""

        presetFileBasename = GetExistingPresetFileName(selectedDataGridview, UIdeviceData)

        If (System.IO.File.Exists(GetPresetDirectory(myNIMDeviceData, UIdeviceData) & presetFileBasename)) Then
            presetFileExists = True
        Else
            presetFileExists = False
        End If

        Return presetFileExists
    End Function

    ' --------------------------------------------------------------------
    ' ****************************************************************************
    ' Routine: EnableOrDisableSaveClearRecallButtons()
    '
    ' Description: Enables or disables the Device Preset SAVE, CLEAR, and RECALL buttons based on conditions
    '
    ' ****************************************************************************
    Public Sub EnableOrDisableSaveClearRecallButtons(ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice,
                                                     ByVal devicePresetList As List(Of PresetListClass),
                                                     ByVal selectedDataGridView As DataGridView,
                                                     ByVal SaveButton As Button,
                                                     ByVal ClearButton As Button,
                                                     ByVal RecallButton As Button)
        ' Three outcomes: with no selected row or a device that is not configurable all three
        ' buttons are disabled; a used slot enables all three; an unused slot enables only Save.
        ' "Used" is judged from the stored PresetList name alone, without looking at disk.
        Try

            ' if a row is selected 
            If (selectedDataGridView.SelectedRows.Count > 0) Then
                Dim savedPresetFileExists As Boolean = False    ' does the selected Device Preset file exist on the disk?
                Dim canBeSaved As Boolean = False               ' can the selected Device Preset entry be saved?

                ' if (the device Preset section can be configured) Then...
                If (DeviceCapabilitiesUtil.DeviceCapabilitiesUtil_isDeviceConfigurable(NIMDeviceData)) Then

                    Dim presetID_column_index As Integer = 1
                    ' Column 0, the two-digit preset number, is what gets read below; e.g. "10"
                    ' gives PresetList index 9.
                    Dim presetNameIndex As Integer = 0
                    Dim presetFileUserID As Integer = 0
                    Dim selectedDataGridViewRowIndex As Integer

                    ' Get the 1st row selected
                    selectedDataGridViewRowIndex = selectedDataGridView.SelectedRows(0).Index

                    ' grab the contents of the selected dataviewgrid presetID position
                    presetFileUserID = CInt(selectedDataGridView(presetNameIndex, selectedDataGridViewRowIndex).Value) - 1

                    ' if the selected preset is not "empty" or "blank" -- then enable the SAVE/CLEAR/RECALL buttons
                    If (devicePresetList(presetFileUserID).PresetName.ToString() <> emptyString) Then
                        savedPresetFileExists = True
                    Else
                        canBeSaved = True
                    End If
                End If

                ' if cannot saved existing Preset nmd file --  then disable the CLEAR and RECALL buttons
                If (savedPresetFileExists = False) Then
                    ' canBeSaved is still False when the device is not configurable, so Save is
                    ' disabled as well.
                    SaveButton.Enabled = canBeSaved
                    ClearButton.Enabled = False
                    RecallButton.Enabled = False
                Else
                    ' otherwise this is a valid preset -- enable the SAVE/CLEAR/RECALL buttons
                    SaveButton.Enabled = True
                    ClearButton.Enabled = True
                    RecallButton.Enabled = True
                End If

                ' if no rows are selected, then disable the SAVE/CLEAR/RECALL buttons
            Else
                SaveButton.Enabled = False
                ClearButton.Enabled = False
                RecallButton.Enabled = False
            End If

        Catch ex As Exception
            ' Any error, e.g. a preset number outside devicePresetList, is posted and leaves the
            ' buttons as they were.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try

    End Sub

#Region "DevicePodChildForm"



    ' ****************************************************************************
    ' Routine: UpdateAppearance_DevicePreset_Table()
    '
    ' Description: This method changes the appearance of the device Preset datagrid 
    '              (active or inactive). Since this datagrid gets disabled after 
    '              files are loadeded, this makes it easier to see which ones are 
    '              generating hardware commands and which ones are not.
    ' ****************************************************************************
    Friend Sub UpdateAppearance_DevicePreset_Table(ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal table As DataGridView)
        ' Styling follows the grid's own Enabled state, so it has to run after Enabled changes.
        ' Selected cells get the same text colour as unselected ones, so selection keeps the
        ' greyed look of a disabled grid.
        Dim state As Boolean = table.Enabled

        With (table)
            ' ---------------------------------------------------------------------------------------
            With (.DefaultCellStyle)
                If (state = True) Then  ' If the DataGridView is active (enabled)...

                    .Font = IxsaBexConstants.deviceAudioDataGridEnabledFont
                    .ForeColor = Color.Black
                    .SelectionForeColor = Color.Black
                Else
                    .Font = IxsaBexConstants.deviceAudioDataGridDisabledFont
                    .ForeColor = Color.Gray
                    .SelectionForeColor = Color.Gray
                End If
            End With
            ' ---------------------------------------------------------------------------------------
            .BorderStyle = BorderStyle.None

        End With

    End Sub

    ' ****************************************************************************
    ' Routine: Initialize_DevicePreset_Tables()
    '
    ' Description: This method populates the device preset datagrid. 
    '              These tables contain the Preset names.
    ' ****************************************************************************
    Friend Sub Initialize_DevicePreset_Tables(ByVal NIMDeviceData As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice, ByVal table01 As DataGridView, ByVal table02 As DataGridView, ByVal table03 As DataGridView, ByVal table04 As DataGridView, ByVal devicePresetList As List(Of PresetListClass))

        ' index is shared by all four grids and never reset, so it runs from 0 to 15: table01
        ' shows presets 01–04, table02 05–08, table03 09–12 and table04 13–16. devicePresetList
        ' therefore needs at least sixteen entries.
        Dim index As Integer = 0
        ' Appearance is set before filling, from the grid's current Enabled state.
        UpdateAppearance_DevicePreset_Table(NIMDeviceData, table01)

        Dim ValueX As Integer

        ' -------------------------------------------------------------------------------------
        ' fill out the table01's rows
        ' -------------------------------------------------------------------------------------
        With (table01) ' Indexed for [table] --> Preset Pud Table 01

            ' clear all the rows  
            .Rows.Clear()

            ' The rows were cleared just above, so repeated calls rebuild the grid instead of
            ' appending to it.
            For ValueX = 1 To 4 ' ValueX is the "ROW" Index

                ' Create a new "ROW"
                Dim dataRow As DataGridViewRow
                dataRow = New DataGridViewRow

                ' create the correct number of "CELLS"  (e.g. "Preset #" , "Preset Label")
                dataRow.CreateCells(table01)

                ' The number cell holds the preset number as two digits (index 0 gives "01");
                ' GetPresetID and every preset file name rely on this exact text.
                dataRow.Cells(0).Value = (index + 1).ToString("D2")
                dataRow.Cells(1).Value = devicePresetList(index).PresetName

                .Rows.Add(dataRow)
                ' dataRow.Cells(0) --> Row Preset # ==> col01
                ' dataRow.Cells(1) --> Preset Name  ==> col02

                dataRow.Cells(0).ReadOnly = True
                ' Only the name column is editable; the number column is locked because it feeds
                ' GetPresetID.
                dataRow.Cells(1).ReadOnly = False

                index = index + 1

            Next ValueX

            ' No row starts selected, so EnableOrDisableSaveClearRecallButtons keeps the buttons
            ' disabled until the user picks one.
            .ClearSelection()

        End With

        ' P01 Group
        ' -------------------------------------------------------------------------------------
        ' fill out the table02's rows
        '-------------------------------------------------------------------------------------
        UpdateAppearance_DevicePreset_Table(NIMDeviceData, table02)

        Dim ValueY As Integer

        With (table02) ' Indexed for [table] --> Preset Pud Table 02

            ' clear all the rows  
            .Rows.Clear()

            ' Continues from index 4, so this grid shows presets 05–08.
            For ValueY = 1 To 4 ' ValueY is the "ROW" Index

                ' Create a new "ROW"
                Dim dataRow As DataGridViewRow
                dataRow = New DataGridViewRow

                ' create the correct number of "CELLS"  (e.g. "Preset #" , "Preset Label")
                dataRow.CreateCells(table02)

                dataRow.Cells(0).Value = (index + 1).ToString("D2")
                dataRow.Cells(1).Value = devicePresetList(index).PresetName

                .Rows.Add(dataRow)
                ' dataRow.Cells(0) --> Row Preset #   --> col01
                ' dataRow.Cells(1) --> Preset Name --> col02

                dataRow.Cells(0).ReadOnly = True
                dataRow.Cells(1).ReadOnly = False

                index = index + 1

            Next ValueY

            .ClearSelection()
        End With

        ' P02 Group
        ' -------------------------------------------------------------------------------------
        ' fill out the table03's rows
        '-------------------------------------------------------------------------------------
        UpdateAppearance_DevicePreset_Table(NIMDeviceData, table03)

        Dim ValueZ As Integer

        ' -------------------------------------------------------------------------------------
        ' fill out the table03's rows
        ' -------------------------------------------------------------------------------------
        With (table03) ' Indexed for [table] --> Preset Pud Table 03

            ' clear all the rows  
            .Rows.Clear()

            ' Continues from index 8, so this grid shows presets 09–12.
            For ValueZ = 1 To 4 ' ValueZ is the "ROW" Index

                ' Create a new "ROW"
                Dim dataRow As DataGridViewRow
                dataRow = New DataGridViewRow

                ' create the correct number of "CELLS"  (e.g. "Preset #" , "Preset Label")
                dataRow.CreateCells(table03)

                ' assign values from the Datagrid to this row's cell values
                dataRow.Cells(0).Value = (index + 1).ToString("D2")
                dataRow.Cells(1).Value = devicePresetList(index).PresetName


                .Rows.Add(dataRow)
                ' dataRow.Cells(0) --> Row Preset #     --> col01
                ' dataRow.Cells(1) --> Preset Name   --> col02

                dataRow.Cells(0).ReadOnly = True
                dataRow.Cells(1).ReadOnly = False

                index = index + 1
            Next ValueZ

            .ClearSelection()
        End With

        ' P03 Group
        ' -------------------------------------------------------------------------------------
        ' fill out the table04's rows
        '-------------------------------------------------------------------------------------
        UpdateAppearance_DevicePreset_Table(NIMDeviceData, table04)

        Dim ValueW As Integer

        ' -------------------------------------------------------------------------------------
        ' fill out the table04's rows
        ' -------------------------------------------------------------------------------------
        With (table04) ' Indexed for [table] --> Preset Pud Table 04

            ' clear all the rows  
            .Rows.Clear()

            ' Continues from index 12, so this grid shows presets 13–16 and index ends at 16.
            For ValueW = 1 To 4 ' ValueW is the "ROW" Index

                ' Create a new "ROW"
                Dim dataRow As DataGridViewRow
                dataRow = New DataGridViewRow

                ' create the correct number of "CELLS"  (e.g. "Preset #" , "Preset Label")
                dataRow.CreateCells(table04)

                ' assign values from the Datagrid to this row's cell values
                dataRow.Cells(0).Value = (index + 1).ToString("D2")
                dataRow.Cells(1).Value = devicePresetList(index).PresetName

                .Rows.Add(dataRow)
                ' dataRow.Cells(0) --> Row Preset #   --> col01
                ' dataRow.Cells(1) --> Preset Name --> col02

                dataRow.Cells(0).ReadOnly = True
                dataRow.Cells(1).ReadOnly = False

                index = index + 1

            Next ValueW

            .ClearSelection()
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Result of CheckPresetLoadable; RecallPresetData maps each value other than SUCCESS to a hint
    ''' for the user.
    ''' </summary>
    Friend Enum PresetVerificationType As Integer
        SUCCESS = 0
        Y2_APP_ENABLE_ERR = 1
        Y2_MY_ERROR = 2
        ASI_MAXTRIX_INCAPABLE = 3
    End Enum

    ''' <summary>
    ''' Returns SUCCESS unless a rule fails. A Y2 or Y2v2 preset needs its MY 16-channel flag to
    ''' equal the device's current flag. An ASI preset is checked only when the interface runs in
    ''' Live mode: one with AudioOutBaseSlotTag 254 fails when the device firmware revision reads
    ''' as a number below 4.42. Each preset has one type tag, so at most one rule applies.
    ''' </summary>
    Friend Function CheckPresetLoadable(ByVal presetFileContent As Preset_XML_Class, ByVal deviceForm As DevicePodChildForm) As PresetVerificationType
        Dim nmi As Pro64AnetNim.DataInterface.NetworkManager.NetworkManagerInterface = deviceForm.NimNMI
        Dim device As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = deviceForm.NimDevice

        Dim verificationResult As PresetVerificationType = PresetVerificationType.SUCCESS

        '''''''''''''''''''''''''''''''''''''''
        ' Y2 devices can only load presets if
        ' the following conditions match the
        ' current hardware state:
        '
        ' 1) For Preset Y2 MY 16 Ch Only Mode
        If ((presetFileContent.TypeIdTag = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) OrElse (presetFileContent.TypeIdTag = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
            ' A mismatch in either direction fails, whether the preset or the device has the flag
            ' set.
            If (presetFileContent.Y2My16ModeFlagTag <> device.Y2My16ModeFlag) Then
                verificationResult = PresetVerificationType.Y2_MY_ERROR
            End If
        End If

        '''''''''''''''''''''''''''''''''''''''
        ' ASI Managed Slot Assignments are
        ' only allowed on specific firmware
        ' revisions.  ASI devices must be able
        ' to load a preset with manage slot
        ' assignments for Y2
        '
        ' If preset has maanged slots, and current device does not support it -- Error
        If ((presetFileContent.TypeIdTag = DeviceTypeId.DEVICE_TYPE_ASI_0) AndAlso (nmi.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE)) Then
            ' The revision is compared as a number, whatever the current culture.
            If ((presetFileContent.AudioOutBaseSlotTag = 254) AndAlso (device.AppFirmwareRevFloat < 4.42F)) Then
                verificationResult = PresetVerificationType.ASI_MAXTRIX_INCAPABLE
            End If
        End If

        Return verificationResult
    End Function

End Module
