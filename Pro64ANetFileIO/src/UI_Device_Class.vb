Imports System.IO
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Holds one UI_Device_Entry_Class per network device and links each to its live device through
''' that device's UserData. Compare, CleanUIDeviceList and the Update methods all find entries
''' through that link by reference.
''' </summary>
Public Class UI_Device_Class

    ''' <summary>
    ''' Placeholder name for every preset slot that holds nothing; Init, AddorRelinkDevice and
    ''' ClearAllTablePresetNames all reset slots to it.
    ''' </summary>
    Public Const EMPTY_PRESET_NAME_STR As String = " - Empty - "
    ''' <summary>
    ''' Inclusive upper bound, so each device carries 16 preset slots, indices 0 to 15. The loops
    ''' here index up to it without checking list size, so every entry must first be filled by Init
    ''' or AddorRelinkDevice.
    ''' </summary>
    Public Const MAX_DEVICE_PRESET_IDX As Int32 = 15
    ''' <summary>
    ''' Inclusive upper bound giving 16 module slots per device, indices 0 to 15, however many slots
    ''' the live device reports.
    ''' </summary>
    Public Const MAX_MODULE_IDX As Int32 = 15

    ''' <summary>
    ''' Init creates entries in NIM list order, but AddorRelinkDevice appends them, so list position
    ''' and NIM index can differ; the reference stored in UserData is what ties an entry to its
    ''' device.
    ''' </summary>
    Private mUI_Devices As New List(Of UI_Device_Entry_Class)

    ''' <summary>
    ''' Rebuilds the whole list from the current NIM device list, one entry per device at the same
    ''' index, and returns this instance so a call can be chained.
    ''' </summary>
    Public Function Init() As UI_Device_Class

        ' Earlier entries are dropped rather than merged, even ones still referenced from a
        ' device's UserData.
        If Me.UI_Devices.Count > 0 Then
            Me.UI_Devices.Clear()
        End If

        If (myNim.DeviceList.Count > 0) Then

            For i As Int32 = 0 To myNim.DeviceList.Count - 1

                'NOTE!!! this call sets index with NIM idx 
                Me.UI_Devices.Add(New UI_Device_Entry_Class)
                With Me.UI_Devices.Item(i)
                    'add defaults
                    .DevComments = ""
                    ' The device's position in the NIM list at build time becomes the last part of
                    ' the preset folder name, so two devices with the same type and AppID still
                    ' get different folders.
                    .UniqueIndex = i
                    .DevType = myNim.DeviceList.Item(i).TypeId
                    .AppID = myNim.DeviceList.Item(i).AppId
                    .UniqueID = myNim.DeviceList.Item(i).UniqueId
                    ' Joins type description, AppID and index with underscores: a device described
                    ' as Amp with AppID 4 at index 2 gets Amp_4_2. VerifyPresetPaths rebuilds this
                    ' same form to detect changes.
                    .PresetPath = myNim.DeviceList.Item(i).TypeDescription & "_" & myNim.DeviceList.Item(i).AppId.ToString & "_" & .UniqueIndex.ToString
                    ' device / config
                    .ASIZoneView1 = UI_Device_Entry_Class.ASIZoneViewType.ASIZONEVIEW_1
                    .ASIZoneView2 = UI_Device_Entry_Class.ASIZoneViewType.ASIZONEVIEW_1
                End With

                With Me.UI_Devices.Item(i)
                    ' Clearing before filling leaves exactly 16 slots, each named with the empty
                    ' placeholder.
                    .PresetList.Clear()
                    For j As Int32 = 0 To MAX_DEVICE_PRESET_IDX
                        .PresetList.Add(New PresetListClass)
                        .PresetList.Item(j).PresetName = EMPTY_PRESET_NAME_STR
                    Next
                End With

                With Me.UI_Devices.Item(i)
                    'Initialize to ones with no module installed here
                    For j As Int32 = 0 To MAX_MODULE_IDX
                        .ModuleList.Add(New ModuleListClass)
                        ' Slots the device reports copy its module type, and the rest up to index
                        ' 15 take 255; a frame reporting 4 slots yields entries 4 to 15 set to
                        ' 255.
                        If j < myNim.DeviceList.Item(i).AllFrameModuleSlots.Count Then
                            .ModuleList.Item(j).ModuleType = myNim.DeviceList.Item(i).AllFrameModuleSlots.Item(j).ModuleType
                        Else
                            .ModuleList.Item(j).ModuleType = 255
                        End If
                    Next
                End With

                ' Stores the entry on the live device so each side can be found from the other.
                ' Later methods cast UserData back to UI_Device_Entry_Class and need this link to
                ' be present.
                myNim.DeviceList.Item(i).UserData = Me.UI_Devices.Item(i)

            Next

            'maybe send events to make the current device lists?  regardless this change is not currently saved to then data model. 

        Else
            ' With no devices the list stays empty and nothing is linked.
            Console.WriteLine("UI_Device_Class.init called when nim device count = 0.")
        End If

        Return Me

    End Function

    ''' <summary>
    ''' Resets every preset name of every entry to the placeholder; each entry must already have 16
    ''' preset slots.
    ''' </summary>
    Public Sub ClearAllTablePresetNames()

        For i As Int32 = 0 To UI_Devices.Count - 1
            For j As Int32 = 0 To MAX_DEVICE_PRESET_IDX
                UI_Devices.Item(i).PresetList.Item(j).PresetName = EMPTY_PRESET_NAME_STR
            Next
        Next

    End Sub

    ''' <summary>
    ''' Copies saved settings from scene zero of a loaded project onto the existing entries by
    ''' position, so entry i takes saved device i. The entries must already exist with full preset
    ''' and module lists.
    ''' </summary>
    Public Sub TransferFromFileIO(ByVal p As Project_XML_Class)

        Dim uiDevCount As Int32 = Me.UI_Devices.Count

        For i As Int32 = 0 To uiDevCount - 1
            ' when null dev entries saved data
            Try
                With p.SceneZeroTag.SceneDevices.Item(i).UI_Device

                    UI_Devices.Item(i).AppID = .AppID
                    UI_Devices.Item(i).DevComments = .DevComments
                    UI_Devices.Item(i).DevType = .DevType
                    UI_Devices.Item(i).PanelView = .PanelView
                    UI_Devices.Item(i).PresetPath = .PresetPath
                    UI_Devices.Item(i).UniqueID = .UniqueID
                    UI_Devices.Item(i).UniqueIndex = .UniqueIndex

                    ' Reads 16 saved preset names by index; a shorter saved list throws into the
                    ' Catch after the identity fields are already copied.
                    For presetIdx As Int32 = 0 To MAX_DEVICE_PRESET_IDX
                        UI_Devices.Item(i).PresetList.Item(presetIdx).PresetName = .PresetList.Item(presetIdx).PresetName
                    Next

                    For moduleIdx As Int32 = 0 To MAX_MODULE_IDX
                        ' Each slot is reset to 255 before copying, so a saved list of 8 modules
                        ' leaves slots 8 to 15 at 255 rather than keeping stale values.
                        UI_Devices.Item(i).ModuleList.Item(moduleIdx).ModuleType = 255
                        If moduleIdx < .ModuleList.Count Then UI_Devices.Item(i).ModuleList.Item(moduleIdx).ModuleType = .ModuleList.Item(moduleIdx).ModuleType
                    Next

                    UI_Devices.Item(i).ASIZoneView1 = .ASIZoneView1
                    UI_Devices.Item(i).ASIZoneView2 = .ASIZoneView2

                End With

            Catch ex As Exception

                Console.Write("UI_Device_Class.TransferFromFileIO Exception")

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Handles a NIM device that has appeared. If an entry already carries that device's unique ID,
    ''' the link is restored; otherwise a new entry with defaults is appended and surplus entries
    ''' are trimmed.
    ''' </summary>
    Public Sub AddorRelinkDevice(ByVal nimIdx As Int32)

        Dim found As Boolean = False
        Dim uidIdx As Int32

        'Check for relink
        Dim uiGuid As Guid
        Dim uiDevCount As Int32 = Me.UI_Devices.Count

        FileIOUtilLogDebug("File IO AddDevice called for " & myNim.DeviceList(nimIdx).DeviceLabel)

        FileIOUtilLogDebug("File IO UIDevCount: " & uiDevCount.ToString)

        If uiDevCount > 0 Then
            ' in case of repair guid search loop
            For i As Int32 = 0 To uiDevCount - 1
                uiGuid = Me.UI_Devices.Item(i).UniqueID
                ' An unset ID is only logged, so entries whose ID was cleared, for example by
                ' Connect, are never matched here.
                If uiGuid = Nothing Or uiGuid = Guid.Empty Then
                    FileIOUtilLogDebug("File IO UIDev Unique ID empty idx: " & i.ToString)
                ElseIf uiGuid = myNim.DeviceList(nimIdx).UniqueId Then
                    ' On a match only the link and the device type are refreshed; names, modules
                    ' and preset path in the entry stay as they were.
                    myNim.DeviceList(nimIdx).UserData = UI_Devices.Item(i)
                    UI_Devices.Item(i).DevType = myNim.DeviceList(nimIdx).TypeId
                    found = True
                    FileIOUtilLogDebug("Repairing device link for " & myNim.DeviceList(nimIdx).DeviceLabel)
                    Console.WriteLine("..repaired link for UI Dev / NIM GUID: " & uiGuid.ToString)
                    'jump out of loop
                    Exit For
                End If
            Next
            ' skip add if relink worked 
        End If

        ' if repair found and fixed link no need to take action
        If Not found Then

            ' The new entry goes at the end of the list, so its position uidIdx can differ from
            ' nimIdx.
            uidIdx = Me.UI_Devices.Count

            'NOTE!!! this call sets index with NIM idx
            Me.UI_Devices.Add(New UI_Device_Entry_Class)

            With Me.UI_Devices.Item(uidIdx)
                'add defaults
                .DevComments = ""
                ' store the nim idx to support NIM / UI to support App ID change
                .UniqueIndex = nimIdx
                .DevType = myNim.DeviceList.Item(nimIdx).TypeId
                .AppID = myNim.DeviceList.Item(nimIdx).AppId
                .UniqueID = myNim.DeviceList.Item(nimIdx).UniqueId
                ' Built from UniqueIndex, which here is nimIdx rather than the list position; a
                ' device at NIM index 5 appended as entry 3 gets a folder name ending in _5.
                .PresetPath = myNim.DeviceList.Item(nimIdx).TypeDescription & "_" & myNim.DeviceList.Item(nimIdx).AppId.ToString & "_" & Me.UI_Devices.Item(uidIdx).UniqueIndex.ToString
            End With

            With Me.UI_Devices.Item(uidIdx)
                'Initialize to keep UI code / event flow simpler
                For i As Int32 = 0 To MAX_DEVICE_PRESET_IDX
                    .PresetList.Add(New PresetListClass)
                    .PresetList.Item(i).PresetName = EMPTY_PRESET_NAME_STR
                Next
            End With

            With Me.UI_Devices.Item(uidIdx)
                'Initialize to ones with no module installed here
                For i As Int32 = 0 To MAX_MODULE_IDX
                    .ModuleList.Add(New ModuleListClass)
                    If i < myNim.DeviceList.Item(nimIdx).AllFrameModuleSlots.Count Then
                        .ModuleList.Item(i).ModuleType = myNim.DeviceList.Item(nimIdx).AllFrameModuleSlots.Item(i).ModuleType
                    Else
                        .ModuleList.Item(i).ModuleType = 255
                    End If
                Next
            End With

            With Me.UI_Devices.Item(uidIdx)
                ' device display defaults
                ' device / config
                .ASIZoneView1 = UI_Device_Entry_Class.ASIZoneViewType.ASIZONEVIEW_1
                .ASIZoneView2 = UI_Device_Entry_Class.ASIZoneViewType.ASIZONEVIEW_1
            End With

            Console.WriteLine("Unique id in nim at add time:  " & myNim.DeviceList.Item(nimIdx).UniqueId.ToString)
            Console.WriteLine("App id in nim at add time:  " & myNim.DeviceList.Item(nimIdx).AppId.ToString)

            ' The link is set before cleanup, so the new entry counts as in use and survives it.
            myNim.DeviceList.Item(nimIdx).UserData = Me.UI_Devices.Item(uidIdx)

            ' Removes entries that no NIM device points to.
            CleanUIDeviceList()

        End If

    End Sub

    ''' <summary>
    ''' Copies the NIM device's current unique ID into its linked entry. The device's UserData must
    ''' already hold that entry for the cast to reach it.
    ''' </summary>
    Public Sub UpdateDeviceGuid(ByVal nimIdx As Int32)

        With CType(myNim.DeviceList.Item(nimIdx).UserData, UI_Device_Entry_Class)

            .UniqueID = myNim.DeviceList.Item(nimIdx).UniqueId
            Console.WriteLine("Update Guid:  for UI dev type: " & .DevType.ToString)
            Console.WriteLine("Update Guid: Nim AppId: " & .AppID.ToString)
            Console.WriteLine("Update Guid: Nim uniqueid: " & .UniqueID.ToString)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the linked entry's 16 module types from the device's current frame slots, using 255
    ''' beyond the reported slots. The entry's module list must already hold 16 items.
    ''' </summary>
    Public Sub UpdateModuleList(ByVal nimIdx As Int32)

        With CType(myNim.DeviceList.Item(nimIdx).UserData, UI_Device_Entry_Class)

            For i As Int32 = 0 To MAX_MODULE_IDX
                If i < myNim.DeviceList.Item(nimIdx).AllFrameModuleSlots.Count Then
                    .ModuleList.Item(i).ModuleType = myNim.DeviceList.Item(nimIdx).AllFrameModuleSlots.Item(i).ModuleType
                Else
                    .ModuleList.Item(i).ModuleType = 255
                End If
            Next
            Console.WriteLine("Update UI Module list for dev type " & .DevType.ToString & " App ID" & .AppID.ToString)

        End With

    End Sub


    ''' <summary>
    ''' Removes entries that no NIM device links to, and works only while the UI list is longer than
    ''' the NIM list.
    ''' </summary>
    Public Sub CleanUIDeviceList()

        Dim found As Boolean
        Dim dev As NMIDevice

        If Me.UI_Devices.Count > myNim.DeviceList.Count Then

            FileIOUtilLogDebug("Cleaning UI Device List.  NIM / UI counts: " & myNim.DeviceList.Count.ToString & " / " & Me.UI_Devices.Count.ToString)
            ' Walks backward, so removing an item does not shift the indices still to be visited.
            For i As Int32 = UI_Devices.Count - 1 To 0 Step -1

                found = False
                For Each dev In myNim.DeviceList
                    ' Uses reference identity: an entry counts as in use only if it is the very
                    ' object stored in UserData, not merely one with equal fields.
                    If dev.UserData Is Me.UI_Devices.Item(i) Then
                        found = True
                        Exit For
                    End If
                Next

                If Not found Then
                    FileIOUtilLogDebug("File IO UIDev Cleaning: Delete unused: " & Me.UI_Devices.Item(i).DevType.ToString & " " & Me.UI_Devices.Item(i).AppID.ToString)

                    Me.UI_Devices.Remove(Me.UI_Devices.Item(i))
                    FileIOUtilLogDebug("Cleaning post removal.  NIM / UI counts: " & myNim.DeviceList.Count.ToString & " / " & Me.UI_Devices.Count.ToString)

                End If

                ' Stops as soon as the counts are equal. With 3 NIM devices and 5 entries, removal
                ' ends once two unlinked entries are gone, and any other unlinked entries stay.
                If (myNim.DeviceList.Count >= UI_Devices.Count) Then Exit For

            Next

        End If

    End Sub


    ''' <summary>
    ''' Refreshes the linked entry's AppID from the NIM device. The preset folder name is not
    ''' touched here; that is left to VerifyPresetPaths.
    ''' </summary>
    Public Sub UpdateDeviceAppID(ByVal nimIdx As Int32)

        ' Note device type id and unique id are updated by socket so no action required in those cases. 

        ' This method is called when switching scenes.  Device lists may have been shuffled by a scene change (ordered alphabetically regardless of wether or not a scene is active)

        With CType(myNim.DeviceList.Item(nimIdx).UserData, UI_Device_Entry_Class)
            .AppID = myNim.DeviceList.Item(nimIdx).AppId
        End With

    End Sub


    ''' <summary>
    ''' Brings each linked entry's preset folder name in line with the device's current type
    ''' description and AppID. With renameDirFlag set it also renames or creates the folder under
    ''' projPath\Device Presets; without it only the stored name changes.
    ''' </summary>
    Public Sub VerifyPresetPaths(ByVal projPath As String, ByVal renameDirFlag As Boolean)

        Dim currentPresetPath As String
        Dim expectedPresetPath As String

        For i As Int32 = 0 To myNim.DeviceList.Count - 1

            ' Walks the NIM list, so every NIM device must be linked before this call.
            With CType(myNim.DeviceList.Item(i).UserData, UI_Device_Entry_Class)
                'Verify every path on every preset
                'needs the prior and new path here to compare
                Dim uniqueIdxStr As String = .UniqueIndex.ToString
                Dim expectedPresetDir As String = myNim.DeviceList.Item(i).TypeDescription & "_" & myNim.DeviceList.Item(i).AppId.ToString & "_" & uniqueIdxStr
                ' A mismatch arises when the AppID or type description changed since the name was
                ' built; AppID 3 becoming 5 turns Amp_3_1 into Amp_5_1.
                If .PresetPath <> expectedPresetDir Then
                    If renameDirFlag Then
                        currentPresetPath = Path.Combine(projPath, "Device Presets", .PresetPath)
                        expectedPresetPath = Path.Combine(projPath, "Device Presets", expectedPresetDir)
                        If System.IO.Directory.Exists(currentPresetPath) And .PresetPath <> Nothing Then
                            'current path exists and needs to be replaced. 
                            If System.IO.Directory.Exists(expectedPresetPath) Then
                                ' The old folder's contents win: any folder already under the new
                                ' name is deleted with everything in it, because RenameDirectory
                                ' throws when the target exists.
                                My.Computer.FileSystem.DeleteDirectory(expectedPresetPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                            End If
                            ' RenameDirectory takes only the new folder name, not a full path,
                            ' which is why expectedPresetDir is passed rather than
                            ' expectedPresetPath.
                            My.Computer.FileSystem.RenameDirectory(currentPresetPath, expectedPresetDir)
                        ElseIf Not System.IO.Directory.Exists(expectedPresetPath) Then
                            'If directory doesn't already exist (some horrid corruption issue or if device category changed?), then create the directory
                            System.IO.Directory.CreateDirectory(expectedPresetPath)
                        End If
                    End If
                    ' The stored name is updated whether or not any folder was renamed or created.
                    .PresetPath = expectedPresetDir
                Else
                    expectedPresetPath = Path.Combine(projPath, "Device Presets", expectedPresetDir)
                    ' Even when the name already matches, a missing folder is created when
                    ' renaming is allowed, so each device ends up with a folder on disk.
                    If renameDirFlag And Not System.IO.Directory.Exists(expectedPresetPath) Then
                        System.IO.Directory.CreateDirectory(expectedPresetPath)
                    End If
                End If
            End With

        Next

    End Sub

    ''' <summary>
    ''' Returns False when the fix-up pass meets a NIM device with no unique ID or fails. It returns
    ''' True when counts match and every entry has an ID, and also when the pass finds that every
    ''' NIM device carries one.
    ''' </summary>
    Public Function UpdateAllUninitializedDeviceGuids() As Boolean
        'Return true if everything matches and we're pretty sure that everything is in working order to perform a save
        'False if fix required, i.e. if new device was added.

        Dim initFlag As Boolean = False
        Dim i As Int32
        Dim ret As Boolean = True
        Dim uiuid As Guid
        Dim uiDevCount = Me.UI_Devices.Count
        Dim nimDevCount = myNim.DeviceList.Count

        ' The fix-up pass runs if the counts differ or any entry lacks an ID.
        If (uiDevCount <> nimDevCount) Then
            'mismatch - reinit flag should already be set but set it just in case
            initFlag = True
        Else
            If (uiDevCount > 0) Then
                For i = 0 To uiDevCount - 1
                    uiuid = Me.UI_Devices.Item(i).UniqueID
                    If uiuid = Nothing Or uiuid = Guid.Empty Then
                        'found one -- set reinit flag.
                        initFlag = True
                    End If
                Next
            End If
        End If

        Try
            If initFlag Then
                ' This is for RARE, if EVER need to fix up cases
                Console.WriteLine("UI_Device_Class.UpdateAll UI Dev Table has UNIQUE ID of zero")
                initFlag = False
                Dim nimuid As Guid
                Dim uiDev As UI_Device_Entry_Class
                ' Copies IDs from the NIM side into linked entries that lack one; an entry that
                ' already holds an ID keeps it, even if it differs from the device's.
                For i = 0 To nimDevCount - 1
                    nimuid = myNim.DeviceList.Item(i).UniqueId
                    If nimuid <> Guid.Empty Then
                        ' Relies on each NIM device with an ID being linked; an exception here is
                        ' caught below, ends the pass early and sets ret to False.
                        uiDev = myNim.DeviceList.Item(i).UserData
                        uiuid = uiDev.UniqueID
                        If uiuid = Nothing Or uiuid = Guid.Empty Then
                            'Update GUID in UI Device List:
                            uiDev.UniqueID = myNim.DeviceList.Item(i).UniqueId
                        End If
                    Else
                        ret = False
                    End If
                Next
            End If

        Catch ex As Exception
            Console.WriteLine("UI_Device_Class.UpdateAll Exception 1")
            ret = False

        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Finds the entry through the device's link and removes that same object; the NIM device's
    ''' UserData still points at it afterwards. List.Remove leaves the list unchanged if the entry
    ''' is not in it.
    ''' </summary>
    Public Sub RemoveDevice(ByVal nimDevice As NMIDevice)

        FileIOUtilLogDebug("File IO UIDev RemoveDevice: " & nimDevice.DeviceLabel)

        Dim uiDevice As UI_Device_Entry_Class = nimDevice.UserData

        ' should it happen device is never removed from nim
        Me.UI_Devices.Remove(uiDevice)

    End Sub

    ''' <summary>
    ''' Empties the list and clears every NIM device's link, so no stale entry can be reached from
    ''' either side.
    ''' </summary>
    Public Sub RemoveAll()

        FileIOUtilLogDebug("File IO UIDev RemoveAll Count: " & Me.UI_Devices.Count.ToString)

        If Me.UI_Devices.Count > 0 Then
            Me.UI_Devices.Clear()
        End If

        If (myNim.DeviceList.Count > 0) Then

            For i As Int32 = 0 To myNim.DeviceList.Count - 1
                myNim.DeviceList.Item(i).UserData = Nothing
            Next

        End If

    End Sub

    ''' <summary>
    ''' Relinks entries to NIM devices after a scene change or project open, in up to three passes:
    ''' unique ID and type, then type and AppID, then type alone. Each stricter pass claims devices
    ''' first, so the looser passes only see what is left.
    ''' </summary>
    Public Sub Connect()

        Dim relink As Boolean = False
        Dim relinked As Boolean = False
        Dim nimCount As Int32
        Dim uiDevCount As Int32 = Me.UI_Devices.Count
        ' this is not a relink case but for a scene change - links up devices using AppID
        ' may be worth fixing up to a harder relink level

        ' init user data for all devices in NIM to null.
        nimCount = myNim.DeviceList.Count
        ' Clearing every link first lets "UserData Is Nothing" mark a device as still unclaimed in
        ' the later passes.
        For i As Int32 = 0 To nimCount - 1
            myNim.DeviceList.Item(i).UserData = Nothing
        Next

        ' guids do not change during session!!

        Dim uiGuid As Guid
        For idx As Int32 = 0 To uiDevCount - 1
            Try
                uiGuid = Me.UI_Devices.Item(idx).UniqueID
                relinked = False
                For i As Int32 = 0 To nimCount - 1
                    ' A matching unique ID is not enough; the type must also agree, otherwise the
                    ' entry falls through to the later passes.
                    If uiGuid = myNim.DeviceList(i).UniqueId Then
                        If Me.UI_Devices.Item(idx).DevType = myNim.DeviceList.Item(i).TypeId Then
                            relinked = True
                            myNim.DeviceList.Item(i).UserData = Me.UI_Devices.Item(idx)
                            ' this call shoudl not be required but relink cast force match on the app id where it is possibly off by one value
                            Me.UI_Devices.Item(idx).AppID = myNim.DeviceList.Item(i).AppId
                            Exit For
                        End If
                    End If
                Next
                If Not relinked Then
                    Console.WriteLine("UI_Device_Class.Connect Unique ID in UI Dev Table not found in NIM")
                    ' Clearing the ID marks this entry for the AppID and type searches below,
                    ' which only look at entries with no ID.
                    Me.UI_Devices.Item(idx).UniqueID = Nothing
                    ' we may have some global to state about problems in nim to File IO cases with device lists
                    relink = True
                End If

            Catch ex As Exception
                Console.WriteLine("UI_Device_Class.Connect Exception: GUID Search")

            End Try
        Next

        '... this would be a forced relink by AppID case which happens at Open Project

        If relink Then
            'We have a GUID mismatch.  Try search by app id stored in GUID:
            relink = False 'reset to false. 
            Dim relappid As Boolean = False
            Dim relTypeID As Boolean = False
            Dim uiDevID As UInt16
            Dim uiDevtype As DeviceTypeId
            For idx As Int32 = 0 To uiDevCount - 1
                Try
                    uiGuid = Me.UI_Devices.Item(idx).UniqueID
                    ' Only entries cleared in the first pass, or saved without an ID, are searched
                    ' here.
                    If uiGuid = Nothing Then
                        uiDevID = Me.UI_Devices.Item(idx).AppID
                        uiDevtype = Me.UI_Devices.Item(idx).DevType
                        relappid = False
                        For i As Int32 = 0 To nimCount - 1
                            If myNim.DeviceList.Item(i).UserData Is Nothing Then
                                ' An entry of some type with AppID 7 takes the first unclaimed NIM
                                ' device of that same type that also has AppID 7.
                                If myNim.DeviceList.Item(i).TypeId = uiDevtype And myNim.DeviceList.Item(i).AppId = uiDevID Then
                                    'Match found!: relink:
                                    relappid = True
                                    ' Adopting the NIM device's ID lets later ID-based lookups,
                                    ' such as the one in AddorRelinkDevice, find this entry
                                    ' directly.
                                    Me.UI_Devices.Item(idx).UniqueID = myNim.DeviceList.Item(i).UniqueId
                                    myNim.DeviceList.Item(i).UserData = Me.UI_Devices.Item(idx)
                                    Exit For
                                End If
                            End If
                        Next
                        If Not relappid Then
                            relink = True
                        End If
                    End If
                Catch ex As Exception
                    Console.WriteLine("UI_Device_Class.Connect Exception: AppID Search")

                End Try
            Next

            ' If is it true the device is getting added, then that breaks now NIM and UI need to be forced into sych!!! 
            ' This is a big deal!!

            'still searching for orphans:
            If relink Then
                ' Last pass: an entry still without an ID takes the first unclaimed NIM device of
                ' the same type, whatever its AppID. Two leftover entries of one type therefore
                ' fill devices of that type in NIM list order.
                For idx As Int32 = 0 To uiDevCount - 1
                    Try
                        uiGuid = Me.UI_Devices.Item(idx).UniqueID
                        If uiGuid = Nothing Then
                            'No match was found above
                            'remaining unfound devices are orphaned GUIDS (ie they are not in the nim DeviceList even by appID)
                            'search through nim device list for remaining unmatched devices by type:
                            'If type match found, update the guid in the UI Device and carry on merrily. 
                            relTypeID = False 'reset to false
                            For i As Int32 = 0 To nimCount - 1
                                Dim nimDev = myNim.DeviceList.Item(i)
                                If nimDev.UserData Is Nothing Then
                                    'Found unclaimed... check for type match 
                                    If nimDev.TypeId = Me.UI_Devices.Item(idx).DevType Then
                                        '...its a type match:
                                        relTypeID = True
                                        Me.UI_Devices.Item(idx).UniqueID = myNim.DeviceList.Item(i).UniqueId
                                        myNim.DeviceList.Item(i).UserData = Me.UI_Devices.Item(idx)
                                        Exit For
                                    End If
                                End If
                                nimDev = Nothing
                            Next
                            If Not relTypeID Then
                                ' An entry still unmatched keeps no ID and no link, so Compare
                                ' skips it and CleanUIDeviceList may remove it.
                                Console.WriteLine("UI_Device_Class.Connect Orphan not found error.")
                            End If
                        End If
                    Catch ex As Exception
                        Console.WriteLine("UI_Device_Class.Connect Exception: TypeID Search")

                    End Try
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks current settings against scene zero of the saved project and returns DIFFERENT at the
    ''' first mismatch, otherwise IDENTICAL. An empty list, or entries with no NIM link, give
    ''' IDENTICAL.
    ''' </summary>
    Public Function Compare(ByVal proj As Project_XML_Class) As FileIOCompareSts

        Dim idx As Int32
        Dim nimIdx As Int32
        Dim j As Int32
        Dim tmpDev As UI_Device_Entry_Class
        Dim count = Me.UI_Devices.Count

        idx = 0
        Compare = FileIOCompareSts.IDENTICAL
        ' The device loop and the inner preset loop both test Compare, so work stops at the first
        ' difference found.
        Do While Compare = FileIOCompareSts.IDENTICAL And idx < count
            Dim nDev = UI_Devices.Item(idx)
            nimIdx = -1
            For i = 0 To myNim.DeviceList.Count - 1
                ' Looks up the NIM index by reference, because entry position and NIM index can
                ' differ; an unlinked entry leaves nimIdx at -1 and is skipped.
                If nDev Is myNim.DeviceList.Item(i).UserData Then
                    nimIdx = i
                    Exit For
                End If
            Next

            ' The saved counterpart comes through SceneToNimMap, which maps this NIM index to a
            ' position in the saved scene device list, not through the entry's own list position.
            If nimIdx <> -1 Then
                'Device found on NIM Device List
                tmpDev = proj.SceneZeroTag.SceneDevices(proj.SceneZeroTag.SceneToNimMap(nimIdx).SceneDevIndex).UI_Device

                If nDev.PanelView <> tmpDev.PanelView Then
                    FileIOUtilLogDebug("Compare: Dev dtl view differs. Dev: " & idx.ToString)
                    FileIOUtilLogDebug("UI dev dtl: " & nDev.PanelView.ToString)
                    Compare = FileIOCompareSts.DIFFERENT
                End If
                If Compare = FileIOCompareSts.IDENTICAL Then
                    If nDev.DevComments <> tmpDev.DevComments Then
                        FileIOUtilLogDebug("Compare: Dev Comments differ.")
                        Compare = FileIOCompareSts.DIFFERENT
                    End If
                End If
                If Compare = FileIOCompareSts.IDENTICAL Then
                    If tmpDev.PresetList.Count > 0 Then
                        'Unlikely case.  This is a hack fix for a problem where the tmp SceneZero device presets have not been populated for 
                        ' "blank" devices during a scene add. 
                        'This should not actually break anything 
                        j = 0
                        ' Compares names by index, up to the length of the shorter of the two
                        ' lists.
                        Do While Compare = FileIOCompareSts.IDENTICAL And j < nDev.PresetList.Count And j < tmpDev.PresetList.Count
                            If nDev.PresetList.Item(j).PresetName <> tmpDev.PresetList.Item(j).PresetName Then
                                FileIOUtilLogDebug("Compare: Pset Names differ.")
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                            j += 1
                        Loop
                    End If
                End If
                If Compare = FileIOCompareSts.IDENTICAL Then
                    With myNim.DeviceList.Item(nimIdx)
                        ' Zone views are compared only for ASI devices; for other types,
                        ' changes to them never make the result DIFFERENT.
                        If .TypeId = DeviceTypeId.DEVICE_TYPE_ASI_0 Then
                            If nDev.ASIZoneView1 <> tmpDev.ASIZoneView1 Then
                                FileIOUtilLogDebug("Compare: ASI Zone View (1) differs for device. Dev: " & idx.ToString)
                                Compare = FileIOCompareSts.DIFFERENT
                            ElseIf nDev.ASIZoneView2 <> tmpDev.ASIZoneView2 Then
                                FileIOUtilLogDebug("Compare: ASI Zone View (2) differs for device. Dev: " & .DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                        End If
                    End With
                End If
            End If
            idx += 1
        Loop

        Return Compare

    End Function

    ''' <summary>
    ''' The setter swaps in a new list object, while the links stored in NIM devices still point to
    ''' the old entries until Init, Connect or AddorRelinkDevice sets them again.
    ''' </summary>
    Public Property UI_Devices() As List(Of UI_Device_Entry_Class)

        Get
            Return mUI_Devices
        End Get
        Set(ByVal value As List(Of UI_Device_Entry_Class))
            mUI_Devices = value
        End Set

    End Property

End Class
