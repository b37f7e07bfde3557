Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO


''' Project_XML_Class
'''
''' <summary>File_IO class to handle project settings</summary>
Public Class Project_XML_Class

    ''' <summary>
    ''' Name of the per-project preset folder. VerifyPresets, CreateNewProj and
    ''' CopyScenesPresets all join it to the project folder, so
    ''' renaming it changes where every one of them looks.
    ''' </summary>
    Friend Const DIRECTORY_NAME_DEVICE_PRESETS As String = "Device Presets"

    Private mFileFormatIDTag As String
    ''' <summary>
    ''' File format version ID of this project. The constructor sets it to the current library
    ''' format ID as text, so a freshly created object carries the current format.
    ''' </summary>
    Public Property FileFormatIDTag() As String
        Get
            Return mFileFormatIDTag
        End Get
        Set(ByVal value As String)
            mFileFormatIDTag = value
        End Set
    End Property

    Private mSortPropertyNameTag As String
    Public Property SortPropertyNameTag() As String
        Get
            Return mSortPropertyNameTag
        End Get
        Set(ByVal value As String)
            mSortPropertyNameTag = value
        End Set
    End Property

    Private mSortDirectionTag As ListSortDirection
    Public Property SortDirectionTag() As ListSortDirection
        Get
            Return mSortDirectionTag
        End Get
        Set(ByVal value As ListSortDirection)
            mSortDirectionTag = value
        End Set
    End Property

    ' Flag to indicate whether to open Audio Slot Manager in Overview mode at Project Open
    Private mAudioSlotMgrOverviewFlagTag As Boolean
    Public Property AudioSlotMgrOverviewFlagTag() As Boolean
        Get
            Return mAudioSlotMgrOverviewFlagTag
        End Get
        Set(ByVal value As Boolean)
            mAudioSlotMgrOverviewFlagTag = value
        End Set
    End Property

    ' This is added to write new scene state into file save
    ' We still need to save the old data for backward compatibility

    Private mSceneZeroTag As New Scene_XML_Class
    ''' <summary>
    ''' Scene state that the project saves. TransferProjectFromNIM, TransferProjectToNIM,
    ''' ValidateProj, VerifyForms and Compare all work through its SceneToNimMap and
    ''' SceneDevices. SceneToNimMap is indexed by the device's position in
    ''' FileIOUtil.myNim.DeviceList and yields an index into SceneDevices.
    ''' </summary>
    Public Property SceneZeroTag() As Scene_XML_Class
        Get
            Return mSceneZeroTag
        End Get
        Set(ByVal value As Scene_XML_Class)
            mSceneZeroTag = value
        End Set
    End Property

    ' Sort variables used to restore Scene Manager User Interface current sort property
    Private mSceneSortPropertyNameTag As String
    ''' <summary>
    ''' Scene Manager sort column and direction kept with the project. Nothing in this class
    ''' reads or writes them apart from these accessors.
    ''' </summary>
    Public Property SceneSortPropertyNameTag() As String
        Get
            Return mSceneSortPropertyNameTag
        End Get
        Set(ByVal value As String)
            mSceneSortPropertyNameTag = value
        End Set
    End Property

    Private mSceneSortDirectionTag As ListSortDirection
    Public Property SceneSortDirectionTag() As ListSortDirection
        Get
            Return mSceneSortDirectionTag
        End Get
        Set(ByVal value As ListSortDirection)
            mSceneSortDirectionTag = value
        End Set
    End Property

    Private mFormInFocusIdxTag As Integer
    ''' <summary>
    ''' Index into NetworkManagerForms of the window that held focus when the layout was
    ''' captured. TransferProjectFromNIM writes it only when a form reports ContainsFocus. If no
    ''' form has focus, the earlier value stays, even when it now points past the end of the
    ''' list.
    ''' </summary>
    Public Property FormInFocusIdxTag() As Integer
        Get
            Return mFormInFocusIdxTag
        End Get
        Set(ByVal value As Integer)
            mFormInFocusIdxTag = value
        End Set
    End Property

    Private mNetworkManagerForms As New List(Of NetworkManagerFormClass)
    ''' <summary>
    ''' One entry per MDI child window, in the order of the MdiChildren array at capture time.
    ''' TransferProjectFromNIM relies on this: it adds an entry and then fills it by the same
    ''' loop index. VerifyForms later marks each entry valid or invalid against the live device
    ''' list.
    ''' </summary>
    Public Property NetworkManagerForms() As List(Of NetworkManagerFormClass)
        Get
            Return mNetworkManagerForms
        End Get
        Set(ByVal value As List(Of NetworkManagerFormClass))
            mNetworkManagerForms = value
        End Set
    End Property

    Private mNetworkOverviewFilterStatus As New NetworkOverviewFilterStatusClass
    ''' <summary>
    ''' Saved overview filter flags. TransferFiltersToFileIO copies into this instance field by
    ''' field rather than replacing it. FilterCompare checks a live filter set against it.
    ''' </summary>
    Public Property NetworkOverviewFilterStatusTag() As NetworkOverviewFilterStatusClass
        Get
            Return mNetworkOverviewFilterStatus
        End Get
        Set(ByVal value As NetworkOverviewFilterStatusClass)
            mNetworkOverviewFilterStatus = value
        End Set
    End Property

    Private mProject_Scene_List As New List(Of Scene_List_Entry_Class)
    ''' <summary>
    ''' Scene list saved with the project. ClearProject empties it, and Compare passes this
    ''' object to Scene_List_Class.Compare, which reads it from there.
    ''' </summary>
    Public Property Project_Scene_List() As List(Of Scene_List_Entry_Class)
        Get
            Return mProject_Scene_List
        End Get
        Set(ByVal value As List(Of Scene_List_Entry_Class))
        End Set
    End Property

    ''' <summary>
    ''' Stamps a new project with the current file format ID. Every other member starts at its
    ''' field initialiser: empty lists, a new Scene_XML_Class and a new filter object.
    ''' </summary>
    Public Sub New()
        FileFormatIDTag = FileFormatVersion.GetCurrentDLLFileFormatVersionID().ToString
    End Sub

    ''' <summary>
    ''' Resets the scene and empties the window list and the scene list. Sort tags, filter
    ''' flags, the focus index and the file format ID keep their current values.
    ''' </summary>
    Public Sub ClearProject()
        SceneZeroTag.ClearScene()
        NetworkManagerForms.Clear()
        Project_Scene_List.Clear()
    End Sub

    ''' <summary>
    ''' Captures the current state into this object. First the scene data is pulled from the
    ''' network through SceneZeroTag, then the window list is rebuilt from the given MDI
    ''' children, recording name, type, window state, normal bounds and location. Each entry
    ''' starts as valid with no device index; VerifyForms fills those two fields later.
    ''' </summary>
    Public Sub TransferProjectFromNIM(Of T)(ByVal MdiChildren As Form())
        Dim dataonly As Boolean = True
        SceneZeroTag.TransferSceneFromNIM(Of Scene_XML_Class)(dataonly)


        ' The list is emptied first so that entry idx is always the entry for
        ' MdiChildren(idx). The loop below indexes NetworkManagerForms(idx) right after Add,
        ' and that only holds if the list started empty.
        NetworkManagerForms.Clear()


        ' An empty MdiChildren array leaves NetworkManagerForms empty and FormInFocusIdxTag
        ' unchanged.
        Dim formcount As Integer = MdiChildren.Length
        For idx As Integer = 0 To formcount - 1

            ' Add the next form to the list of NetworkManagerForms
            NetworkManagerForms.Add(New NetworkManagerFormClass)

            ' Get the MDI Child Form
            Dim form As Form = MdiChildren(idx)

            ' For the new device detail form name is the unique ID
            ' Check for non detail forms and set flag accordingly
            If Not (form.Name = "SceneManagerChildForm" OrElse _
                form.Name = "NetworkOverview1ChildForm" OrElse _
                form.Name = "EventLogChildForm" OrElse _
                form.Name = "SystemSettingsChildForm" OrElse _
                form.Name = "VDCPodChildForm" OrElse _
                form.Name = "AudioSlotManagerPodChildForm" OrElse _
                form.Name = "FirmwareUpdateChildForm") Then

                ' Device detail form - flag is set below.

            Else

                ' Windows with one of the fixed names above are general windows, not device
                ' detail windows. The GoTo jumps past the True assignment so this False is
                ' kept.
                NetworkManagerForms(idx).devDetailFormFlagTag = False
                GoTo skipdev
            End If
            ' Every form name not in the fixed list counts as a device detail window.
            ' VerifyForms expects such a name to begin with the device's UniqueId text, and
            ' checks it on that basis.
            NetworkManagerForms(idx).devDetailFormFlagTag = True


