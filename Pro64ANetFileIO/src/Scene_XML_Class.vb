Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Holds one saved scene: the device snapshots, the network mode and sample rate, and a map that
''' pairs each saved device with a live one. It checks the scene against the live network, rebuilds
''' the live device list from it, compares the two, and starts a transfer to the network through a
''' SceneTransfer_Class whose status events it passes on.
''' </summary>
Public Class Scene_XML_Class
    Private mFileFormatIDTag As String
    ''' <summary>
    ''' One Preset_XML_Class per saved device, in saved order; positions in this list are the scene
    ''' indices stored in the map.
    ''' </summary>
    Private mSceneDevices As New List(Of Preset_XML_Class)
    Private mAutoModeFlagTag As Boolean
    Private mSampleRateTag As Pro64ANetUtil.SampleRateId
    Private mValidWithNim As Boolean
    ''' <summary>
    ''' Has the same length as both device lists once a capture, validation or rebuild has run.
    ''' Entry k holds two separate pairings: NimDevIndex is the live index matched to scene device
    ''' k, and SceneDevIndex is the scene index matched to live device k.
    ''' </summary>
    Private mSceneToNimMap As New List(Of SceneToNimMapClass)
    ''' <summary>
    ''' Carries out the transfer to the network; WithEvents lets TransferEventProcessor receive its
    ''' progress events.
    ''' </summary>
    Private WithEvents myTransClass As New SceneTransfer_Class()

    ''' <summary>
    ''' Raised once for each progress or result event from the transfer class, with the same status
    ''' and error text.
    ''' </summary>
    Public Event TransferSceneToNIMEvent(sts As DeviceTransferStatusType, errstr As String)

    ''' <summary>
    ''' Empties both lists together so that no map entry is left pointing at a device that has gone.
    ''' </summary>
    Public Sub ClearScene()

        SceneDevices.Clear()
        SceneToNimMap.Clear()

    End Sub

    ''' <summary>
    ''' Replaces the scene with a snapshot of the live network. The map becomes the identity, so
    ''' scene index i and live index i refer to the same device until a validation or rebuild
    ''' changes it.
    ''' </summary>
    Public Sub TransferSceneFromNIM(Of T)(Optional projFlag As Boolean = False)

        Dim valid = True

        ' Mode and sample rate are taken here so that ValidateScene and Compare can later test the
        ' live network against them.
        AutoModeFlagTag = myNim.AutoModeFlag
        SampleRateTag = myNim.SampleRate

        Dim devListLength As Integer = myNim.DeviceList.Count

        Dim nimDev As NMIDevice
        Dim i As Integer

        SceneDevices.Clear()
        SceneToNimMap.Clear()

        ' Device and map entries are added in step, so index i is valid in both lists on the lines
        ' that follow.
        For i = 0 To devListLength - 1 Step 1
            nimDev = myNim.DeviceList(i)
            SceneDevices.Add(New Preset_XML_Class)
            SceneToNimMap.Add(New SceneToNimMapClass)
            Dim devIdx As Integer = i

            SceneToNimMap(i).SceneDevIndex = devIdx
            SceneToNimMap(i).NimDevIndex = i
            SceneDevices(i).TransferDevFromNIM(Of Preset_XML_Class)(nimDev, valid, projFlag)

        Next


    End Sub

    ''' <summary>
    ''' Returns as soon as the transfer class has started; progress and the outcome arrive later
    ''' through TransferSceneToNIMEvent.
    ''' </summary>
    Public Sub TransferSceneToNIM(Optional projFlag As Boolean = False)

        myTransClass.InitiateSceneTransfer(Me, projFlag)

    End Sub

    ''' <summary>
    ''' Passes each transfer event from the transfer class straight on to this class's own
    ''' subscribers.
    ''' </summary>
    Public Sub TransferEventProcessor(sts As DeviceTransferStatusType, errstr As String) Handles myTransClass.TransferToNIMEvent


        RaiseEvent TransferSceneToNIMEvent(sts, errstr)

    End Sub

    ''' <summary>
    ''' Runs its checks in a fixed order and the first failure decides the status: network mode,
    ''' control-master capability, non-functional devices, sample rate (skipped when projFlag is
    ''' set), device count, then the count of each device type. When all of these pass, it rebuilds
    ''' the map by matching saved devices to live ones, and it then checks hardware settings on the
    ''' matched pairs.
    ''' </summary>
    Public Function ValidateScene(Optional projFlag As Boolean = False) As ValidationStsType

        Dim sceneQty As Integer
        Dim nimDevQty As Integer
        Dim devCheckList As List(Of DevCheckClass)
        Dim i As Integer, j As Integer
        Dim devType As Pro64ANetUtil.DeviceTypeId
        Dim cnt As Integer
        Dim allValidFlag As Boolean
        Dim uniqueId As Guid
        Dim appId As Integer
        Dim foundFlag As Boolean = False

        Dim sts As ValidationStsType = ValidationStsType.VALIDATION_ERROR

        Dim invalidFlag As Boolean = False

        devCheckList = New List(Of DevCheckClass)
        sceneQty = SceneDevices.Count
        nimDevQty = myNim.DeviceList.Count

        ' The network-wide checks use ElseIf, so only the first mismatch found is reported.
        If (Not myNim.AutoModeFlag = AutoModeFlagTag) Then
            sts = ValidationStsType.VALIDATION_ERROR_NETWORK_MODE_DIFFERS
        ElseIf Not myNim.NetworkManagementCapableFlag Then
            sts = ValidationStsType.VALIDATION_ERROR_CNTL_MASTER_NOT_COMPATIBLE
        ElseIf (CheckForNonFunctionalDev() = ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND) Then
            sts = ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND
        ElseIf SceneClockDiscrepancy(SampleRateTag, myNim.SampleRate, projFlag) Then
            sts = ValidationStsType.VALIDATION_ERROR_SR_DIFFERS
        Else
            ' Type counts and index matching both need the two lists to be the same length; the
            ' map depends on this because it uses one index range for both sides.
            If (sceneQty = nimDevQty) Then

                devCheckList.Clear()

                ' Counts live devices per type. Example: live [Y2, AMP, Y2] gives {Y2: 2, AMP: 1},
                ' with the scene count for each type starting at 0.
                For i = 0 To nimDevQty - 1 Step 1

                    foundFlag = False
                    devType = myNim.DeviceList(i).TypeId
                    cnt = devCheckList.Count
                    If (cnt > 0) Then
                        For j = 0 To cnt - 1 Step 1
                            If (devCheckList.Item(j).DevType = devType) Then
                                Dim currItem As DevCheckClass = devCheckList.Item(j)
                                currItem.NimDevQty += 1
                                foundFlag = True
                                Exit For
                            End If
                        Next
                    End If

                    If Not foundFlag Then
                        devCheckList.Add(New DevCheckClass)
                        devCheckList.Item(cnt).DevType = devType
                        devCheckList.Item(cnt).NimDevQty = 1
                        devCheckList.Item(cnt).ProjDevQty = 0
                    End If

                Next

                allValidFlag = False

                ' Adds the scene devices to the same tally. A scene type that no live device has
                ' stops the loop straight away.
                For i = 0 To sceneQty - 1 Step 1

                    foundFlag = False
                    devType = SceneDevices.Item(i).TypeIdTag
                    cnt = devCheckList.Count
                    For j = 0 To cnt - 1 Step 1

                        If (devCheckList.Item(j).DevType = devType) Then
                            Dim currItem As DevCheckClass = devCheckList.Item(j)
                            currItem.ProjDevQty += 1
                            foundFlag = True
                            Exit For
                        End If
                    Next

                    If Not foundFlag Then
                        sts = ValidationStsType.VALIDATION_ERROR_PROJ_DEVICE_TYPE_NOT_IN_NETWORK
                        ' allValidFlag is set here only to skip the count comparison below. The
                        ' status has already been set to the missing-type error.
                        allValidFlag = True
                        Exit For
                    End If

                Next

                ' Every type must have equal live and scene counts. Example: live {Y2: 2, AMP: 1}
                ' against scene {Y2: 1, AMP: 2} fails, while any ordering of the same devices
                ' passes.
                If Not allValidFlag Then
                    cnt = devCheckList.Count
                    allValidFlag = True

                    For i = 0 To cnt - 1 Step 1
                        With devCheckList.Item(i)

                            If (.NimDevQty <> .ProjDevQty) Then
                                allValidFlag = False
                                sts = ValidationStsType.VALIDATION_ERROR_DEVICE_TYPE_COUNT_DIFFER

                            End If
                        End With

                    Next

                    ' -1 marks an unmatched entry on both sides of the map; the fallback passes
                    ' below look for these markers.
                    If allValidFlag Then

                        If SceneToNimMap.Count > 0 Then
                            SceneToNimMap.Clear()
                        End If

                        For i = 0 To sceneQty - 1 Step 1
                            SceneToNimMap.Add(New SceneToNimMapClass)

                            SceneToNimMap(i).SceneDevIndex = -1
                            SceneToNimMap(i).NimDevIndex = -1

                        Next

                        ' First pass: a pairing needs both a matching unique ID and a matching
                        ' type. Any scene device left unmatched sets invalidFlag and triggers the
                        ' fallback passes.
                        Try
                            'Perform search based on UId.  Proc assume user has not changed device ID's inbetween save
                            'and valdation.

                            For i = 0 To sceneQty - 1 Step 1

                                uniqueId = SceneDevices(i).UniqueIDTag
                                foundFlag = False

                                For j = 0 To nimDevQty - 1 Step 1

                                    If (uniqueId = myNim.DeviceList(j).UniqueId) Then

                                        devType = SceneDevices(i).TypeIdTag
                                        If (devType = myNim.DeviceList(j).TypeId) Then
                                            foundFlag = True
                                            SceneToNimMap(i).NimDevIndex = j
                                            ' The reverse pairing is stored under live index j,
                                            ' which works because both lists have the same length
                                            ' at this point.
                                            SceneToNimMap(j).SceneDevIndex = i
                                            Exit For
                                        End If
                                    End If
                                Next

                                If Not foundFlag Then
                                    invalidFlag = True
                                    sts = ValidationStsType.VALIDATION_WARNING_UNIQUE_IDS_DIFFER

                                End If

                            Next

                        Catch ex As Exception
                            ' An exception is logged and validation carries on with whatever
                            ' pairings were made before it.
                            FileIOUtilLogError("Scene Validation: Device ID search.")

                        End Try

                        ' Second pass: for each live device still unmatched, it takes the first
                        ' unmatched scene device with the same type and app ID. Earlier pairings
                        ' are never undone.
                        If invalidFlag Then
                            invalidFlag = False
                            'ID's have changed.  Perform validation based on device type and app ID

                            For i = 0 To nimDevQty - 1 Step 1

                                foundFlag = False

                                If SceneToNimMap(i).SceneDevIndex = -1 Then
                                    devType = myNim.DeviceList(i).TypeId
                                    appId = myNim.DeviceList(i).AppId

                                    For j = 0 To sceneQty - 1 Step 1
                                        If (SceneToNimMap(j).NimDevIndex = -1) Then
                                            If (devType = SceneDevices(j).TypeIdTag) And (appId = SceneDevices(j).AppIDTag) Then
                                                foundFlag = True
                                                SceneToNimMap(j).NimDevIndex = i
                                                SceneToNimMap(i).SceneDevIndex = j
                                                Exit For
                                            End If
                                        End If
                                    Next

                                    If Not foundFlag Then
                                        invalidFlag = True

                                    End If

                                End If

                            Next

                            ' Third pass, reached only when app IDs also failed to pair
                            ' everything: it matches on type alone. Because the type counts are
                            ' already known to be equal, this pass fills any remaining gaps
                            ' whenever each type has enough free devices.
                            If invalidFlag Then
                                invalidFlag = False
                                ' IDs and device type Id have changed.  Validated based on device type only (replacement device case)

                                For i = 0 To nimDevQty - 1 Step 1

                                    foundFlag = False

                                    If SceneToNimMap(i).SceneDevIndex = -1 Then
                                        devType = myNim.DeviceList(i).TypeId

                                        For j = 0 To sceneQty - 1 Step 1

                                            If SceneToNimMap(j).NimDevIndex = -1 Then

                                                If (devType = SceneDevices(j).TypeIdTag) Then
                                                    foundFlag = True
                                                    SceneToNimMap(j).NimDevIndex = i
                                                    SceneToNimMap(i).SceneDevIndex = j
                                                    Exit For
                                                End If
                                            End If

                                        Next

                                        If Not foundFlag Then
                                            invalidFlag = True
                                        End If

                                    End If
                                Next

                                ' The status reports the weakest match that was needed: an error
                                ' if any device stays unmatched, otherwise a warning that app IDs
                                ' differ.
                                If invalidFlag Then
                                    Console.WriteLine("Non-recoverable error.  NIM Device List does not match valid scene.")
                                    sts = ValidationStsType.VALIDATION_ERROR
                                Else
                                    sts = ValidationStsType.VALIDATION_WARNING_APP_IDS_DIFFER
                                End If

                            Else

                                ' Every device was paired by type and app ID, so only the unique
                                ' IDs were different.
                                sts = ValidationStsType.VALIDATION_WARNING_UNIQUE_IDS_DIFFER
                            End If
                        Else
                            ' Success is reported only when every device matched on both unique ID
                            ' and type in the first pass.
                            sts = ValidationStsType.VALIDATION_SUCCESS


                        End If
                    Else
                        sts = ValidationStsType.VALIDATION_ERROR_DEVICE_TYPE_COUNT_DIFFER

                    End If

                End If
            Else
                sts = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER

            End If
        End If

        ' The code treats status values below 10 as results that can still go ahead and values of
        ' 10 or more as blocking. The hardware checks run only in the first case, and each one can
        ' lower a passable result to a warning or raise it to an error.
        If (sts < 10) Then
            ' Run network default settings check
            For i = 0 To nimDevQty - 1 Step 1

                ' Finds each live device's saved partner through SceneDevIndex, so this block
                ' depends on the map built above.
                devType = myNim.DeviceList.Item(i).TypeId

                If (devType = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or
                    (devType = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Then
                    Dim proj_idx As Integer = SceneToNimMap(i).SceneDevIndex
                    Dim label As String = myNim.DeviceList.Item(i).DeviceLabel

                    ' A different MY mode or an enable switch that is turned off gives a warning,
                    ' not an error.
                    If Not myNim.DeviceList.Item(i).Y2My16ModeFlag = SceneDevices.Item(proj_idx).Y2My16ModeFlagTag Then
                        FileIOUtilLogWarning(label + " MY Mode differs from project.")
                        sts = ValidationStsType.VALIDATION_WARNING_Y2_HW_CONFIG
                    End If

                    If Not myNim.DeviceList.Item(i).Y2SwitchBypassFlag Then
                        FileIOUtilLogWarning(label + ":  Network Mgr Enable switch is OFF.")
                        sts = ValidationStsType.VALIDATION_WARNING_Y2_HW_CONFIG

                    End If

                End If

                ' AllFrame checks: a unit in standby gives only a warning and its slots are not
                ' inspected.
                If (devType = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then

                    Dim proj_idx As Integer = SceneToNimMap(i).SceneDevIndex
                    Dim currPrjDev As Preset_XML_Class = SceneDevices.Item(proj_idx)
                    Dim currNimDev As NMIDevice = myNim.DeviceList.Item(i)
                    Dim label As String = currNimDev.DeviceLabel
                    Dim k As Integer

                    If currNimDev.StandbyHardFlag Or currNimDev.StandbySoftFlag Then
                        FileIOUtilLogWarning(label + ": Unit in Standby")
                        sts = ValidationStsType.VALIDATION_WARNING_ALLFRAME_IN_STANDBY

                    Else
                        ' Compares the module type in each slot with the saved one. Every mismatch
                        ' is logged, and any of them sets the slot-configuration error.
                        For k = 0 To Math.Min(currNimDev.AllFrameModuleSlots.Count, currPrjDev.AllFrameModuleSlots.Count) - 1 Step 1

                            With currPrjDev.AllFrameModuleSlots.Item(k)
                                If Not (.ModuleTypeTag = currNimDev.AllFrameModuleSlots.Item(k).ModuleType) Then
                                    FileIOUtilLogError(label + ": Expected Module Type " +
                                                        myNim.GetModuleNameStringFromID(.ModuleTypeTag) +
                                                        " in Slot: " + AllFrameUtil.AllFrameUtil_modIdxToSlotStr(k))
                                    sts = ValidationStsType.VALIDATION_ERROR_ALLFRAME_SLOT_HW_CONFIG

                                End If
                            End With
                        Next
                        ' Once a blocking status is set, the remaining live devices are not
                        ' checked.
                        If (sts >= 10) Then
                            Exit For
                        End If

                    End If

                End If

                ' Applies only in auto mode. A saved output base slot equal to ASI_SUPPORTED_IDX
                ' needs the device's firmware revision to be numerically at or above 4.42, or the
                ' check ends with the unsupported-matrixing error.
                If (devType = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0) Then
                    If (myNim.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE) Then
                        Dim ASI_SUPPORTED_IDX As Integer = &HFE
                        Dim proj_idx As Integer = SceneToNimMap(i).SceneDevIndex
                        Dim currPrjDev As Preset_XML_Class = SceneDevices.Item(proj_idx)

                        If (currPrjDev.AudioOutBaseSlotTag = ASI_SUPPORTED_IDX) Then
                            With myNim.DeviceList.Item(i)

                                If .AppFirmwareRevFloat < 4.42F Then
                                    sts = ValidationStsType.VALIDATION_ERROR_ASI_MATRIXING_UNSUPPORTED
                                    Exit For
                                End If

                            End With

                        End If

                    End If

                End If
            Next

        End If

        'Check for In-Use device monitoring
        If (sts < 10) Then

            ' Only a status that is still passable gets the in-use check from the transfer class.
            myTransClass.GetSceneTransferableStatus(Me, sts)

        End If

        Return sts

    End Function

    ''' <summary>
    ''' Stops at the first device that is not functional.
    ''' </summary>
    Public Function CheckForNonFunctionalDev() As ValidationStsType

        Dim nimDevQty As Integer

        ' This default is returned when every device is functional or the list is empty. The
        ' caller only tests for the non-functional value, so any other value means none was found.
        Dim sts As ValidationStsType = ValidationStsType.VALIDATION_ERROR

        nimDevQty = myNim.DeviceList.Count

        For i = 0 To nimDevQty - 1 Step 1

            If Not myNim.DeviceList.Item(i).DeviceFunctionalFlag Then
                sts = ValidationStsType.VALIDATION_ERROR_NON_FUNCTIONAL_DEV_FOUND
                Exit For
            End If

        Next

        Return sts


    End Function

    ''' <summary>
    ''' With projFlag set it always returns False, so a project load never fails because of sample
    ''' rate.
    ''' </summary>
    Public Function SceneClockDiscrepancy(srRate1 As Pro64ANetUtil.SampleRateId, srRate2 As Pro64ANetUtil.SampleRateId, projFlag As Boolean) As Boolean

        Dim clkDiscrepancy As Boolean = False

        If Not projFlag Then
            If (srRate1 <> srRate2) Then
                clkDiscrepancy = True
            End If
        End If

        Return clkDiscrepancy

    End Function
    ''' <summary>
    ''' Replaces the live device list with offline devices built from the scene, copying channel
    ''' counts, MY mode and AllFrame slot types. It assigns network IDs, makes sure a control master
    ''' and a clock master exist, and resets the map to the identity.
    ''' </summary>
    Public Sub CreateNimDeviceList()

        Dim clkMasterSel As Boolean = False
        Dim ctrlMasterSel As Boolean = False
        Dim i As Integer
        Dim nimdev As NMIDevice
        Dim nimDevQty As Integer

        ' The control master always gets network ID 0, and the others are numbered from 1 in scene
        ' order. Example: scene [A (control master), B, C] gives A=0, B=1, C=2; with no saved
        ' master it gives A=1, B=2, C=3.
        Dim netId As UInt16 = 1
        nimDevQty = SceneDevices.Count

        If (SceneToNimMap.Count > 0) Then
            SceneToNimMap.Clear()
        End If

        If (myNim.DeviceList.Count > 0) Then
            myNim.ClearDeviceList()
        End If

        For i = 0 To nimDevQty - 1 Step 1

            nimdev = myNim.CreateDeviceListItem(SceneDevices.Item(i).TypeIdTag, SceneDevices.Item(i).TypeDescrTag, SceneDevices.Item(i).UniqueIDTag, SceneDevices.Item(i).TimeStampTag)

            nimdev.AudioInChannelCt = SceneDevices.Item(i).AudioInChanCtTag
            nimdev.AudioOutChannelCt = SceneDevices.Item(i).AudioOutChanCtTag
            nimdev.Y2My16ModeFlag = SceneDevices.Item(i).Y2My16ModeFlagTag
            nimdev.Y2SwitchBypassFlag = True

            If (nimdev.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                ' Only as many slots as both sides have are copied, so a saved scene with a
                ' different slot count cannot index past either list.
                Dim num_slots = Math.Min(nimdev.AllFrameModuleSlots.Count, SceneDevices(i).AllFrameModuleSlots.Count)

                If (num_slots > 0) Then
                    For j As Integer = 0 To (num_slots - 1) Step 1
                        nimdev.AllFrameModuleSlots.Item(j).ModuleType = SceneDevices.Item(i).AllFrameModuleSlots.Item(j).ModuleTypeTag
                    Next
                End If

            End If
            ' This runs after the slots are copied because the AllFrame defaults read the module
            ' types to set the clock-master and mic-control flags.
            SetCreatedDeviceDefaults(nimdev)

            'Enable audio output port for devices designed to be source audio
            If (nimdev.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or
                (nimdev.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Or
                (nimdev.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) Then
                ' Source devices get all their output channels marked active, from 0 to
                ' AudioOutChannelCt minus 1. A count of 0 leaves them all as they are.
                For k As Integer = 0 To (nimdev.AudioOutChannelCt - 1) Step 1
                    nimdev.AudioOutChans.Item(k).ActiveFlag = True
                Next
            End If

            ' Any number of saved devices may carry either master flag, and each one is copied.
            ' The fallback loop below runs only when none was saved.
            If SceneDevices.Item(i).ClkMasterFlagTag Then
                nimdev.ClkMasterFlag = True
                clkMasterSel = True
            End If

            If SceneDevices.Item(i).CtrlMasterFlagTag Then
                nimdev.CtrlMasterFlag = True
                ctrlMasterSel = True
                nimdev.NetworkId = 0
            Else
                nimdev.NetworkId = netId
                netId += 1US
            End If

            SceneToNimMap.Add(New SceneToNimMapClass)

            SceneToNimMap.Item(i).SceneDevIndex = i
            SceneToNimMap.Item(i).NimDevIndex = i
        Next

        i = 0
        ' Fallback when the scene saved no master: the first CTRL_MASTER_CLK_MASTER_CAPABLE device becomes control
        ' master. If no clock master was saved, it becomes clock master too. Example: [ASI,
        ' 6416o] with no saved masters gives 6416o both roles. The loop reads myNim.DeviceList by
        ' scene index, so it needs the created items in scene order.
        Do While (Not ctrlMasterSel Or Not clkMasterSel) And i < nimDevQty

            If Not ctrlMasterSel And (myNim.DeviceList.Item(i).CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE) Then
                myNim.DeviceList.Item(i).CtrlMasterFlag = True
                ctrlMasterSel = True
            End If

            ' Only a device that is already control master can be given the clock role here. If no
            ' device is CTRL_MASTER_CLK_MASTER_CAPABLE, both roles stay unassigned.
            If Not clkMasterSel And myNim.DeviceList.Item(i).CtrlMasterFlag Then
                myNim.DeviceList.Item(i).ClkMasterFlag = True
                clkMasterSel = True
            End If

            i += 1
        Loop

    End Sub

    ''' <summary>
    ''' Sets the capability flags that a live device would report, based on type. Most types allow
    ''' sample-rate indices 0 to 5, and ChipSet and mixer are left unchanged. Unknown types are
    ''' logged and keep their current values.
    ''' </summary>
    Public Sub SetCreatedDeviceDefaults(nimdev As NMIDevice)

        Dim i As Integer
        Dim type_id As Pro64ANetUtil.DeviceTypeId = nimdev.TypeId

        Select Case (type_id)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
                nimdev.ClkMasterAllowedFlag = False
                nimdev.MicCtrlCapableFlag = False
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next
                nimdev.VdcFunctionalPortFlags(0) = True
                nimdev.VdcFunctionalPortFlags(1) = True
                nimdev.VdcFunctionalPortFlags(2) = True

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CHIPSET_0



            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
                nimdev.ClkMasterAllowedFlag = False
                nimdev.MicCtrlCapableFlag = False
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next
                nimdev.VdcFunctionalPortFlags(0) = True
                nimdev.VdcFunctionalPortFlags(1) = True
                nimdev.VdcFunctionalPortFlags(2) = True

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE
                nimdev.ClkMasterAllowedFlag = False
                nimdev.MicCtrlCapableFlag = False
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_OUT_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
                nimdev.MicCtrlCapableFlag = False

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 'Mixer (always card)

                nimdev.MicCtrlCapableFlag = False
                CreateConsoleCardCommonDefaults(nimdev)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 'Mixer (always card)

                nimdev.MicCtrlCapableFlag = True
                CreateConsoleCardCommonDefaults(nimdev)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
                nimdev.ClkMasterAllowedFlag = True
                nimdev.MicCtrlCapableFlag = False
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next
                nimdev.VdcFunctionalPortFlags(0) = True
                nimdev.VdcFunctionalPortFlags(1) = False
                nimdev.VdcFunctionalPortFlags(2) = True
                nimdev.ClkSourceCapableFlags(2) = True
                nimdev.ClkSourceCapableFlags(3) = False
                nimdev.ClkSourceCapableFlags(4) = False
                nimdev.ClkSourceCapableFlags(1) = True


            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0
                CreateMergerCommonDefaults(nimdev)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1
                CreateMergerCommonDefaults(nimdev)

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
                nimdev.ClkMasterAllowedFlag = False
                nimdev.MicCtrlCapableFlag = True
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next
                nimdev.VdcFunctionalPortFlags(0) = True
                nimdev.VdcFunctionalPortFlags(1) = True
                nimdev.VdcFunctionalPortFlags(2) = True

            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIXER_0


            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0
                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE
                nimdev.ClkMasterAllowedFlag = False
                nimdev.MicCtrlCapableFlag = True
                For i = 0 To 5
                    nimdev.SampleRateCapableFlags(i) = True
                Next


            ' AllFrame capabilities depend on the modules fitted: clock master is allowed if any
            ' slot holds a digital I/O module, and mic control if any slot holds a mic input module. Only
            ' sample-rate indices 0 to 3 are enabled.
            Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0

                nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE

                Dim anyModFlag As Boolean = False
                Dim micCtrlFlag As Boolean = False
                For i = 0 To nimdev.AllFrameModuleSlots.Count - 1 Step 1
                    Select Case nimdev.AllFrameModuleSlots.Item(i).ModuleType
                        Case Pro64ANetUtil.ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT
                            anyModFlag = True
                        Case Pro64ANetUtil.ModuleTypeId.MODULE_MIC_INPUT
                            micCtrlFlag = True
                    End Select
                    ' This is true only when both kinds of module have been seen, so the slot scan
                    ' stops early once nothing more can change.
                    If (anyModFlag And (Not micCtrlFlag = False)) Then
                        Exit For
                    End If

                Next
                nimdev.ClkMasterAllowedFlag = anyModFlag
                nimdev.MicCtrlCapableFlag = micCtrlFlag

                For i = 0 To 3
                    nimdev.SampleRateCapableFlags(i) = True
                Next

                nimdev.VdcFunctionalPortFlags(0) = False
                nimdev.VdcFunctionalPortFlags(1) = False
                nimdev.VdcFunctionalPortFlags(2) = False
                nimdev.StandbyModeStatusFlag = False

            Case Else
                FileIOUtilLogError("Created device: Unknown dev type.")

        End Select

    End Sub
    ''' <summary>
    ''' Settings shared by both console card types. The MY16 mode flag must be set before this is
    ''' called because it limits the sample-rate range.
    ''' </summary>
    Public Sub CreateConsoleCardCommonDefaults(nimdev As NMIDevice)

        Dim i As Integer
        nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE
        nimdev.ClkMasterAllowedFlag = False
        Dim sr_rt_high As Integer
        ' In MY16 mode only sample-rate indices 0 and 1 are enabled; otherwise indices 0 to 3 are.
        If nimdev.Y2My16ModeFlag Then
            sr_rt_high = 1
        Else
            sr_rt_high = 3
        End If
        For i = 0 To sr_rt_high
            nimdev.SampleRateCapableFlags(i) = True
        Next

        nimdev.ClkSourceCapableFlags(2) = True
        nimdev.ClkSourceCapableFlags(3) = False
        nimdev.ClkSourceCapableFlags(4) = False
        nimdev.ClkSourceCapableFlags(1) = False

        nimdev.VdcFunctionalPortFlags(0) = False
        nimdev.VdcFunctionalPortFlags(1) = True
        nimdev.VdcFunctionalPortFlags(2) = True

    End Sub
    ''' <summary>
    ''' Settings shared by both merger types: not able to be control or clock master, no mic
    ''' control, and all six sample-rate indices enabled.
    ''' </summary>
    Public Sub CreateMergerCommonDefaults(nimdev As NMIDevice)

        Dim i As Integer
        nimdev.CtrlClkMasterCapabilty = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE
        nimdev.ClkMasterAllowedFlag = False
        nimdev.MicCtrlCapableFlag = False
        For i = 0 To 5
            nimdev.SampleRateCapableFlags(i) = True
        Next
    End Sub

    ''' <summary>
    ''' Writes this whole object, including the map, through XMLUtil.
    ''' </summary>
    Public Sub SaveToXML(filepath As String)

        XMLUtil.XMLUtil_SaveToXML(Me, filepath)

    End Sub

    ''' <summary>
    ''' Returns the object that was loaded and does not fill this instance; the caller must use the
    ''' returned value.
    ''' </summary>
    Public Function LoadFromXml(Of T)(filePath As String) As T
        Return XMLUtil.XMLUtil_LoadFromXML(Of T)(filePath)

    End Function

    ''' <summary>
    ''' Decides whether the live network still matches the scene. In manual mode it checks only the
    ''' sample rate; in auto mode it checks the clock master. If these agree, every device pair
    ''' found through the map is compared until the first difference.
    ''' </summary>
    Public Function Compare(projFlag As Boolean) As FileIOCompareSts

        Dim retsts As FileIOCompareSts = FileIOCompareSts.IDENTICAL


        If myNim.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LOCAL_MODE Then
            If Not (myNim.SampleRate = Me.SampleRateTag) Then
                FileIOUtilLogDebug("Compare: Sample Rate differs.")
                retsts = FileIOCompareSts.DIFFERENT
            End If
        Else
            Dim idx As Integer
            Dim proj_idx As Integer

            ' Finds the live clock master, then looks up its scene partner through the map. The
            ' map must already pair devices, as it does after validation or a rebuild.
            idx = myNim.DeviceList.IndexOf(myNim.ClockMasterDev)

            If idx >= 0 Then proj_idx = SceneToNimMap(idx).SceneDevIndex

            If idx >= 0 AndAlso SceneDevices(proj_idx).ClkMasterFlagTag Then

                If (myNim.DeviceList(idx).DesiredClkSource <> SceneDevices(proj_idx).ClkSourceTag) Then
                    FileIOUtilLogDebug("Compare: Clock Source differs.")
                    retsts = FileIOCompareSts.DIFFERENT
                Else

                    ' The sample rate is compared only when the clock master is neither console
                    ' type and its clock source is internal. In every other case the rate follows
                    ' a source that this scene does not record.
                    If (Not (SceneDevices(proj_idx).TypeIdTag = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Or
                        SceneDevices(proj_idx).TypeIdTag = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Or
                        Not (SceneDevices(proj_idx).ClkSourceTag = Pro64ANetUtil.DeviceClkSource.CLK_SRC_PRO64))) Then
                        If Not (myNim.SampleRate = Me.SampleRateTag) Then
                            FileIOUtilLogDebug("Compare: Sample Rate differs.")
                            retsts = FileIOCompareSts.DIFFERENT
                        End If
                    End If

                End If

            Else
                FileIOUtilLogDebug("Compare: Clock Master differs.")
                retsts = FileIOCompareSts.DIFFERENT
            End If
        End If

        If (retsts = FileIOCompareSts.IDENTICAL) Then
            If (myNim.DeviceList.Count = SceneDevices.Count) Then

                Dim i As Integer = 0
                Do While (retsts = FileIOCompareSts.IDENTICAL) And i < myNim.DeviceList.Count
                    Dim nimDev As NMIDevice = myNim.DeviceList(i)
                    ' Each live device is compared with the scene device mapped to it, not the one
                    ' at the same position, so devices may be in a different order.
                    Dim proj_idx As Integer = SceneToNimMap(i).SceneDevIndex

                    ' The live index i is passed so that the preset can find the live device it is
                    ' being compared with.
                    If (SceneDevices(proj_idx).Compare(i, projFlag) = FileIOCompareSts.DIFFERENT) Then
                        FileIOUtilLogDebug("Compare: Device differs.")
                        retsts = FileIOCompareSts.DIFFERENT
                    End If
                    i = i + 1
                Loop
            Else
                FileIOUtilLogDebug("Compare: Device Count differs.")
                retsts = FileIOCompareSts.DIFFERENT
            End If

        End If

        Return retsts

    End Function

    Public Property FileFormatIDTag() As String
        Get
            Return mFileFormatIDTag
        End Get
        Set(value As String)
            mFileFormatIDTag = value
        End Set
    End Property
    Public Property AutoModeFlagTag() As Boolean
        Get
            Return mAutoModeFlagTag
        End Get
        Set(value As Boolean)
            mAutoModeFlagTag = value
        End Set
    End Property
    Public Property SampleRateTag() As Pro64ANetUtil.SampleRateId
        Get
            Return mSampleRateTag
        End Get
        Set(value As Pro64ANetUtil.SampleRateId)
            mSampleRateTag = value
        End Set
    End Property

    Public Property ValidWithNim() As Boolean
        Get
            Return mValidWithNim
        End Get
        Set(value As Boolean)
            mValidWithNim = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole list, and the map is left as it was. After assigning a new
    ''' list, call a method that rebuilds the map before validating or comparing.
    ''' </summary>
    Public Property SceneDevices As List(Of Preset_XML_Class)
        Get
            Return mSceneDevices
        End Get
        Set(value As List(Of Preset_XML_Class))
            mSceneDevices = value
        End Set
    End Property
    ''' <summary>
    ''' The setter replaces the map without any check, so the new map must fit the current device
    ''' lists, with matching lengths and valid indices.
    ''' </summary>
    Public Property SceneToNimMap As List(Of SceneToNimMapClass)
        Get
            Return mSceneToNimMap
        End Get
        Set(value As List(Of SceneToNimMapClass))
            mSceneToNimMap = value
        End Set
    End Property

End Class