' Both branches meet here, and the steps below run for every window.
skipdev:
            ' Save the form name
            NetworkManagerForms(idx).formNameTag = form.Name

            ' Save the form type name
            NetworkManagerForms(idx).formTypeTag = form.GetType.ToString

            ' Save the form state
            NetworkManagerForms(idx).stateTag = form.WindowState

            ' Save the form screen position
            If form.WindowState = FormWindowState.Normal Then

                ' The form is flagged as normal - get the current form top and left.
                NetworkManagerForms(idx).topNormalizedTag = form.Top
                ' For a Normal window, the live bounds are its normal bounds. Bottom and right
                ' are stored as well, while FormCompare later checks only top and left.
                NetworkManagerForms(idx).bottomNormalizedTag = form.Bottom
                NetworkManagerForms(idx).leftNormalizedTag = form.Left
                NetworkManagerForms(idx).rightNormalizedTag = form.Right

            Else

                ' The form is some state other than normal - get the associated saved normal 
                '   top and left.
                NetworkManagerForms(idx).topNormalizedTag = form.RestoreBounds.Top
                ' A minimized or maximized window reports its restore rectangle here. This way
                ' the stored bounds describe the window's normal size whatever state it was in
                ' at save time.
                NetworkManagerForms(idx).bottomNormalizedTag = form.RestoreBounds.Bottom
                NetworkManagerForms(idx).leftNormalizedTag = form.RestoreBounds.Left
                NetworkManagerForms(idx).rightNormalizedTag = form.RestoreBounds.Right

            End If


            ' Location is read in every window state, so for a maximized or minimized window
            ' this can differ from the normal bounds stored above.
            NetworkManagerForms(idx).formPosTag = form.Location



            ' Default the form to valid
            NetworkManagerForms(idx).validTag = True

            ' Default the device detail form NIM index to Not Assigned
            NetworkManagerForms(idx).devDetailNimIdxTag = -1

            ' Flag the in focus form
            If form.ContainsFocus = True Then
                ' If more than one form reports ContainsFocus, the last one in the array wins.
                FormInFocusIdxTag = idx
            End If

        Next idx
    End Sub

    ''' <summary>
    ''' Only the scene data is pushed back to the network. The window list, sort tags and
    ''' filters are not applied by this method.
    ''' </summary>
    Public Sub TransferProjectToNIM()
        Dim dataonly As Boolean = True
        SceneZeroTag.TransferSceneToNIM(dataonly)
    End Sub

    Public Sub SaveToXML(ByVal filepath As String)
        ' Serialises this whole object, every public property included, through
        ' XMLUtil_SaveToXML at the given path.
        XMLUtil_SaveToXML(Me, filepath)
    End Sub


    Public Function LoadFromXml(Of T)(ByVal filePath As String) As T
        ' Returns the object that XMLUtil_LoadFromXML builds from the file. This instance is
        ' not changed, so the caller must use the returned value.
        Return XMLUtil_LoadFromXML(Of T)(filePath)
    End Function

    ''' <summary>
    ''' Runs three checks in a chain: scene validation, control master, then clock master. Each
    ''' later check runs only while the integer value of the status is still below 10. The first
    ''' check that fails sets the status that is returned, and no later check can overwrite it.
    ''' </summary>
    Public Function ValidateProj(Of T)() As ValidationStsType

        ' Create the return status variable and initialize to error
        Dim validsts As ValidationStsType = ValidationStsType.VALIDATION_ERROR

        Dim dataonly As Boolean = True
        ' The scene's own validation result replaces the VALIDATION_ERROR start value, so a
        ' scene that validates hands the chain a status below 10.
        validsts = SceneZeroTag.ValidateScene(dataonly)

        ' Do the checks only if the scene data is good.
        If CInt(validsts) < 10 Then

            '   - The NIM CM and Scene CM are the same.

            Dim cmidx As Integer = FileIOUtil.myNim.DeviceList.IndexOf(FileIOUtil.myNim.ControlMasterDev)

            ' The network's control master is located by its position in DeviceList.
            ' SceneToNimMap turns that position into the matching scene device index.
            Dim scenecmidx As Integer = SceneZeroTag.SceneToNimMap(cmidx).SceneDevIndex

            ' The scene device found this way must itself carry the control master flag. If it
            ' does not, the saved scene has a different control master from the live network.
            If Not (SceneZeroTag.SceneDevices(scenecmidx).CtrlMasterFlagTag) Then
                validsts = ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_DIFFERS
            End If

        End If

        ' Do the checks only if the CM checks out.
        If CInt(validsts) < 10 Then
            '   - The NIM clock master and scene clock master are the same.

            Dim cmidx As Integer = FileIOUtil.myNim.DeviceList.IndexOf(FileIOUtil.myNim.ClockMasterDev)
            ' Same lookup as for the control master, this time starting from the network's
            ' ClockMasterDev.
            Dim scenecmidx As Integer = SceneZeroTag.SceneToNimMap(cmidx).SceneDevIndex

            ' Reached only when the earlier checks left the status below 10. A mismatch here
            ' yields the clock master status.
            If Not (SceneZeroTag.SceneDevices(scenecmidx).ClkMasterFlagTag) Then
                validsts = ValidationStsType.VALIDATION_ERROR_CLOCK_MASTER_DIFFERS
            End If

        End If


        ' When every check passes, this is the status that ValidateScene returned.
        Return validsts
    End Function

    ' Verify that presets collection agrees with preset directory content
    Public Function VerifyPresets(ByVal devTbl As UI_Device_Class, _
                                  ByVal projPath As String) As ValidationStsType

        ' Return sts
        Dim valid As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS

        ' Checks every network device's preset folder and its 16 preset slots against the
        ' files on disk. Slot names in the device entry are changed to match the files found,
        ' and a status is returned. Results carry over between devices: each device can
        ' overwrite valid, so the warning returned is the one set last.
        Dim presetdir As DirectoryInfo

        Dim presetcount As Integer
        Dim dirExists As Boolean = False
        ' The device list is read from FileIOUtil.myNim, not from the devTbl argument. With no
        ' devices, the method returns VALIDATION_SUCCESS without touching the disk.
        Dim devcount As Integer = FileIOUtil.myNim.DeviceList.Count

        If devcount > 0 Then

            ' One Try covers all devices. The first exception stops checking of any remaining
            ' devices and turns the result into VALIDATION_ERROR, replacing any warning
            ' already set.
            Try
                For idx = 0 To devcount - 1
                    '     See if the device presets directory exists
                    '     If it exists, create the directory info object and proceed

                    Dim nimdev As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = FileIOUtil.myNim.DeviceList.Item(idx)
                    ' Preset names and the folder name are kept in the device's UserData,
                    ' which must be a UI_Device_Entry_Class.
                    Dim presetEntry As UI_Device_Entry_Class = nimdev.UserData
                    Dim nimdevtypestring As String = nimdev.TypeDescription
                    Dim uniqueidxstring As String = presetEntry.UniqueIndex.ToString

                    If presetEntry.PresetPath = "" Then
                        ' A device with no stored folder name is given one of the form
                        ' TypeDescription_AppID_UniqueIndex, the same pattern CreateNewProj
                        ' uses. For example, AppID 4 and UniqueIndex 2 give TypeDescription &
                        ' "_4_2". The name is written back into the device entry, so it
                        ' persists after this call.
                        presetEntry.PresetPath = nimdevtypestring & "_" & presetEntry.AppID.ToString & "_" & uniqueidxstring
                    End If


                    Dim project_presets_directory As String = Path.Combine(projPath, DIRECTORY_NAME_DEVICE_PRESETS)
                    Dim presetpath As String = Path.Combine(project_presets_directory, presetEntry.PresetPath)

                    ' Reset for each device so that one device's found folder does not count
                    ' for the next.
                    dirExists = False

                    If Directory.Exists(presetpath) Then
                        dirExists = True

                    Else

                        ' When the named folder is absent, the entries of the Device Presets
                        ' folder are scanned for one whose name starts with the type and ends
                        ' with "_" and the unique index. DirectoryInfo.GetDirectories throws if the
                        ' Device Presets folder itself is absent, which lands in the Catch
                        ' below.
                        presetdir = New DirectoryInfo(project_presets_directory)

                        Dim files() As DirectoryInfo = presetdir.GetDirectories

                        For Each singlefile In files
                            If singlefile.Name.StartsWith(nimdevtypestring & "_") And _
                                 singlefile.Name.EndsWith("_" & uniqueidxstring) Then
                                dirExists = True
                                presetpath = singlefile.FullName
                                Exit For
                            End If
                        Next

                    End If

                    ' With no matching folder, the device's slots are left untouched and only
                    ' the folder warning is set; the loop then goes on to the next device.
                    If dirExists Then

                        ' Directory for the device exists (or maps uniquely) in the project Device Presets directory
                        Dim presetdetailsdir As New DirectoryInfo(presetpath)

                        ' Get the file details for all files in the device presets directory
                        Dim filelist() As FileInfo = presetdetailsdir.GetFiles


                        ' Slot counter for this device. Slots 0 to 15 map to file numbers 01
                        ' to 16.
                        presetcount = 0

                        Dim presetStr As String
                        Dim namestring As String
                        ' Check the presets for the device against the files in the path found
                        Do

                            ' Get the name string for the present entry of the preset
                            namestring = (presetcount + 1).ToString

                            ' File numbers are two digits: slot 0 gives "01", slot 8 gives
                            ' "09", and slot 9 gives "10" with no padding.
                            If presetcount < 9 Then
                                namestring = "0" & namestring
                            End If

                            Dim presetdevId As Integer
                            Dim presetIdStart As Integer

                            ' Get the preset name string for this preset entry of the device in the NIM device entry
                            presetStr = presetEntry.PresetList(presetcount).PresetName

                            ' " - Empty - " is the marker for an unused slot. A slot holding
                            ' any other text must have a matching preset file.
                            If presetStr <> " - Empty - " Then

                                ' The preset is named - its preset file should exist
                                presetStr = "Preset_" & namestring & "_" & presetStr & ".nmd"

                                ' The expected file is Preset_<nn>_<name>.nmd. For example,
                                ' slot 2 named "Main" must be Preset_03_Main.nmd inside the
                                ' device folder.
                                If Not File.Exists(Path.Combine(presetpath, presetStr)) Then

                                    ' The slot is first cleared to the empty marker. If a file
                                    ' with the same slot number but a different name exists,
                                    ' the loop below replaces the marker with the name taken
                                    ' from that file.
                                    presetEntry.PresetList(presetcount).PresetName = " - Empty - "

                                    For Each singlefile In filelist
                                        If singlefile.Name.StartsWith("Preset_" & namestring & "_") Then

                                            ' Trace for "Preset_03_Main.nmd": the first "_" at
                                            ' or after position 7 is at 9, so the name starts at
                                            ' 10. Length 18 minus 4 gives the end at 14, and
                                            ' Substring(10, 4) is "Main". A name that itself
                                            ' contains "_" is still read whole, because only the
                                            ' first "_" after the number is used.
                                            presetIdStart = singlefile.Name.IndexOf("_", 7) + 1         'Search for the second "_" starting at the 7th index (from the
                                            presetdevId = singlefile.Name.Length - 4                    'beginning of the file name).  Add 1 to the value returned 
                                            ' because we want the index to be the location after the "_",
                                            'and not the location of the "_" itself.

                                            Dim presetnamestring As String = singlefile.Name.Substring(presetIdStart, presetdevId - presetIdStart)

                                            ' Preset collection name changed to file name.
                                            presetEntry.PresetList(presetcount).PresetName = presetnamestring

                                            ' Only the first file with this slot number is used,
                                            ' in the order GetFiles returns them.
                                            Exit For

                                        End If
                                    Next

                                    ' Preset file not found under the preset collection name.
                                    valid = ValidationStsType.VALIDATION_WARNING_PRESETS_DIFFER

                                End If

                            Else

                                ' A slot marked empty takes its name from a file with its
                                ' number, if one exists. No warning is set in that case, so
                                ' only named slots whose file is missing raise PRESETS_DIFFER.
                                For Each singlefile In filelist
                                    If singlefile.Name.StartsWith("Preset_" & namestring & "_") Then
                                        presetIdStart = singlefile.Name.IndexOf("_", 7) + 1         'Search for the second "_" starting at the 7th index (from the
                                        presetdevId = singlefile.Name.Length - 4                    'beginning of the file name).  Add 1 to the value returned 
                                        ' because we want the index to be the location after the "_",
                                        'and not the location of the "_" itself.

                                        Dim presetnamestring As String = singlefile.Name.Substring(presetIdStart, presetdevId - presetIdStart)

                                        ' Filename preset Id and name string correct
                                        presetEntry.PresetList(presetcount).PresetName = presetnamestring

                                        Exit For
                                    End If

                                Next

                            End If

                            ' Exactly 16 slots are visited whatever the count of files.
                            ' PresetList must hold at least 16 entries; otherwise the index
                            ' throws and the whole call returns VALIDATION_ERROR.
                            presetcount += 1

                        Loop While presetcount <= 15

                    Else

                        ' Project does not include the device presets directory.
                        valid = ValidationStsType.VALIDATION_WARNING_PRESET_DIRECTORIES_DIFFER
                    End If

                Next


            Catch ex As Exception
                ' The exception is written to the console only; the caller learns of it
                ' through the VALIDATION_ERROR status.
                Console.WriteLine("Project_XML_Class.VerifyPresets EXCEPTION ")
                valid = ValidationStsType.VALIDATION_ERROR

            End Try
        End If


        ' Returns success, the last warning set, or VALIDATION_ERROR after an exception.
        Return valid
    End Function


    ''' <summary>
    ''' Builds the folder tree of a new project under rootdir\projname: Project Settings with
    ''' Log Files inside it, Project Scenes, and Device Presets holding one folder per network
    ''' device. If the project folder already exists, the user is told and nothing is created or
    ''' overwritten. The devUI argument is not read here.
    ''' </summary>
    Public Sub CreateNewProj(ByVal rootdir As String, ByVal projname As String, ByVal devUI As UI_Device_Class)

        Dim rootpath As String        'D:\pro64 Projects

        ' If the project root directory doesn't exist, create it.
        If Not Directory.Exists(rootdir) Then
            ' Directory.CreateDirectory creates any missing parent folders as well, so a
            ' nested root path is fine.
            Dim dir_info As DirectoryInfo = Directory.CreateDirectory(rootdir)
        End If

        rootpath = Path.Combine(rootdir, projname)

        ' If the project folder with the project name doesn't exist, create it and
        ' its subsequent subdirectories
        If Directory.Exists(rootpath) Then
            ' The caller is not told of this case apart from the message box, because the
            ' method returns nothing.
            MsgBox("Error - Project folder already exists: " & rootpath)
        Else
            Dim dir_info As DirectoryInfo = Directory.CreateDirectory(rootpath)
            ' Create the project subdirectories Project Settings, Log Files, & Project Scenes

            dir_info = Directory.CreateDirectory(Path.Combine(rootpath, "Project Settings"))
            ' Log Files is created inside Project Settings, which was made on the line before.
            dir_info = Directory.CreateDirectory(Path.Combine(rootpath, "Project Settings", "Log Files"))

            Dim filename As String = Path.Combine(rootpath, "Project Scenes")    'D:\pro64 Projects\My New Project\Project Scenes

            dir_info = Directory.CreateDirectory(filename)


            ' Create the \Device Presets directory and a directory within for every device in the NIM
            '   device list. 
            filename = Path.Combine(rootpath, DIRECTORY_NAME_DEVICE_PRESETS)      'D:\pro64 Projects\My New Project\Device Presets

            ' This folder is created even when the network has no devices, and it is then left
            ' empty.
            dir_info = Directory.CreateDirectory(filename)

            Dim dircount As Integer = FileIOUtil.myNim.DeviceList.Count()
            For idx = 0 To dircount - 1

                Dim nimdevice As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = FileIOUtil.myNim.DeviceList.Item(idx)

                Dim presetEntry As UI_Device_Entry_Class = nimdevice.UserData
                Dim uniqueidxint As Integer = presetEntry.UniqueIndex
                Dim uniqueidxstring As String = uniqueidxint.ToString

                ' Each device folder is named TypeDescription_AppId_UniqueIndex. VerifyPresets
                ' rebuilds the same pattern when a device has no stored PresetPath.
                Dim nimdevname As String = Path.Combine(filename, nimdevice.TypeDescription & "_" & nimdevice.AppId.ToString & "_" & uniqueidxstring)

                dir_info = Directory.CreateDirectory(nimdevname)

            Next


        End If


    End Sub

    ''' <summary>
    ''' Sets validTag and devDetailNimIdxTag on every saved window entry. General windows are
    ''' always valid. A device detail window is valid only if a live device has the UniqueId its
    ''' name begins with, and, for TypeId 9 or 12, only if the device's Y2My16ModeFlag matches
    ''' the saved scene. SceneZeroTag and FileIOUtil.myNim must be loaded before this is called.
    ''' </summary>
    Public Sub VerifyForms()

        ' Flags to handle device not defined for form.
        Dim devIdxFound As Integer

        Dim devForm As String
        Dim devIDStartingIdx As String

        ' Set to False again for every detail form below, so one window's match never carries
        ' over to the next.
        Dim devfoundflag As Boolean = False
        Dim formcount As Integer = NetworkManagerForms.Count
        Dim devcount As Integer = FileIOUtil.myNim.DeviceList.Count
        For idx = 0 To formcount - 1

            ' The Try is per window. An exception on one entry is logged and the loop moves
            ' on, leaving that entry's validTag at its earlier value.
            Try
                ' Only try to verify forms that are associated with device.
                If NetworkManagerForms(idx).devDetailFormFlagTag Then
                    devForm = NetworkManagerForms(idx).formNameTag
                    ' Assume the device detail form name is not found
                    devfoundflag = False

                    ' Compare the device detail form name with the device unique ID.
                    '   If it doesn't match, this is an invalid form.
                    If devForm.Length > 36 Then

                        ' The first 36 characters of the form name are compared as text with
                        ' the device's UniqueId.ToString. A name of 36 characters or fewer is
                        ' never compared and ends up invalid.
                        devIDStartingIdx = devForm.Substring(0, 36)

                        ' Check the device detail form name against the existing devices.
                        For devidx = 0 To devcount - 1
                            ' Devices are searched in DeviceList order, and the first device
                            ' whose UniqueId matches ends the search.
                            Dim devUIDstr As String = FileIOUtil.myNim.DeviceList.Item(devidx).UniqueId.ToString

                            If devUIDstr = devIDStartingIdx Then
                                ' Detail form name (unique ID) identified.
                                ' If device Y2My16Mode ID, decide wether form valid
                                '   NIM mode corresponds to scene mode
                                If FileIOUtil.myNim.DeviceList.Item(devidx).TypeId = 9 Or _
                                            FileIOUtil.myNim.DeviceList.Item(devidx).TypeId = 12 Then

                                    ' SceneToNimMap is indexed by the NIM device index, which
                                    ' gives the scene device whose saved mode flag is compared
                                    ' next.
                                    devIdxFound = SceneZeroTag.SceneToNimMap(devidx).SceneDevIndex

                                    ' On a mode mismatch the device is still the one named,
                                    ' but the search ends with devfoundflag False. The window
                                    ' is then invalid and its devDetailNimIdxTag stays -1.
                                    If FileIOUtil.myNim.DeviceList.Item(devidx).Y2My16ModeFlag = SceneZeroTag.SceneDevices(devIdxFound).Y2My16ModeFlagTag Then
                                        ' Remember the device index in the form table of contents if present
                                        NetworkManagerForms(idx).devDetailNimIdxTag = devidx
                                        ' Set flag for found
                                        devfoundflag = True

                                    End If

                                Else
                                    ' Remember the device index in the form table of contents if present
                                    NetworkManagerForms(idx).devDetailNimIdxTag = devidx
                                    ' Set flag for found
                                    devfoundflag = True

                                End If

                                ' Device in form found
                                Exit For
                            End If
                        Next
                    End If


                    ' For a detail window, validity is exactly the result of the search above.
                    NetworkManagerForms(idx).validTag = devfoundflag

                Else
                    ' General windows do not depend on any device and are marked valid
                    ' unconditionally.
                    NetworkManagerForms(idx).validTag = True
                End If

            Catch ex As Exception
                Console.WriteLine("Project_XML_Class.VerifyForms EXCEPTION ")
            End Try


        Next

    End Sub


    ''' <summary>
    ''' Copies the Device Presets and Project Scenes folders from an existing project folder
    ''' into a new one. Files with the same name in the target are overwritten. Returns an empty
    ''' string on success or the exception message on failure. If the preset copy fails, the
    ''' scene copy is skipped. Project Settings is not copied.
    ''' </summary>
    Public Function CopyScenesPresets(ByVal previouspath As String, ByVal newprojdir As String) As String
        Dim exceptionstring As String = ""
        Try
            Dim directory As String = Path.Combine(previouspath, Project_XML_Class.DIRECTORY_NAME_DEVICE_PRESETS)

            Dim projdirectory As String

            projdirectory = Path.Combine(newprojdir, Project_XML_Class.DIRECTORY_NAME_DEVICE_PRESETS)

            ' The VisualBasic FileSystem.CopyDirectory creates the destination folder if
            ' needed and merges into one that already exists. With overwrite True, same-named
            ' files are replaced.
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(sourceDirectoryName:=directory, destinationDirectoryName:=projdirectory, overwrite:=True)


            Dim scenedirectory As String = Path.Combine(previouspath, "Project Scenes")

            projdirectory = Path.Combine(newprojdir, "Project Scenes")

            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(sourceDirectoryName:=scenedirectory, destinationDirectoryName:=projdirectory, overwrite:=True)

        Catch ex As Exception
            ' The user sees a message box and the caller gets ex.Message, so the caller can
            ' check for a non-empty return.
            MsgBox("Project_XML_Class.CopyScenesPresets EXCEPTION.  REPORT THIS ERROR! ")

            exceptionstring = ex.Message
        End Try

        Return exceptionstring
    End Function
#Region "Compare"

    ''' <summary>
    ''' Decides whether the live state differs from this saved project. The checks run in a
    ''' fixed order: device count, the saved-preset flag, the scene list, network auto mode,
    ''' devices, windows, then scene data. Each step runs only while the status is still
    ''' IDENTICAL, so the first difference found decides the result and only that reason is
    ''' logged.
    ''' </summary>
    Public Function Compare(ByVal scenelist As Scene_List_Class, _
                            ByVal uidevlist As UI_Device_Class, _
                            ByVal mdiChildren() As Form, _
                            ByVal networkSortColStrLocal As String, _
                            ByVal networkSortDirLocal As ListSortDirection, _
                            ByVal sceneSortColStrLocal As String, _
                            ByVal sceneSortDirLocal As ListSortDirection, _
                            ByVal filterListLocal As NetworkOverviewFilterStatusClass) As FileIOCompareSts


        Dim compstatus = FileIOCompareSts.IDENTICAL

        ' A different device count settles the result at once, which keeps the later
        ' per-device comparisons from meeting lists of unequal length.
        If SceneZeroTag.SceneDevices.Count <> FileIOUtil.myNim.DeviceList.Count Then
            FileIOUtil.FileIOUtilLogDebug("Compare: Device counts differ.")
            compstatus = FileIOCompareSts.DIFFERENT
        End If


        ' Compare FileIO Preset flags
        If compstatus = FileIOCompareSts.IDENTICAL Then
            ' The flag is read but not cleared here, so once it is set, every Compare reports
            ' DIFFERENT until other code resets it.
            If FileIOUtil.FileIOPresetOrSceneSavedFlag = True Then
                FileIOUtil.FileIOUtilLogDebug("Compare: Preset or Scene resaved.")
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' Compare scene list status
        If compstatus = FileIOCompareSts.IDENTICAL Then
            ' The scene list compares itself against this project, which includes
            ' Project_Scene_List.
            If scenelist.Compare(Me) = FileIOCompareSts.DIFFERENT Then
                FileIOUtil.FileIOUtilLogDebug("Project Scene List different.")
                compstatus = FileIOCompareSts.DIFFERENT
            Else
                ' Checked only when the scene list matched, so a scene list difference is
                ' logged in place of a mode difference.
                If FileIOUtil.myNim.AutoModeFlag <> SceneZeroTag.AutoModeFlagTag Then
                    FileIOUtil.FileIOUtilLogDebug("Compare Network Mode differs.")
                    compstatus = FileIOCompareSts.DIFFERENT
                End If
            End If
        End If


        ' Compare NIM recalled devices with current devices
        If compstatus = FileIOCompareSts.IDENTICAL Then
            ' The device table's own Compare result is taken as is, so any value it returns
            ' passes through to the caller.
            compstatus = uidevlist.Compare(Me)

        End If

        ' Compare form status
        If compstatus = FileIOCompareSts.IDENTICAL Then
            ' Window layout is compared against the live MDI children; see FormCompare.
            compstatus = FormCompare(mdiChildren)

        End If

        If compstatus = FileIOCompareSts.IDENTICAL Then

            ' Last step: the saved scene compares itself with the live network.
            compstatus = SceneZeroTag.Compare(True)

        End If

        If compstatus = FileIOCompareSts.IDENTICAL Then
            ' Logged only when every step matched.
            FileIOUtil.FileIOUtilLogDebug("Compare identical.")
        End If

        Return compstatus
    End Function

    ''' CompareForms
    '''
    ''' <summary>Compare project form settings</summary>
    Public Function FormCompare(ByVal mdiChildren() As Form) As FileIOCompareSts

        ' Compares the saved window list with the live MDI children by window name, state and
        ' normal top-left corner. Bottom, right, location and window order are not compared.
        ' An equal count with every live window matched to a saved entry by name gives
        ' IDENTICAL.
        Dim compstatus = FileIOCompareSts.IDENTICAL

        Dim formcount As Integer
        Dim idx As Integer

        Dim formfoundflag As Boolean
        Dim statusMatchFlag As Boolean

        ' compstatus has just been set to IDENTICAL, so the count check always runs.
        If compstatus = FileIOCompareSts.IDENTICAL Then

            formcount = mdiChildren.Length

            ' When the counts differ, the loop below does not run, and DIFFERENT is returned.
            If formcount <> NetworkManagerForms.Count Then
                FileIOUtil.FileIOUtilLogDebug("Compare: Form counts different.")
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' Iterate over the current forms
        Do While compstatus = FileIOCompareSts.IDENTICAL And _
                    idx < formcount

            ' idx starts at the Integer default 0 and is advanced at the bottom of the loop.
            Dim form As Form = mdiChildren(idx)
            Dim formcompidx As Integer

            statusMatchFlag = False
            formfoundflag = False

            ' Check to be sure that the same form name is in the project forms table.
            For formcompidx = 0 To NetworkManagerForms.Count - 1

                With NetworkManagerForms(formcompidx)

                    ' The first saved entry with this name is used. With duplicate names,
                    ' later saved entries are never compared.
                    If .formNameTag = form.Name Then
                        formfoundflag = True

                        ' Check that the form state matches in the list.
                        If .stateTag = form.WindowState Then

                            ' Check that the form position top matches in the list.
                            If form.WindowState = FormWindowState.Normal Then

                                ' The form is flagged as normal - get the current form top and left.
                                If .topNormalizedTag = form.Top And _
                                   .leftNormalizedTag = form.Left Then

                                    ' A Normal window matches when its live Top and Left equal
                                    ' the stored normalized values.
                                    statusMatchFlag = True

                                Else

                                    FileIOUtil.FileIOUtilLogDebug("Compare: Form normal pos different.")

                                End If

                            Else

                                ' The form is some state other than normal - get the associated saved normal 
                                '   top and left.
                                If .topNormalizedTag = form.RestoreBounds.Top And _
                                   .leftNormalizedTag = form.RestoreBounds.Left Then

                                    ' A minimized or maximized window is compared through its
                                    ' RestoreBounds, just as TransferProjectFromNIM stored it.
                                    statusMatchFlag = True

                                Else

                                    FileIOUtil.FileIOUtilLogDebug("Compare: Form restore pos different.")

                                End If

                            End If


                        End If
                        ' Leave the for loop once the form is found in the list.
                        Exit For
                    End If
                End With
            Next formcompidx

            ' Check the flags for the exit status from form compare list.
            If formfoundflag Then
                ' If the form was found in the project list, set the error status if the flag
                '   for the state matching is not true.
                If Not (statusMatchFlag) Then
                    ' The window was found by name but its state or position differs.
                    compstatus = FileIOCompareSts.DIFFERENT
                End If

            Else

                ' If the form is not in the saved project form list, set and exit with the different
                '   status.
                FileIOUtil.FileIOUtilLogDebug("Compare: Form list different.")
                ' A live window with no saved entry of the same name makes the layouts
                ' different.
                compstatus = FileIOCompareSts.DIFFERENT

            End If

            ' Iterate the count to the next form in the list.
            idx += 1

        Loop

        ' IDENTICAL only when the counts were equal and every live window matched.
        Return compstatus
    End Function

    ''' <summary>
    ''' Compares the given live filter flags with the saved NetworkOverviewFilterStatusTag in
    ''' groups: device types, 16-channel and 8-channel input slots, input matrix, then the same
    ''' for outputs. The first differing group sets DIFFERENT, and that group is the only one
    ''' logged. A new filter property must be added here as well as in both transfer methods to
    ''' be saved and checked.
    ''' </summary>
    Public Function FilterCompare(ByVal filterListLocal As NetworkOverviewFilterStatusClass) As FileIOCompareSts
        Dim compstatus = FileIOCompareSts.IDENTICAL

        If compstatus = FileIOCompareSts.IDENTICAL Then

            ' Compare device type filter status

            If filterListLocal.FilterStatus6416dio <> NetworkOverviewFilterStatusTag.FilterStatus6416dio OrElse _
                filterListLocal.FilterStatus6416i <> NetworkOverviewFilterStatusTag.FilterStatus6416i OrElse _
                filterListLocal.FilterStatus6416m <> NetworkOverviewFilterStatusTag.FilterStatus6416m OrElse _
                filterListLocal.FilterStatus6416o <> NetworkOverviewFilterStatusTag.FilterStatus6416o OrElse _
                filterListLocal.FilterStatus6416Y2 <> NetworkOverviewFilterStatusTag.FilterStatus6416Y2 OrElse _
                filterListLocal.FilterStatusAllFrame <> NetworkOverviewFilterStatusTag.FilterStatusAllFrame OrElse _
                filterListLocal.FilterStatusASI <> NetworkOverviewFilterStatusTag.FilterStatusASI OrElse _
                filterListLocal.FilterStatusMH10 <> NetworkOverviewFilterStatusTag.FilterStatusMH10 OrElse _
                filterListLocal.FilterStatusMH10f <> NetworkOverviewFilterStatusTag.FilterStatusMH10f OrElse _
                filterListLocal.FilterStatusRCI <> NetworkOverviewFilterStatusTag.FilterStatusRCI Then

                ' One of the ten device type flags differs.
                FileIOUtil.FileIOUtilLogDebug("Compare: Device filter different.")
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        If compstatus = FileIOCompareSts.IDENTICAL Then

            ' Check the 16 channel In Slot filter status 

            If filterListLocal.FilterStatusInSlots_1to16 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_1to16 OrElse _
                filterListLocal.FilterStatusInSlots_17to32 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_17to32 OrElse _
                filterListLocal.FilterStatusInSlots_33to48 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_33to48 OrElse _
                filterListLocal.FilterStatusInSlots_49to64 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_49to64 Then


                ' Input slot ranges are checked in blocks of 16 channels: 1-16, 17-32, 33-48
                ' and 49-64.
                FileIOUtil.FileIOUtilLogDebug("Compare: 16 ch In Slot filter different.")
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        If compstatus = FileIOCompareSts.IDENTICAL Then

            ' Check the 8 channel In Slot filter status 

            If filterListLocal.FilterStatusInSlots_1to8 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_1to8 OrElse _
                filterListLocal.FilterStatusInSlots_9to16 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_9to16 OrElse _
                filterListLocal.FilterStatusInSlots_17to24 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_17to24 OrElse _
                filterListLocal.FilterStatusInSlots_25to32 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_25to32 OrElse _
                filterListLocal.FilterStatusInSlots_33to40 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_33to40 OrElse _
                filterListLocal.FilterStatusInSlots_41to48 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_41to48 OrElse _
                filterListLocal.FilterStatusInSlots_49to56 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_49to56 OrElse _
                filterListLocal.FilterStatusInSlots_57to64 <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_57to64 Then


                ' The same 64 input channels, checked in blocks of 8.
                FileIOUtil.FileIOUtilLogDebug("Compare: 8 ch In Slot filter different.")
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If


        ' Check the In Matrix filter status 
        If compstatus = FileIOCompareSts.IDENTICAL Then

            If filterListLocal.FilterStatusInSlots_Matrix <> NetworkOverviewFilterStatusTag.FilterStatusInSlots_Matrix Then

                FileIOUtil.FileIOUtilLogDebug("Compare: Input Matrix filter different.")
                ' Only the single input matrix flag differs.
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' Check the 16 channel Out Slot filter status 
        If compstatus = FileIOCompareSts.IDENTICAL Then

            If filterListLocal.FilterStatusOutSlots_1to16 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_1to16 OrElse _
                filterListLocal.FilterStatusOutSlots_17to32 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_17to32 OrElse _
                filterListLocal.FilterStatusOutSlots_33to48 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_33to48 OrElse _
                filterListLocal.FilterStatusOutSlots_49to64 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_49to64 Then


                FileIOUtil.FileIOUtilLogDebug("Compare: 16 ch Out Slot filter different.")
                ' Output slot ranges in blocks of 16 channels.
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' Check the 8 channel Out Slot filter status 
        If compstatus = FileIOCompareSts.IDENTICAL Then

            If filterListLocal.FilterStatusOutSlots_1to8 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_1to8 OrElse _
                filterListLocal.FilterStatusOutSlots_9to16 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_9to16 OrElse _
                filterListLocal.FilterStatusOutSlots_17to24 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_17to24 OrElse _
                filterListLocal.FilterStatusOutSlots_25to32 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_25to32 OrElse _
                filterListLocal.FilterStatusOutSlots_33to40 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_33to40 OrElse _
                filterListLocal.FilterStatusOutSlots_41to48 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_41to48 OrElse _
                filterListLocal.FilterStatusOutSlots_49to56 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_49to56 OrElse _
                filterListLocal.FilterStatusOutSlots_57to64 <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_57to64 Then


                FileIOUtil.FileIOUtilLogDebug("Compare: 8 ch Out Slot filter different.")
                ' Output slot ranges in blocks of 8 channels.
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' Check the Out Matrix filter status 
        If compstatus = FileIOCompareSts.IDENTICAL Then

            If filterListLocal.FilterStatusOutSlots_Matrix <> NetworkOverviewFilterStatusTag.FilterStatusOutSlots_Matrix Then

                FileIOUtil.FileIOUtilLogDebug("Compare: Output Matrix filter different.")
                ' Last group: the output matrix flag.
                compstatus = FileIOCompareSts.DIFFERENT
            End If
        End If

        ' IDENTICAL only when all groups matched.
        Return compstatus

    End Function

    ''' <summary>
    ''' Copies every filter flag from the live settings into the saved filter object. The saved
    ''' instance stays the same object, so any other holder of NetworkOverviewFilterStatusTag
    ''' sees the new values. After this call, FilterCompare against the same settings returns
    ''' IDENTICAL.
    ''' </summary>
    Public Sub TransferFiltersToFileIO(ByVal networkFilterSettings As NetworkOverviewFilterStatusClass)


        ' The field list here must match TransferFiltersFromFileIO and FilterCompare one for
        ' one; a flag left out of this list is neither saved nor restored.
        With NetworkOverviewFilterStatusTag

            .FilterStatus6416dio = networkFilterSettings.FilterStatus6416dio
            .FilterStatus6416i = networkFilterSettings.FilterStatus6416i
            .FilterStatus6416m = networkFilterSettings.FilterStatus6416m
            .FilterStatus6416o = networkFilterSettings.FilterStatus6416o
            .FilterStatus6416Y2 = networkFilterSettings.FilterStatus6416Y2
            .FilterStatusAllFrame = networkFilterSettings.FilterStatusAllFrame
            .FilterStatusASI = networkFilterSettings.FilterStatusASI
            .FilterStatusMH10 = networkFilterSettings.FilterStatusMH10
            .FilterStatusMH10f = networkFilterSettings.FilterStatusMH10f
            .FilterStatusRCI = networkFilterSettings.FilterStatusRCI

            .FilterStatusInSlots_1to16 = networkFilterSettings.FilterStatusInSlots_1to16
            .FilterStatusInSlots_17to32 = networkFilterSettings.FilterStatusInSlots_17to32
            .FilterStatusInSlots_33to48 = networkFilterSettings.FilterStatusInSlots_33to48
            .FilterStatusInSlots_49to64 = networkFilterSettings.FilterStatusInSlots_49to64

            .FilterStatusInSlots_1to8 = networkFilterSettings.FilterStatusInSlots_1to8
            .FilterStatusInSlots_9to16 = networkFilterSettings.FilterStatusInSlots_9to16
            .FilterStatusInSlots_17to24 = networkFilterSettings.FilterStatusInSlots_17to24
            .FilterStatusInSlots_25to32 = networkFilterSettings.FilterStatusInSlots_25to32
            .FilterStatusInSlots_33to40 = networkFilterSettings.FilterStatusInSlots_33to40
            .FilterStatusInSlots_41to48 = networkFilterSettings.FilterStatusInSlots_41to48
            .FilterStatusInSlots_49to56 = networkFilterSettings.FilterStatusInSlots_49to56
            .FilterStatusInSlots_57to64 = networkFilterSettings.FilterStatusInSlots_57to64

            .FilterStatusInSlots_Matrix = networkFilterSettings.FilterStatusInSlots_Matrix

            .FilterStatusOutSlots_1to16 = networkFilterSettings.FilterStatusOutSlots_1to16
            .FilterStatusOutSlots_17to32 = networkFilterSettings.FilterStatusOutSlots_17to32
            .FilterStatusOutSlots_33to48 = networkFilterSettings.FilterStatusOutSlots_33to48
            .FilterStatusOutSlots_49to64 = networkFilterSettings.FilterStatusOutSlots_49to64

            .FilterStatusOutSlots_1to8 = networkFilterSettings.FilterStatusOutSlots_1to8
            .FilterStatusOutSlots_9to16 = networkFilterSettings.FilterStatusOutSlots_9to16
            .FilterStatusOutSlots_17to24 = networkFilterSettings.FilterStatusOutSlots_17to24
            .FilterStatusOutSlots_25to32 = networkFilterSettings.FilterStatusOutSlots_25to32
            .FilterStatusOutSlots_33to40 = networkFilterSettings.FilterStatusOutSlots_33to40
            .FilterStatusOutSlots_41to48 = networkFilterSettings.FilterStatusOutSlots_41to48
            .FilterStatusOutSlots_49to56 = networkFilterSettings.FilterStatusOutSlots_49to56
            .FilterStatusOutSlots_57to64 = networkFilterSettings.FilterStatusOutSlots_57to64

            .FilterStatusOutSlots_Matrix = networkFilterSettings.FilterStatusOutSlots_Matrix


        End With
    End Sub

    ''' <summary>
    ''' Returns a new filter object filled from the saved flags. The caller can change the
    ''' result without altering the project's saved filter state, which keeps FilterCompare
    ''' meaningful.
    ''' </summary>
    Public Function TransferFiltersFromFileIO() As NetworkOverviewFilterStatusClass

        Dim returnlist As New NetworkOverviewFilterStatusClass

        With NetworkOverviewFilterStatusTag

            returnlist.FilterStatus6416dio = .FilterStatus6416dio
            returnlist.FilterStatus6416i = .FilterStatus6416i
            returnlist.FilterStatus6416m = .FilterStatus6416m
            returnlist.FilterStatus6416o = .FilterStatus6416o
            returnlist.FilterStatus6416Y2 = .FilterStatus6416Y2
            returnlist.FilterStatusAllFrame = .FilterStatusAllFrame
            returnlist.FilterStatusASI = .FilterStatusASI
            returnlist.FilterStatusMH10 = .FilterStatusMH10
            returnlist.FilterStatusMH10f = .FilterStatusMH10f
            returnlist.FilterStatusRCI = .FilterStatusRCI

            returnlist.FilterStatusInSlots_1to16 = .FilterStatusInSlots_1to16
            returnlist.FilterStatusInSlots_17to32 = .FilterStatusInSlots_17to32
            returnlist.FilterStatusInSlots_33to48 = .FilterStatusInSlots_33to48
            returnlist.FilterStatusInSlots_49to64 = .FilterStatusInSlots_49to64

            returnlist.FilterStatusInSlots_1to8 = .FilterStatusInSlots_1to8
            returnlist.FilterStatusInSlots_9to16 = .FilterStatusInSlots_9to16
            returnlist.FilterStatusInSlots_17to24 = .FilterStatusInSlots_17to24
            returnlist.FilterStatusInSlots_25to32 = .FilterStatusInSlots_25to32
            returnlist.FilterStatusInSlots_33to40 = .FilterStatusInSlots_33to40
            returnlist.FilterStatusInSlots_41to48 = .FilterStatusInSlots_41to48
            returnlist.FilterStatusInSlots_49to56 = .FilterStatusInSlots_49to56
            returnlist.FilterStatusInSlots_57to64 = .FilterStatusInSlots_57to64

            returnlist.FilterStatusInSlots_Matrix = .FilterStatusInSlots_Matrix

            returnlist.FilterStatusOutSlots_1to16 = .FilterStatusOutSlots_1to16
            returnlist.FilterStatusOutSlots_17to32 = .FilterStatusOutSlots_17to32
            returnlist.FilterStatusOutSlots_33to48 = .FilterStatusOutSlots_33to48
            returnlist.FilterStatusOutSlots_49to64 = .FilterStatusOutSlots_49to64

            returnlist.FilterStatusOutSlots_1to8 = .FilterStatusOutSlots_1to8
            returnlist.FilterStatusOutSlots_9to16 = .FilterStatusOutSlots_9to16
            returnlist.FilterStatusOutSlots_17to24 = .FilterStatusOutSlots_17to24
            returnlist.FilterStatusOutSlots_25to32 = .FilterStatusOutSlots_25to32
            returnlist.FilterStatusOutSlots_33to40 = .FilterStatusOutSlots_33to40
            returnlist.FilterStatusOutSlots_41to48 = .FilterStatusOutSlots_41to48
            returnlist.FilterStatusOutSlots_49to56 = .FilterStatusOutSlots_49to56
            returnlist.FilterStatusOutSlots_57to64 = .FilterStatusOutSlots_57to64

            returnlist.FilterStatusOutSlots_Matrix = .FilterStatusOutSlots_Matrix


        End With

        ' A fresh instance is returned on every call, so two calls give two independent
        ' copies.
        Return returnlist
    End Function

#End Region

End Class
