Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

''' <summary>
''' Runs one scene load at a time. InitiateSceneTransfer checks the scene and builds the resource
''' table. A Windows Forms timer then calls the online or offline tick handler again and again, and
''' that handler moves TransferState forward until it raises TransferToNIMEvent and detaches itself.
''' Per-transfer state lives in the instance fields and in Static locals of the online helpers, so a
''' new transfer must not start on this instance until the previous one has reported.
''' </summary>
Public Class SceneTransfer_Class

    ''' <summary>
    ''' Online runs DEALLOC_CONTENTIONS, PAUSE, DEPLOY_INITIATE, DEPLOY_SCENE, FINALIZE, then
    ''' COMPLETE_SUCCESS. Offline runs DEALLOC_CONTENTIONS, DEPLOY_SCENE, then COMPLETE_SUCCESS.
    ''' DEPLOY_VERIFY and TRANSFER_STATE_MAX have no case of their own in either tick handler, so
    ''' they fall to Case Else.
    ''' </summary>
    Public Enum StateType As Integer
        DEALLOC_CONTENTIONS
        PAUSE
        DEPLOY_INITIATE
        DEPLOY_SCENE
        DEPLOY_VERIFY
        FINALIZE
        COMPLETE_ERROR
        COMPLETE_SUCCESS
        TRANSFER_STATE_MAX
    End Enum

    ' Parameters for audio and video routing
    Private Const MAX_AUDIO_SLOT As Integer = 64
    ''' <summary>
    ''' At 88.2/96 kHz only 64 \ 2 = 32 audio slots exist, and at 176.4/192 kHz only 64 \ 4 = 16.
    ''' The _IDX forms, 31 and 15, are the highest slot indexes SetSceneResourceOwners accepts at
    ''' those rates.
    ''' </summary>
    Private Const MAX_AUDIO_SLOT_CLK_X2 As Integer = MAX_AUDIO_SLOT \ 2
    Private Const MAX_AUDIO_SLOT_CLK_X4 As Integer = MAX_AUDIO_SLOT \ 4
    Private Const MAX_AUDIO_SLOT_IDX As Integer = MAX_AUDIO_SLOT - 1
    Private Const MAX_AUDIO_SLOT_IDX_CLK_X2 As Integer = MAX_AUDIO_SLOT_CLK_X2 - 1
    Private Const MAX_AUDIO_SLOT_IDX_CLK_X4 As Integer = MAX_AUDIO_SLOT_CLK_X4 - 1
    ''' <summary>
    ''' VDC slots 0 to 13 share the resource table with the audio slots.
    ''' </summary>
    Private Const MAX_VDC_SLOT As Integer = 14
    Private Const MAX_VDC_SLOT_IDX As Integer = MAX_VDC_SLOT - 1
    ''' <summary>
    ''' One table covers both kinds of resource. Entries 0 to 63 are audio slots and entries 64 to
    ''' 77 are VDC slots 0 to 13, so MAX_RESOURCE_IDX is 64 + 14 - 1 = 77 and a table dimensioned
    ''' with it holds 78 entries.
    ''' </summary>
    Public Const MAX_RESOURCE_IDX As Integer = MAX_AUDIO_SLOT + MAX_VDC_SLOT - 1
    ''' <summary>
    ''' Marks a table entry with no owning device. -1 can never be a valid device list index.
    ''' </summary>
    Public Const RESOURCE_UNUSED As Integer = -1
    ''' <summary>
    ''' VDC slot n sits at resource index n + 64; for example, VDC slot 3 is entry 67.
    ''' </summary>
    Private Const RESOURCE_VDC_BASEIDX As Integer = MAX_AUDIO_SLOT
    ''' <summary>
    ''' Returned by the slot-to-channel and slot-to-port lookups when nothing matches. Callers then
    ''' skip that slot.
    ''' </summary>
    Private Const INVALID_CHANNEL_NUM As Integer = -1

    ' Scene transfer-specific messages
    Public Const TRANSFER_ERROR_STRING_DEVICE_COUNT_DIFFERS As String = "The file device count does not agree with " & _
        "the network device count." & vbCrLf & "The network may have changed while the file was being loaded."
    ''' <summary>
    ''' Each message goes out as errStr with TRANSFER_ERROR in TransferToNIMEvent. Each tick handler
    ''' picks the message that matches the point where the load failed.
    ''' </summary>
    Public Const TRANSFER_ERROR_STRING_TRANSFER_DEVICE_PARAM_ERROR As String = "An error occurred while transferring device " & _
        "parameters to the network." & vbCrLf & "The network may have changed while the file was being loaded."
    Public Const TRANSFER_ERROR_STRING_DEALLOC_TIMEOUT As String = "Network resources could not be deallocated." & _
        vbCrLf & "A network resource may have been requested at a device while the file was being loaded."
    Public Const TRANSFER_ERROR_STRING_DEALLOC_ERROR As String = "Network resources could not be deallocated." & _
        vbCrLf & "The network may have changed while the file was being loaded."
    Public Const TRANSFER_ERROR_STRING_ALLOC_TIMEOUT As String = "Network resources could not be allocated." & _
        vbCrLf & "A network resource may have been changed at a device while the file was being loaded."
    Public Const TRANSFER_ERROR_STRING_ALLOC_ERROR As String = "Network resources could not be allocated." & _
        vbCrLf & "The network may have changed while the file was being loaded."
    Public Const TRANSFER_ERROR_STRING_TRANSFER_FINALIZE_ERROR As String = "Unable to finalize scene transfer." & _
        vbCrLf & "The network may have changed while the file was being loaded."

    ' NIM timeouts
    Private Const NIM_TIMEOUT_DEALLOC_TIME As Integer = 12000     ' Wait up to 12.0 seconds for dealloc attempts to succeed
    Private Const NIM_TIMEOUT_ALLOC_TIME As Integer = 18000     ' Wait up to 18.0 seconds for parameter transfer success
    Private Const NIM_TIMEOUT_FINALIZE_TIME As Integer = 12000     ' Wait up to 12.0 seconds for parameter transfer success
    ''' <summary>
    ''' Tick periods are in milliseconds. The timeouts are turned into tick counts once per
    ''' transfer: online gives 12000 \ 300 = 40 and 18000 \ 300 = 60 ticks, offline gives 12000 \
    ''' 200 = 60 and 18000 \ 200 = 90 ticks.
    ''' </summary>
    Private Const ONLINE_TRANSFER_TICK_INTERVAL As Integer = 300
    Private Const OFFLINE_TRANSFER_TICK_INTERVAL As Integer = 200

    ' Both online and offline transfer events
    Public Event TransferToNIMEvent(ByVal sts As DeviceTransferStatusType, _
                                ByVal errStr As String)
    ' Timer for event-based processing
    Private myTimer As New System.Windows.Forms.Timer()
    ''' <summary>
    ''' Number of consecutive no-progress ticks each phase allows before the load is abandoned.
    ''' TransferSceneToNIM_StateMachineInit sets these, and the tick handlers compare them with
    ''' timerCount.
    ''' </summary>
    Private Transfer_Timeout_Dealloc_Ticks As Integer
    Private Transfer_Timeout_Alloc_Ticks As Integer
    Private Transfer_Timeout_Finalize_Ticks As Integer

    ''' <summary>
    ''' The scene being loaded. GetSceneTransferableStatus and InitiateSceneTransfer set it, and
    ''' every later step reads it, so one of those two calls must come first.
    ''' </summary>
    Friend scene As Scene_XML_Class
    ''' <summary>
    ''' Passed on to each device's TransferDevToNIM. When True, InitiateSceneTransfer also applies
    ''' the scene's sample rate.
    ''' </summary>
    Friend projFlag As Boolean = False
    ''' <summary>
    ''' Current step of the tick state machine. It starts at COMPLETE_SUCCESS until
    ''' TransferSceneToNIM_StateMachineInit sets the first real state.
    ''' </summary>
    Friend TransferState As StateType = StateType.COMPLETE_SUCCESS
    ''' <summary>
    ''' The table built by InitiateSceneTransfer, indexed by resource number. The tick handlers read
    ''' it to find which NIM device holds each flagged slot.
    ''' </summary>
    Friend resourceTbl() As ResourceTableEntryType
    ''' <summary>
    ''' Counts consecutive ticks without progress in the current state. It is reset to 0 whenever a
    ''' state advances or reports progress.
    ''' </summary>
    Friend timerCount As Integer


#Region "General utility functions"

    ''' <summary>
    ''' Counts NIM traffic still in flight: status requests awaiting replies plus messages not yet
    ''' sent. A result of 0 means the link is quiet. A change between calls is treated as progress
    ''' by the dealloc and transfer helpers.
    ''' </summary>
    Private Function TransferGetOutstandingNimMsgCount() As Integer
        Dim nimMsgCount As Integer = 0
        With myNim
            nimMsgCount += .OutstandingStatusRequestMsgCt
            nimMsgCount += .UnsentTxMsgCt
        End With
        Return nimMsgCount
    End Function

    ''' <summary>
    ''' Finds by linear search which input channel of the device is routed to the given audio slot.
    ''' It returns the first match, or INVALID_CHANNEL_NUM (-1) when no channel uses that slot.
    ''' </summary>
    Private Function ConvertInSlotToChan(ByVal device As NMIDevice, ByVal slot As Integer) As Integer
        Dim retIdx As Integer = INVALID_CHANNEL_NUM
        Dim chanIdx As Integer
        For chanIdx = 0 To device.AudioInChans.Count - 1
            If device.AudioInChans(chanIdx).AnetSlot = slot Then
                retIdx = chanIdx
                Exit For
            End If
        Next
        Return retIdx
    End Function
    ' Get NIM VDC Port Instance given only a slot number
    ' Note: Always uses current NIM port values
    Private Function ConvertVdcSlotToPort(ByVal device As NMIDevice, ByVal slot As Integer) As Integer
        Dim portNum As Integer
        Dim retPortIdx As Integer = INVALID_CHANNEL_NUM

        For portNum = 0 To device.VdcPorts.Count - 1
            If device.VdcPorts(portNum).TxSlot = slot Then
                retPortIdx = portNum
                Exit For
            End If
        Next
        Return retPortIdx
    End Function

#End Region

#Region "Functions used in Updating the Scene Display"

    ''' <summary>
    ''' Checks only the scene side. It builds a throwaway resource table and reports the first slot
    ''' that two scene devices both claim. returnSts is written only on failure, so the caller must
    ''' set it to success before calling. Me.scene is also set here.
    ''' </summary>
    Friend Sub GetSceneTransferableStatus(ByVal scene As Scene_XML_Class, _
                                          ByRef returnSts As ValidationStsType)
        ' Dimensioned with the highest index, so the table has 78 entries covering every audio and
        ' VDC resource.
        Dim myResTbl(MAX_RESOURCE_IDX) As ResourceTableEntryType
        Dim result As ValidationStsType

        ' Save scene parameter globally
        Me.scene = scene

        ' Initialize Resource Table
        InitResourceTable(myResTbl)

        ' Create a resource table listing 
        ' each scene XML resource and where it goes in NIM
        result = SetSceneResourceOwners(myResTbl)
        If result <> ValidationStsType.VALIDATION_SUCCESS Then
            returnSts = result
        End If
    End Sub
#End Region

#Region "Functions used to transfer Scene XML from memory to NIM"

    ''' <summary>
    ''' Starting point of a load. Each stage runs only if every earlier stage succeeded. On any
    ''' failure the method returns without raising TransferToNIMEvent, without setting the
    ''' load-in-progress flag and without starting the timer.
    ''' </summary>
    Friend Sub InitiateSceneTransfer(ByVal scene As Scene_XML_Class, ByVal projFlag As Boolean)
        Dim nimDeviceCount As Integer
        Dim sceneDeviceCount As Integer
        Dim myStatus As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS
        Dim myResTbl(MAX_RESOURCE_IDX) As ResourceTableEntryType

        ' Save scene parameter globally
        Me.scene = scene
        ' Kept for the device writes made on later ticks.
        Me.projFlag = projFlag

        ' If no change in device count, create initialize resource table listing 
        ' each scene XML resource and where it goes in NIM
        sceneDeviceCount = scene.SceneDevices.Count
        nimDeviceCount = myNim.DeviceList.Count
        ' SceneToNimMap is indexed below by NIM device position, so the scene and the network must
        ' hold the same number of devices.
        If (nimDeviceCount <> sceneDeviceCount) Then
            myStatus = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
            FileIOUtilLogDebug("FIO Scene to NIM device count differ.")
        End If

        If myStatus = ValidationStsType.VALIDATION_SUCCESS Then
            Dim myClkMaster As NMIDevice
            Dim nimClkMasterDevId As Integer
            Dim sceneClkMasterDevId As Integer
            ' For 6416dio and AllFrame devices, the scene's clock source replaces the
            ' device's desired one, and only when the two differ. The clock master is handled
            ' first, and the loop below handles every other device.
            myClkMaster = FileIOUtil.myNim.ClockMasterDev
            nimClkMasterDevId = FileIOUtil.myNim.DeviceList.IndexOf(myClkMaster)
            ' SceneToNimMap takes a NIM device position and gives back the matching scene device
            ' index.
            sceneClkMasterDevId = scene.SceneToNimMap(nimClkMasterDevId).SceneDevIndex
            If myClkMaster.TypeId = DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0 OrElse myClkMaster.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then
                If (myClkMaster.DesiredClkSource <> scene.SceneDevices(sceneClkMasterDevId).ClkSourceTag) Then
                    myClkMaster.DesiredClkSource = scene.SceneDevices(sceneClkMasterDevId).ClkSourceTag
                End If
            End If
            ' The clock master is skipped here because it was handled above.
            For nimDevId As Integer = 0 To (sceneDeviceCount - 1)
                Dim myDevice As NMIDevice
                myDevice = FileIOUtil.myNim.DeviceList(nimDevId)
                If myDevice IsNot FileIOUtil.myNim.ClockMasterDev Then
                    If myDevice.TypeId = DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0 OrElse myDevice.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then
                        Dim sceneDevIdx As Integer
                        sceneDevIdx = scene.SceneToNimMap(nimDevId).SceneDevIndex
                        If (myDevice.DesiredClkSource <> scene.SceneDevices(sceneDevIdx).ClkSourceTag) Then
                            myDevice.DesiredClkSource = scene.SceneDevices(sceneDevIdx).ClkSourceTag
                        End If
                    End If
                End If
            Next
            ' The sample rate is applied only for a project load. Offline it is always set. Online
            ' it is set only when the scene's clock master is neither 6416Y2 nor 6416Y2R and uses
            ' CLK_SRC_PRO64, because the Not covers all three tests.
            If projFlag = True Then
                If FileIOUtil.myNim.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE Then
                    FileIOUtil.myNim.SampleRate = scene.SampleRateTag
                Else
                    If Not (scene.SceneDevices(sceneClkMasterDevId).TypeIdTag = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Or _
                       scene.SceneDevices(sceneClkMasterDevId).TypeIdTag = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Or _
                       scene.SceneDevices(sceneClkMasterDevId).ClkSourceTag <> DeviceClkSource.CLK_SRC_PRO64) Then
                        FileIOUtil.myNim.SampleRate = scene.SampleRateTag
                    End If
                End If
            End If
        End If

        ' Scene owners must be filled in first. SetNimResourceOwnersContention compares against
        ' the sceneDev values, so the two calls cannot swap order.
        If myStatus = ValidationStsType.VALIDATION_SUCCESS Then
            ' Initialize Resource Table
            InitResourceTable(myResTbl)
            myStatus = SetSceneResourceOwners(myResTbl)
        End If

        If myStatus = ValidationStsType.VALIDATION_SUCCESS Then
            myStatus = SetNimResourceOwnersContention(myResTbl)
        End If

        ' Only a fully valid table gets here. It is stored in resourceTbl for the tick handlers
        ' before the state machine starts. The load-in-progress flag set now is cleared by
        ' whichever tick ends the transfer.
        If myStatus = ValidationStsType.VALIDATION_SUCCESS Then
            ' Enhance the audio Resource Table with resources between NIM and Scene XML
            EnhanceAudioResourceContentionTable(myResTbl)

            FileIOUtil.FileIOUtilSetLoadInProgress(True)
            resourceTbl = myResTbl
            ' Start the scene transfer process
            TransferSceneToNIM_StateMachineInit()
        End If

    End Sub

    ''' <summary>
    ''' Resets every entry to no scene owner, no NIM owner and no contention. The array is passed
    ''' ByVal, which passes the reference, so these writes land in the caller's table.
    ''' </summary>
    Private Sub InitResourceTable(ByVal resTbl() As ResourceTableEntryType)
        For myResId As Integer = 0 To MAX_RESOURCE_IDX
            resTbl(myResId).sceneDev = RESOURCE_UNUSED
            resTbl(myResId).nimDev = RESOURCE_UNUSED
            resTbl(myResId).nimDevType = CType(255, DeviceTypeId)
            resTbl(myResId).nimGuid = Nothing
            resTbl(myResId).contentionFlag = False
        Next
    End Sub
    
    ''' <summary>
    ''' Records which NIM device the scene wants on each resource. sceneDev stores the NIM index of
    ''' the scene device, taken through SceneToNimMap, not the scene index. The first slot claimed
    ''' by two scene devices returns a contention status at once and leaves the table half filled.
    ''' </summary>
    Private Function SetSceneResourceOwners(ByVal resTbl() As ResourceTableEntryType) As ValidationStsType
        Dim myStatus As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS
        Dim devIdx As Integer
        Dim chanIdx As Integer
        Dim portIdx As Integer
        Dim resIdx As Integer
        Dim sceneDevIdx As Integer
        Dim audioResIdxHigh As Integer

        ' Audio slots above the highest slot for the scene's rate are ignored, not treated as
        ' errors. For example, at 96 kHz the limit is 31, so a channel mapped to slot 40 claims
        ' nothing.
        audioResIdxHigh = MAX_AUDIO_SLOT_IDX
        If (scene.SampleRateTag = SampleRateId.SAMPLE_RATE_088_2) Or (scene.SampleRateTag = SampleRateId.SAMPLE_RATE_096_0) Then
            audioResIdxHigh = MAX_AUDIO_SLOT_IDX_CLK_X2
        ElseIf (scene.SampleRateTag = SampleRateId.SAMPLE_RATE_176_4) Or (scene.SampleRateTag = SampleRateId.SAMPLE_RATE_192_0) Then
            audioResIdxHigh = MAX_AUDIO_SLOT_IDX_CLK_X4
        End If


        ' Get Scene Audio Owners for Resources in Resource Table
        For devIdx = 0 To (scene.SceneDevices.Count - 1)
            Dim audioScene As Preset_XML_Class
            audioScene = scene.SceneDevices(devIdx)

            ' Create the Scene Audio table
            If scene.AutoModeFlagTag = True Then
                If audioScene.AudioInChanCtTag > 0 Then
                    For chanIdx = 0 To (audioScene.AudioInChanCtTag - 1)
                        If audioScene.AudioInChans(chanIdx).audioInChannelActiveStatusTag = True Then
                            ' Note: Use highest audio slot possible. 
                            '       Then, if the audio channel is active in the NIM device (regardless of slot number),
                            '       confirm that is all the resource it needs.
                            resIdx = audioScene.AudioInChans(chanIdx).audioInChannelSlotMappingTag
                            If resIdx <= audioResIdxHigh Then
                                If resTbl(resIdx).sceneDev = RESOURCE_UNUSED Then
                                    sceneDevIdx = scene.SceneToNimMap(devIdx).NimDevIndex
                                    resTbl(resIdx).sceneDev = sceneDevIdx
                                    ' A 6416Y2 or 6416Y2R whose NIM mode flag differs from the scene's,
                                    ' or whose switch bypass is off, puts the slot back to unused.
                                    ' A later scene device can then still claim that slot without
                                    ' a contention error.
                                    If (FileIOUtil.myNim.DeviceList(sceneDevIdx).TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or _
                                        (FileIOUtil.myNim.DeviceList(sceneDevIdx).TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) Then
                                        If ((FileIOUtil.myNim.DeviceList(sceneDevIdx).Y2My16ModeFlag <> audioScene.Y2My16ModeFlagTag) Or _
                                            (FileIOUtil.myNim.DeviceList(sceneDevIdx).Y2SwitchBypassFlag = False)) Then
                                            resTbl(resIdx).sceneDev = RESOURCE_UNUSED
                                        End If
                                    End If
                                Else
                                    myStatus = ValidationStsType.VALIDATION_ERROR_AUDIO_RESOURCE_CONTENTION
                                    Return myStatus
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            If audioScene.VdcPorts.Count > 0 Then
                For portIdx = 0 To audioScene.VdcPorts.Count - 1
                    If audioScene.VdcPorts(portIdx).TxActiveFlagTag = True Then
                        ' VDC slot numbers are shifted up by 64 in the shared table; for example,
                        ' TxSlotTag 5 becomes entry 69.
                        resIdx = audioScene.VdcPorts(portIdx).TxSlotTag + RESOURCE_VDC_BASEIDX
                        If resTbl(resIdx).sceneDev = RESOURCE_UNUSED Then
                            sceneDevIdx = scene.SceneToNimMap(devIdx).NimDevIndex
                            resTbl(resIdx).sceneDev = sceneDevIdx ' set scene device index
                            ' Same 6416Y2/6416Y2R rule as for audio slots: a mode mismatch or bypass off
                            ' leaves the port unclaimed.
                            If ((FileIOUtil.myNim.DeviceList(sceneDevIdx).TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or _
                                (FileIOUtil.myNim.DeviceList(sceneDevIdx).TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) AndAlso _
                            ((FileIOUtil.myNim.DeviceList(sceneDevIdx).Y2My16ModeFlag <> audioScene.Y2My16ModeFlagTag) Or _
                             (FileIOUtil.myNim.DeviceList(sceneDevIdx).Y2SwitchBypassFlag = False)) Then
                                resTbl(resIdx).sceneDev = RESOURCE_UNUSED
                            End If
                            ' On the control master, a RS-232 port anywhere in the scene device
                            ' clears this port's claim too, whatever this port's own type.
                            If (FileIOUtil.myNim.DeviceList(sceneDevIdx).CtrlMasterFlag = True) Then
                                For myTempPortId As Integer = 0 To (audioScene.VdcPorts.Count - 1)
                                    If (audioScene.VdcPorts(myTempPortId).PortTypeTag = VDCDataType.SERIAL_PORT_TYPE_RSXXX) Then
                                        resTbl(resIdx).sceneDev = RESOURCE_UNUSED
                                    End If
                                Next
                            End If
                        Else
                            myStatus = ValidationStsType.VALIDATION_ERROR_VDC_RESOURCE_CONTENTION
                            Return myStatus
                        End If
                    End If
                Next
            End If
        Next

        Return myStatus
    End Function

    ''' <summary>
    ''' Records who holds each resource in the live NIM right now and flags a contention where that
    ''' differs from the scene. It must run after SetSceneResourceOwners. Two NIM devices active on
    ''' one slot return a contention status at once.
    ''' </summary>
    Private Function SetNimResourceOwnersContention(ByVal resTbl() As ResourceTableEntryType) As ValidationStsType
        Dim myStatus As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS
        Dim devIdx As Integer
        Dim chanIdx As Integer
        Dim portIdx As Integer
        Dim nimPortIdx As Integer
        Dim resIdx As Integer
        Dim sceneDevIdx As Integer

        ' targetNetID holds the NetworkId of the device the scene wants on each resource, or 0
        ' when the scene wants none.
        For devIdx = 0 To MAX_RESOURCE_IDX
            resTbl(devIdx).nimDev = RESOURCE_UNUSED
            resTbl(devIdx).contentionFlag = False
            If resTbl(devIdx).sceneDev <> RESOURCE_UNUSED Then
                resTbl(devIdx).targetNetID = FileIOUtil.myNim.DeviceList(resTbl(devIdx).sceneDev).NetworkId
            Else
                resTbl(devIdx).targetNetID = 0
            End If
        Next

        ' Get Scene Audio Owners for Resources in Resource Table
        For devIdx = 0 To (scene.SceneDevices.Count - 1)
            Dim includeMixer As Boolean
            Dim myNimDev As NMIDevice
            includeMixer = True
            ' devIdx is used directly as a NIM device index. The caller has already checked that
            ' the scene and NIM counts are equal.
            myNimDev = FileIOUtil.myNim.DeviceList(devIdx)
            ' A 6416Y2 or 6416Y2R without switch bypass is left out entirely. Its active slots are
            ' neither recorded as held nor flagged for deallocation.
            If (myNimDev.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Or myNimDev.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) _
                AndAlso Not (myNimDev.Y2SwitchBypassFlag = True) Then
                includeMixer = False
            End If

            If (includeMixer = True) Then
                ' Create the Scene Audio table
                If scene.AutoModeFlagTag = True Then
                    If myNimDev.AudioInChannelCt > 0 Then
                        For chanIdx = 0 To (myNimDev.AudioInChannelCt - 1)
                            If FileIOUtil.myNim.DeviceList(devIdx).AudioInChans(chanIdx).ActiveFlag = True Then
                                ' Note: Use highest audio slot possible. 
                                '       Then, if the audio channel is active in the NIM device (regardless of slot number),
                                '       confirm that is all the resource it needs.
                                resIdx = FileIOUtil.myNim.DeviceList(devIdx).AudioInChans(chanIdx).AnetSlot
                                ' The first NIM holder wins. A second active channel on the same
                                ' slot, in any device, ends the check with an error.
                                If resTbl(resIdx).nimDev = RESOURCE_UNUSED Then
                                    ' Assume NIM device matches the same resource as the scene device
                                    resTbl(resIdx).nimDev = devIdx
                                    resTbl(resIdx).nimGuid = myNimDev.UniqueId
                                    resTbl(resIdx).nimDevType = myNimDev.TypeId
                                    ' A contention means the scene wants the slot for a different
                                    ' device than the one holding it now. For example, slot 12
                                    ' held by device 2 but wanted by device 4 is flagged, so
                                    ' device 2's channel gets freed.
                                    If (resTbl(resIdx).sceneDev <> RESOURCE_UNUSED) And (resTbl(resIdx).sceneDev <> devIdx) Then
                                        ' Scene file resource needed but not in same NIM device as ready flag
                                        resTbl(resIdx).contentionFlag = True
                                    End If
                                Else
                                    myStatus = ValidationStsType.VALIDATION_ERROR_AUDIO_RESOURCE_CONTENTION
                                    Return myStatus
                                End If
                            End If
                        Next
                    End If
                End If

                ' VDC ports are checked whether or not auto mode is on.
                For portIdx = 0 To (myNimDev.VdcPorts.Count - 1)
                    If FileIOUtil.myNim.DeviceList(devIdx).VdcPorts(portIdx).TxActiveFlag = True Then
                        resIdx = FileIOUtil.myNim.DeviceList(devIdx).VdcPorts(portIdx).TxSlot + RESOURCE_VDC_BASEIDX
                        If resTbl(resIdx).nimDev = RESOURCE_UNUSED Then
                            ' Assume NIM device matches the same resource as the scene device
                            resTbl(resIdx).nimDev = devIdx
                            resTbl(resIdx).nimGuid = myNimDev.UniqueId
                            resTbl(resIdx).nimDevType = myNimDev.TypeId
                            nimPortIdx = FileIOUtil.myNim.DeviceList(devIdx).VdcPorts(portIdx).TxSlot
                            ' nimPortIdx holds the NIM port's raw TxSlot, not a port index. The
                            ' scene port is looked up with the same port index, so the two port
                            ' lists are assumed to line up one to one. The slot is flagged when
                            ' that scene port is inactive or transmits on another slot.
                            sceneDevIdx = scene.SceneToNimMap(devIdx).SceneDevIndex
                            If (scene.SceneDevices(sceneDevIdx).VdcPorts(portIdx).TxActiveFlagTag = False) _
                                Or (scene.SceneDevices(sceneDevIdx).VdcPorts(portIdx).TxSlotTag <> nimPortIdx) Then
                                resTbl(resIdx).contentionFlag = True
                            End If
                        Else
                            myStatus = ValidationStsType.VALIDATION_ERROR_VDC_RESOURCE_CONTENTION
                            Return myStatus
                        End If
                    End If
                Next
            End If
        Next

        Return myStatus
    End Function

    ''' <summary>
    ''' Widens the audio contentions: a slot held in the NIM but wanted by no scene device is also
    ''' flagged, so it gets freed before deployment. For example, nimDev 3 with sceneDev -1 is
    ''' flagged, and nimDev 3 with sceneDev 3 is left alone. VDC entries 64 to 77 are not touched
    ''' here.
    ''' </summary>
    Private Sub EnhanceAudioResourceContentionTable(ByVal resTbl() As ResourceTableEntryType)
        Dim resId As Integer

        For resId = 0 To MAX_AUDIO_SLOT_IDX
            If (resTbl(resId).contentionFlag = False) Then
                Dim myNimDevId As Integer
                Dim mySceneDevId As Integer
                myNimDevId = resTbl(resId).nimDev
                mySceneDevId = resTbl(resId).sceneDev
                If (myNimDevId <> RESOURCE_UNUSED) Then
                    If (mySceneDevId = RESOURCE_UNUSED) Then
                        resTbl(resId).contentionFlag = True
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the state machine for the NIM's mode and hooks the matching tick handler. Online, the
    ''' first dealloc step runs now with initFlag True. Offline, all deallocations are sent now, and
    ''' later ticks only confirm them. Any online result other than REMOVED starts the state
    ''' machine in DEALLOC_CONTENTIONS.
    ''' </summary>
    Private Sub TransferSceneToNIM_StateMachineInit()
        Dim contentionSts As SceneContentionStsType

        FileIOUtilLogDebug("Scene Transfer Start")
        If FileIOUtil.myNim.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE Then
            ' Attempt to dealloc the contentions -- State Machine exit will be controlled by event handler
            contentionSts = DeallocOnlineResourceContentions(resourceTbl, True)
            If (contentionSts <> SceneContentionStsType.CONTENTION_REMOVED) Then
                TransferState = StateType.DEALLOC_CONTENTIONS
                FileIOUtilLogDebug("FIO Removing resource contentions...")
            ElseIf (contentionSts = SceneContentionStsType.CONTENTION_REMOVED) Then
                TransferState = StateType.DEPLOY_INITIATE
                FileIOUtilLogDebug("FIO no resource contentions exist.")
            End If
            ' Set the timer tick interval to 300 msec
            myTimer.Interval = ONLINE_TRANSFER_TICK_INTERVAL
            ' Timeout values in "ticks". Initialize once and save the result
            ' (don't want to needlessly compute this every time)
            Transfer_Timeout_Dealloc_Ticks = NIM_TIMEOUT_DEALLOC_TIME \ myTimer.Interval
            Transfer_Timeout_Alloc_Ticks = NIM_TIMEOUT_ALLOC_TIME \ myTimer.Interval
            ' Online finalize allows 12000 \ 300 = 40 ticks.
            Transfer_Timeout_Finalize_Ticks = NIM_TIMEOUT_DEALLOC_TIME \ myTimer.Interval
            ' The handler must be removed when the transfer ends. Otherwise a later transfer would
            ' add a second handler to the same timer.
            AddHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
        Else
            ' NIM_OFFLINE
            ' Start the contention deallocation
            DeallocOfflineResourceContentions(resourceTbl)
            ' Offline always starts by confirming deallocations, even when no contention was
            ' flagged.
            TransferState = StateType.DEALLOC_CONTENTIONS
            FileIOUtilLogDebug("FIO Removing resource contentions...")
            ' Set the timer tick interval to 200 msec
            myTimer.Interval = OFFLINE_TRANSFER_TICK_INTERVAL
            ' Timeout values in "ticks". Initialize once and save the result
            ' (don't want to needlessly compute this every time)
            Transfer_Timeout_Dealloc_Ticks = NIM_TIMEOUT_DEALLOC_TIME \ myTimer.Interval
            Transfer_Timeout_Alloc_Ticks = NIM_TIMEOUT_ALLOC_TIME \ myTimer.Interval
            ' The offline tick handler has no FINALIZE state and never reads this value.
            Transfer_Timeout_Finalize_Ticks = 0     ' No Finalization in OFFLINE mode
            AddHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
        End If

        ' timerCount starts from zero for the first state. The handler is attached before Start,
        ' so the first tick already reaches it.
        timerCount = 0
        myTimer.Start()
    End Sub

    ''' <summary>
    ''' One non-blocking step of online deallocation, called once per tick. It returns MOVING when
    ''' anything changed since the last call, REMOVED when no contention is left and nothing is
    ''' pending, and STUCK otherwise. The caller's timeout counts only STUCK ticks. Devices are
    ''' freed one at a time, the one furthest from the control master first.
    ''' </summary>
    Private Function DeallocOnlineResourceContentions(ByVal resTbl() As ResourceTableEntryType, _
                                               Optional ByVal initFlag As Boolean = False) As SceneContentionStsType

        ' These Static locals keep their values between calls on this instance. They hold the last
        ' message count seen, the slots sent for deallocation but not yet seen inactive, and a
        ' working copy of the contention flags that is cleared as deallocations go out.
        Static myOldNimMsgCount As Integer
        Static myDeallocChanSlotIdList As New List(Of Integer)
        Static myContentionFlagArray() As Boolean = New Boolean(MAX_RESOURCE_IDX) {}

        Dim nimDevIdx As Integer
        Dim chanIdx As Integer
        Dim outstandingNimTransactionCount As Integer
        Dim retSts As SceneContentionStsType
        Dim myDev As NMIDevice
        Dim maxHopsToCtrlMaster As Integer

        retSts = SceneContentionStsType.CONTENTION_REMOVAL_STUCK
        maxHopsToCtrlMaster = 0

        ' Get an initial count of outstanding NIM transactions in NIM before asynchronous dealloc attempt
        outstandingNimTransactionCount = TransferGetOutstandingNimMsgCount()

        ' initFlag starts a new transfer: the pending list is emptied and the flags are copied
        ' from the table. This method therefore never alters the table's own contentionFlag
        ' values. myOldNimMsgCount is not reset.
        If (initFlag = True) Then
            Dim myResId As Integer

            ' Initialize global variables
            myDeallocChanSlotIdList.Clear()

            ' Make copy of contention flags. Local copy persists for subsequent calls to function
            For myResId = 0 To MAX_RESOURCE_IDX
                myContentionFlagArray(myResId) = resTbl(myResId).contentionFlag
            Next

        End If

        ' Walks backward so that RemoveAt does not shift entries not yet visited. A slot leaves
        ' the list once its channel or port reads inactive. A slot whose channel or port can no
        ' longer be found stays in the list.
        If (myDeallocChanSlotIdList.Count > 0) Then
            ' 1) Remove each contention that has finished deallocating
            For chanIdx = myDeallocChanSlotIdList.Count - 1 To 0 Step -1
                Dim chanSlotId As Integer
                Dim vdcSlotId As Integer
                Dim portIdx As Integer

                chanSlotId = myDeallocChanSlotIdList(chanIdx)
                nimDevIdx = resTbl(chanSlotId).nimDev
                myDev = FileIOUtil.myNim.DeviceList(nimDevIdx)
                ' Indexes below 64 are audio slots. The rest are VDC slots after subtracting 64;
                ' for example, entry 70 is VDC slot 6.
                If chanSlotId < MAX_AUDIO_SLOT Then
                    '  if audio contention, remove if dealloc complete
                    Dim slotChanIdx As Integer
                    slotChanIdx = ConvertInSlotToChan(myDev, chanSlotId)
                    If slotChanIdx <> INVALID_CHANNEL_NUM Then
                        If (myDev.AudioInChans(slotChanIdx).ActiveFlag = False) Then
                            ' Each completed deallocation counts as progress for this call.
                            myDeallocChanSlotIdList.RemoveAt(chanIdx)
                            retSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING
                        End If
                    End If
                Else
                    '  if video contention, remove if dealloc complete
                    vdcSlotId = chanSlotId - MAX_AUDIO_SLOT
                    portIdx = ConvertVdcSlotToPort(myDev, vdcSlotId)
                    If (portIdx <> INVALID_CHANNEL_NUM) Then
                        If (myDev.VdcPorts(portIdx).TxActiveFlag = False) Then
                            myDeallocChanSlotIdList.RemoveAt(chanIdx)
                            retSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING
                        End If
                    End If
                End If
            Next
        End If

        ' Any change in the in-flight message count counts as progress, even if no deallocation
        ' has finished.
        If (myOldNimMsgCount <> outstandingNimTransactionCount) Then
            myOldNimMsgCount = outstandingNimTransactionCount
            If (retSts = SceneContentionStsType.CONTENTION_REMOVAL_STUCK) Then
                retSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING
            End If
        End If

        ' Wait for outstanding quiet, otherwise there's not reason to dealloc
        If (outstandingNimTransactionCount > 0) Then
            '  Log the string name of the asynch reads
            If (FileIOUtil.myNim.OutstandingStatusRequestMsgCt > 0) Then
                ' While messages are in flight nothing new is sent; the counters are only logged.
                FileIOUtilLogDebug("OutstandingStatusRequestMsgCt: " & FileIOUtil.myNim.OutstandingStatusRequestMsgCt.ToString)
            End If
            If (FileIOUtil.myNim.UnsentTxMsgCt > 0) Then
                FileIOUtilLogDebug("UnsentTxMsgCt: " & FileIOUtil.myNim.UnsentTxMsgCt.ToString)
            End If
        Else ' Else start a new deallocation attempt 
            Dim resId As Integer

            ' A new batch starts only when the link is quiet and nothing from the previous batch
            ' is still pending.
            If (myDeallocChanSlotIdList.Count = 0) Then
                ' If no asynch deallocation waiting, deallocation one by one starting with
                ' the highest HopsToCtrlMaster
                ' Note: Need to give an assurance that the GUID for everything is still valid
                retSts = SceneContentionStsType.CONTENTION_REMOVED
                ' REMOVED is returned only when no working flag is left. Otherwise the call goes
                ' on to send one batch.
                For resId = 0 To MAX_RESOURCE_IDX
                    If (myContentionFlagArray(resId) = True) Then
                        retSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING
                        Exit For
                    End If
                Next
                ' If there is a resource to deallocate find the maximum HopsToCtrlMaster
                '   if the GUID if fine, start the deallocation at that device and remove
                '   all other resources at that device.
                If (retSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING) Then
                    Dim nextDevId As Integer

                    ' This first pass finds the largest HopsToCtrlMaster among devices that still
                    ' hold a flagged resource. maxHopsToCtrlMaster starts at 0, so devices at 0
                    ' hops are reached once no deeper device is left.
                    For resId = 0 To MAX_RESOURCE_IDX
                        If (myContentionFlagArray(resId) = True) Then
                            nimDevIdx = resTbl(resId).nimDev
                            myDev = FileIOUtil.myNim.DeviceList(nimDevIdx)
                            If (myDev.HopsToCtrlMaster > maxHopsToCtrlMaster) Then
                                maxHopsToCtrlMaster = myDev.HopsToCtrlMaster
                            End If
                        End If
                    Next
                    ' IgnoreNetworkChanges is raised around the writes and lowered after the loop.
                    FileIOUtil.myNim.IgnoreNetworkChanges = True
                    For resId = 0 To MAX_RESOURCE_IDX
                        If (myContentionFlagArray(resId) = True) Then
                            nimDevIdx = resTbl(resId).nimDev
                            myDev = FileIOUtil.myNim.DeviceList(nimDevIdx)
                            ' At the first flagged resource of a device at that depth, every
                            ' flagged resource of the same device from this index onward is
                            ' cleared, deactivated and queued. AllowUserChangeProcessing stays off
                            ' while these edits are made.
                            If (myDev.HopsToCtrlMaster = maxHopsToCtrlMaster) Then
                                Dim slotChanIdx As Integer
                                Dim portIdx As Integer
                                Dim vdcSlotId As Integer
                                myDev.AllowUserChangeProcessing = False
                                For nextDevId = resId To MAX_RESOURCE_IDX
                                    If (myContentionFlagArray(nextDevId) = True) Then
                                        If (resTbl(nextDevId).nimDev = nimDevIdx) Then
                                            ' The working flag is cleared even when no channel or
                                            ' port matches, so an unmatched slot is not tried
                                            ' again.
                                            myContentionFlagArray(nextDevId) = False
                                            If (nextDevId < MAX_AUDIO_SLOT) Then
                                                slotChanIdx = ConvertInSlotToChan(myDev, nextDevId)
                                                If (slotChanIdx <> INVALID_CHANNEL_NUM) Then
                                                    myDev.AudioInChans(slotChanIdx).ActiveFlag = False
                                                    myDeallocChanSlotIdList.Add(nextDevId)
                                                End If
                                            Else
                                                vdcSlotId = nextDevId - MAX_AUDIO_SLOT
                                                portIdx = ConvertVdcSlotToPort(myDev, vdcSlotId)
                                                If (portIdx <> INVALID_CHANNEL_NUM) Then
                                                    myDev.VdcPorts(portIdx).TxActiveFlag = False
                                                    myDeallocChanSlotIdList.Add(nextDevId)
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                                ' One commit per device covers all of its deactivated channels and
                                ' ports.
                                myDev.SendCommitChanges()
                                myDev.AllowUserChangeProcessing = True
                            End If
                            ' Stops after the first device that actually queued something, so each
                            ' call sends one batch. If none of a device's slots could be matched,
                            ' its flags are still cleared and the search moves on to the next
                            ' flagged resource.
                            If myDeallocChanSlotIdList.Count > 0 Then
                                Exit For
                            End If
                        End If
                    Next
                    FileIOUtil.myNim.IgnoreNetworkChanges = False
                End If
            End If

        End If

       Return retSts

    End Function


    ''' <summary>
    ''' One non-blocking step of online deployment, called once per tick. With initFlag True it
    ''' builds the device order. Each later call either confirms the device written last or, when
    ''' the link is quiet and nothing is pending, writes the next device. It returns SUCCESS once
    ''' the order is empty, ONGOING on any progress, STUCK otherwise, and ERROR on a count mismatch
    ''' or an exception.
    ''' </summary>
    Public Function TransferOnlineDeviceParams(ByVal resTbl() As ResourceTableEntryType, _
                                               Optional ByVal initFlag As Boolean = False) _
                                                               As DeviceTransferStatusType

        ' Static, so the pending device order and the device currently being written survive
        ' between ticks on this instance.
        Static myNimDevList As New System.Collections.Generic.SortedList(Of UInteger, NMIDevice)
        Static myDeployedDev As NMIDevice = Nothing

        Dim nimDevIdx As Integer
        Dim outstandingNimTransactionCount As Integer
        Dim KeyModifier As UInteger
        Dim retSts As DeviceTransferStatusType
        Dim myDev As NMIDevice

        retSts = DeviceTransferStatusType.TRANSFER_STUCK
        Dim skipWriteResource As Boolean = True

        ' Get an initial count of outstanding NIM transactions in NIM before asynchronous transfers
        outstandingNimTransactionCount = TransferGetOutstandingNimMsgCount()

        ' Set to 0 only once. Later calls keep the last count seen, so even the first call of a
        ' new transfer can report ONGOING.
        Static myOldNimMsgCount As Integer = 0

        ' Sort Device List from Highest hopToCtrlMaster at beginning of the list to the lowest hopToCtrlMaster at the end
        Try
            Dim sceneDevIdx As Integer
            Dim nimDevCount As Integer
            nimDevCount = FileIOUtil.myNim.DeviceList.Count
            ' A count mismatch leaves through Exit Try with TRANSFER_ERROR, and the Finally still
            ' runs.
            If nimDevCount <> scene.SceneDevices.Count Then
                ' ScenePresets dev Not same As NimDevices dev
                FileIOUtilLogDebug("FIO Scene.XferDevParams dev mismatch.")
                retSts = DeviceTransferStatusType.TRANSFER_ERROR
                Exit Try
            End If

            If (initFlag = True) Then
                ' Sort Device List from Highest hopToCtrlMaster at beginning of the list to the lowest hopToCtrlMaster at the end
                myNimDevList.Clear()

                For nimDevIdx = 0 To nimDevCount - 1
                    myDev = FileIOUtil.myNim.DeviceList(nimDevIdx)
                    ' The key is the hop count in the upper bits plus a tie-breaker in the low 16
                    ' bits. For example, two devices at 2 hops get 2 << 16 = 131072 and 131073.
                    ' SortedList keeps keys in ascending order, so Last is a device with the most
                    ' hops.
                    KeyModifier = CType(myDev.HopsToCtrlMaster, UInteger) << 16
                    While (myNimDevList.ContainsKey(KeyModifier) = True)
                        KeyModifier += 1UI
                    End While
                    FileIOUtilLogDebug("Adding Key: " & KeyModifier.ToString)
                    myNimDevList.Add(KeyModifier, myDev)
                Next
                myDeployedDev = Nothing
                FileIOUtilLogDebug("Done initializing...")
            End If

            ' Checks the device written on an earlier tick. When its scene preset compares
            ' IDENTICAL to the NIM device, that device is dropped from the order.
            If Not (myDeployedDev Is Nothing) Then
                ' A device was previously checked. Check if transfer to that device was complete
                FileIOUtilLogDebug("Checking a device in progress: " & _
                                   myDeployedDev.DeviceLabel)
                ' The device is looked up again by reference because its list position may differ
                ' from when it was written.
                nimDevIdx = FileIOUtil.myNim.DeviceList.IndexOf(myDeployedDev)
                sceneDevIdx = scene.SceneToNimMap(nimDevIdx).SceneDevIndex
                If (scene.SceneDevices(sceneDevIdx).Compare(nimDevIdx, False) = FileIOCompareSts.IDENTICAL) Then
                    myDeployedDev = Nothing
                    FileIOUtilLogDebug("Device Deployed")
                    ' The deployed device was the last entry when it was chosen, and the list has
                    ' not changed since, so removing the last entry removes that device.
                    myNimDevList.RemoveAt(myNimDevList.Count - 1)
                    retSts = DeviceTransferStatusType.TRANSFER_ONGOING
                End If
            End If


            ' As with deallocation, a changed in-flight count counts as progress.
            If (outstandingNimTransactionCount <> myOldNimMsgCount) Then
                myOldNimMsgCount = outstandingNimTransactionCount
                If (retSts = DeviceTransferStatusType.TRANSFER_STUCK) Then
                    retSts = DeviceTransferStatusType.TRANSFER_ONGOING
                End If
            End If

            ' Wait for outstanding quiet, otherwise there's not reason to dealloc
            If (outstandingNimTransactionCount > 0) Then
                '  Log the string name of the asynch reads
                If (FileIOUtil.myNim.OutstandingStatusRequestMsgCt > 0) Then
                    FileIOUtilLogDebug("OutstandingStatusRequestMsgCt: " & FileIOUtil.myNim.OutstandingStatusRequestMsgCt.ToString)
                End If
                If (FileIOUtil.myNim.UnsentTxMsgCt > 0) Then
                    FileIOUtilLogDebug("UnsentTxMsgCt: " & FileIOUtil.myNim.UnsentTxMsgCt.ToString)
                End If
            Else
                ' A new device is written only when none is waiting for confirmation, so at most
                ' one device is in flight at a time.
                If (myDeployedDev Is Nothing) Then
                    ' No device is in progress
                    If (myNimDevList.Count > 0) Then
                        ' A devices remains to be deployed
                        myDev = myNimDevList.Last.Value
                        ' The NIM index is needed to find the matching scene preset through
                        ' SceneToNimMap.
                        nimDevIdx = FileIOUtil.myNim.DeviceList.IndexOf(myDev)
                        sceneDevIdx = scene.SceneToNimMap(nimDevIdx).SceneDevIndex

                        FileIOUtilLogDebug("Deploying Device: " & myDev.TypeDescription)
                        FileIOUtil.myNim.IgnoreNetworkChanges = True
                        ' skipWriteResource is True for every write here, and projFlag comes from
                        ' InitiateSceneTransfer.
                        scene.SceneDevices(sceneDevIdx).TransferDevToNIM(myDev, _
                                                                      skipWriteResource, projFlag)
                        myDeployedDev = myDev
                        FileIOUtilLogDebug("New device in process: " & myDeployedDev.TypeDescription)
                    Else
                        ' SUCCESS requires an empty order, a quiet link and no device waiting for
                        ' confirmation.
                        retSts = DeviceTransferStatusType.TRANSFER_SUCCESS
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any exception ends this step with TRANSFER_ERROR, which the caller turns into an
            ' aborted load.
            retSts = DeviceTransferStatusType.TRANSFER_ERROR
            Console.WriteLine("EXCEPTION: Scene.TransferSceneToNim")
        Finally
            ' Restores network-change handling on every exit from this call, including errors.
            FileIOUtil.myNim.IgnoreNetworkChanges = False
        End Try

        Return retSts

    End Function

    ''' <summary>
    ''' Online tick handler. The timer is disabled on entry. Each branch that continues turns it
    ''' back on. Each final branch clears the load-in-progress flag, usually raises
    ''' TransferToNIMEvent, and detaches the handler, which leaves the timer stopped.
    ''' </summary>
    Private Sub OnlineTransferEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs)

        Static nimMsgWaitTickCount As Integer = 0
        Dim finalStringMess As String
        Dim myStatus As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS


        Dim skipWriteResource As Boolean = True

        ' Disable the timer while processing
        myTimer.Enabled = False

        Select Case TransferState
            Case StateType.DEALLOC_CONTENTIONS
                ' Get an initial count of outstanding NIM transactions in NIM before asynchronous dealloc attempt
                nimMsgWaitTickCount = TransferGetOutstandingNimMsgCount()
                Dim devs As Integer = FileIOUtil.myNim.DeviceList.Count
                ' The device count is checked again on every dealloc tick, so a device joining or
                ' leaving ends the load.
                If (devs <> scene.SceneDevices.Count) Then
                    ' ScenePresets dev not same as NimDevices dev
                    myStatus = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
                    TransferState = StateType.COMPLETE_ERROR
                    FileIOUtil.FileIOUtilSetLoadInProgress(False)
                    Dim topSts As DeviceTransferStatusType
                    Dim topString As String
                    topSts = DeviceTransferStatusType.TRANSFER_ERROR
                    topString = TRANSFER_ERROR_STRING_DEVICE_COUNT_DIFFERS
                    RaiseEvent TransferToNIMEvent(topSts, topString)
                    RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                Else
                    ' Attempt to dealloc the contentions -- State Machine exit will be controlled by event handler
                    Dim contentionSts As SceneContentionStsType
                    contentionSts = DeallocOnlineResourceContentions(resourceTbl)
                    ' REMOVED leads to PAUSE, not straight to deployment.
                    If (contentionSts = SceneContentionStsType.CONTENTION_REMOVED) Then
                        TransferState = StateType.PAUSE
                        FileIOUtilLogDebug("FIO contentions removed.")
                        timerCount = 0
                        myTimer.Enabled = True
                    ElseIf (contentionSts = SceneContentionStsType.CONTENTION_REMOVAL_MOVING) Then
                        ' Dealloc moving forward, restart the timeout
                        timerCount = 0
                        myTimer.Enabled = True
                    Else
                        ' Timed out while waiting for transaction completion, Abort the Preset Load process
                        timerCount += 1
                        ' Only STUCK ticks count toward the limit: 40 in a row at 300 ms, about 12
                        ' s, end the load.
                        If timerCount < Transfer_Timeout_Dealloc_Ticks Then
                            myTimer.Enabled = True
                        Else
                            FileIOUtil.FileIOUtilSetLoadInProgress(False)
                            TransferState = StateType.COMPLETE_ERROR
                            Dim topSts As DeviceTransferStatusType
                            Dim topString As String
                            topSts = DeviceTransferStatusType.TRANSFER_ERROR
                            topString = TRANSFER_ERROR_STRING_DEALLOC_TIMEOUT
                            RaiseEvent TransferToNIMEvent(topSts, topString)
                            RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                            FileIOUtilLogDebug("FIO Res dealloc timeout. ")
                        End If
                    End If
                End If

            Case StateType.PAUSE

                ' Delay several ticks, to allow outstanding NIM WRITEs to be processed by NIM.
                Static waitCount As Integer = 4
                ' waitCount counts down 4, 3, 2, 1, 0 and the fifth tick moves on, so the pause
                ' lasts five ticks, about 1.5 s at 300 ms. It is reset to 4 for the next transfer.
                If (waitCount > 0) Then
                    waitCount -= 1
                Else
                    TransferState = StateType.DEPLOY_INITIATE
                    waitCount = 4
                End If
                timerCount = 0
                myTimer.Enabled = True

            Case StateType.DEPLOY_INITIATE
                ' Initialize parameters to be transfered to init == TRUE
                Dim transferSts As DeviceTransferStatusType
                ' initFlag True rebuilds the device order and may already write the first device
                ' in this same call.
                transferSts = TransferOnlineDeviceParams(resourceTbl, True)
                If transferSts = DeviceTransferStatusType.TRANSFER_ERROR Then
                    TransferState = StateType.COMPLETE_ERROR
                    finalStringMess = TRANSFER_ERROR_STRING_TRANSFER_DEVICE_PARAM_ERROR
                    transferSts = DeviceTransferStatusType.TRANSFER_ERROR
                    FileIOUtil.FileIOUtilSetLoadInProgress(False)
                    RaiseEvent TransferToNIMEvent(transferSts, finalStringMess)
                    RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                Else
                    ' SUCCESS here means no device was left to write, so deployment is skipped and
                    ' FINALIZE comes next.
                    If transferSts = DeviceTransferStatusType.TRANSFER_SUCCESS Then
                        TransferState = StateType.FINALIZE
                        FileIOUtilLogDebug("FIO Scene xfer complete. Finalizing...")
                    Else
                        TransferState = StateType.DEPLOY_SCENE
                        FileIOUtilLogDebug("FIO scene xfering...")
                    End If
                    timerCount = 0
                    myTimer.Enabled = True
                End If

            Case StateType.DEPLOY_SCENE
                ' Initialize parameters to be transfered to init == FALSE
                Dim devs As Integer = FileIOUtil.myNim.DeviceList.Count
                ' The device count is checked on every deployment tick before the next step runs.
                If (devs <> scene.SceneDevices.Count) Then
                    ' ScenePresets dev not same as NimDevices dev
                    myStatus = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
                    FileIOUtil.FileIOUtilSetLoadInProgress(False)
                    TransferState = StateType.COMPLETE_ERROR
                    Dim topSts As DeviceTransferStatusType
                    Dim topString As String
                    topSts = DeviceTransferStatusType.TRANSFER_ERROR
                    topString = TRANSFER_ERROR_STRING_DEVICE_COUNT_DIFFERS
                    RaiseEvent TransferToNIMEvent(topSts, topString)
                    RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                    FileIOUtilLogDebug("FIO Dev xfer error. Nim dev cnt: " & devs.ToString)
                Else
                    ' Continue to transfer parameters until all devices are transferred
                    Dim transferSts As DeviceTransferStatusType
                    transferSts = TransferOnlineDeviceParams(resourceTbl)
                    If transferSts = DeviceTransferStatusType.TRANSFER_ERROR Then
                        TransferState = StateType.COMPLETE_ERROR
                        finalStringMess = TRANSFER_ERROR_STRING_TRANSFER_DEVICE_PARAM_ERROR
                        transferSts = DeviceTransferStatusType.TRANSFER_ERROR
                        FileIOUtil.FileIOUtilSetLoadInProgress(False)
                        RaiseEvent TransferToNIMEvent(transferSts, finalStringMess)
                        RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                    ElseIf transferSts = DeviceTransferStatusType.TRANSFER_SUCCESS Then
                        FileIOUtilLogDebug("FIO Scene xfer complete. Finalizing...")
                        ' Finalizing starts on the next tick.
                        TransferState = StateType.FINALIZE
                        timerCount = 0
                        myTimer.Enabled = True
                    ElseIf (transferSts = DeviceTransferStatusType.TRANSFER_ONGOING) Then
                        ' Transfer is still making progress, restart the timeout
                        timerCount = 0
                        myTimer.Enabled = True
                    Else
                        ' Timed out while waiting for transaction completion, Abort the Preset Load process
                        timerCount += 1
                        ' 60 STUCK ticks in a row at 300 ms, about 18 s, end the load. An ONGOING
                        ' result resets the count, so a slow deployment that is still moving is
                        ' not cut off.
                        If timerCount < Transfer_Timeout_Alloc_Ticks Then
                            myTimer.Enabled = True
                        Else
                            FileIOUtil.FileIOUtilSetLoadInProgress(False)
                            TransferState = StateType.COMPLETE_ERROR
                            transferSts = DeviceTransferStatusType.TRANSFER_ERROR
                            finalStringMess = TRANSFER_ERROR_STRING_ALLOC_TIMEOUT
                            RaiseEvent TransferToNIMEvent(transferSts, finalStringMess)
                            RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                            FileIOUtilLogDebug("FIO Deployment xfer error.")
                        End If
                    End If
                End If

            Case StateType.FINALIZE
                ' Short delay, (1 tick) to allow last WRITES to complete before 
                ' committing the last WRITES to the network
                If (FileIOUtil.myNim.OutstandingStatusRequestMsgCt = 0) AndAlso _
                    (FileIOUtil.myNim.UnsentTxMsgCt = 0) Then
                    ' Success needs both in-flight counters at zero on the same tick.
                    TransferState = StateType.COMPLETE_SUCCESS
                    FileIOUtilLogDebug("FIO Scene xfer finalized.")
                    timerCount = 0
                    myTimer.Enabled = True
                Else
                    '  Log the string name of the asynch reads
                    If (FileIOUtil.myNim.OutstandingStatusRequestMsgCt > 0) Then
                        FileIOUtilLogDebug("OutstandingStatusRequestMsgCt: " & FileIOUtil.myNim.OutstandingStatusRequestMsgCt.ToString)
                    End If
                    If (FileIOUtil.myNim.UnsentTxMsgCt > 0) Then
                        FileIOUtilLogDebug("UnsentTxMsgCt: " & FileIOUtil.myNim.UnsentTxMsgCt.ToString)
                    End If

                    timerCount += 1
                    ' Finalize gives up after 40 busy ticks in a row.
                    If timerCount < Transfer_Timeout_Finalize_Ticks Then
                        myTimer.Enabled = True
                    Else
                        FileIOUtil.FileIOUtilSetLoadInProgress(False)
                        TransferState = StateType.COMPLETE_ERROR
                        Dim topSts As DeviceTransferStatusType
                        Dim topString As String
                        topSts = DeviceTransferStatusType.TRANSFER_ERROR
                        topString = TRANSFER_ERROR_STRING_TRANSFER_FINALIZE_ERROR
                        RaiseEvent TransferToNIMEvent(topSts, topString)
                        RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                    End If
                End If


            ' Reached on the tick after FINALIZE or after offline deployment is confirmed. It
            ' reports success with the text OK!.
            Case StateType.COMPLETE_SUCCESS
                ' Notify SCP of final status
                Dim topSts As DeviceTransferStatusType
                Dim topString As String
                topSts = DeviceTransferStatusType.TRANSFER_SUCCESS
                topString = "OK!"
                FileIOUtil.FileIOUtilSetLoadInProgress(False)
                RaiseEvent TransferToNIMEvent(topSts, topString)
                RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                FileIOUtilLogDebug("FIO Scene Xfer Success.")

            ' Also taken for states with no case here, such as PAUSE offline or DEPLOY_VERIFY. It
            ' ends the transfer without raising TransferToNIMEvent.
            Case Else ' State Machine error
                RemoveHandler myTimer.Tick, AddressOf OnlineTransferEventProcessor
                FileIOUtil.FileIOUtilSetLoadInProgress(False)
                TransferState = StateType.COMPLETE_ERROR
                FileIOUtilLogDebug("FIO Xfer state machine error.")

        End Select
        Return
    End Sub

    ''' <summary>
    ''' Offline deallocation in a single pass. For each device holding flagged resources, all of
    ''' them are deactivated and then committed with one SendCommitChanges. It works on a local copy
    ''' of the flags, so resTbl stays as ConfirmOfflineDeallocations expects it.
    ''' </summary>
    Private Sub DeallocOfflineResourceContentions(ByVal resTbl() As ResourceTableEntryType)
        Dim myNimDevId As Integer
        Dim myDev As NMIDevice
        Dim myContentionFlagArray() As Boolean
        Dim contentionTagResult As SceneContentionStsType
        contentionTagResult = SceneContentionStsType.CONTENTION_REMOVAL_STUCK

        ReDim myContentionFlagArray(MAX_RESOURCE_IDX)

        Dim contentionTblContainsContention As Boolean = False

        ' Make copy of contention flags
        For resId As Integer = 0 To MAX_RESOURCE_IDX
            myContentionFlagArray(resId) = resTbl(resId).contentionFlag
            If (myContentionFlagArray(resId) = True) Then
                contentionTblContainsContention = True
            End If
        Next

        ' Deallocation one by one, all contentions of a device at once
        ' Note: Need to give an assurance that the GUID for everything is still valid
        For resId As Integer = 0 To MAX_RESOURCE_IDX
            If (myContentionFlagArray(resId) = True) Then
                ' Disable contention flag for all PresetAudio to be used by this device
                Dim contentionTagDeallocated As Boolean = False
                myNimDevId = resTbl(resId).nimDev
                myDev = FileIOUtil.myNim.DeviceList(myNimDevId)
                myDev.AllowUserChangeProcessing = False
                ' Starts at resId because earlier flagged entries were already cleared when the
                ' device holding them was processed.
                For myId As Integer = resId To MAX_RESOURCE_IDX
                    If (myContentionFlagArray(myId) = True) Then
                        If (resTbl(myId).nimDev = myNimDevId) Then
                            myContentionFlagArray(myId) = False
                            If myId < MAX_AUDIO_SLOT Then
                                Dim myChanIdx As Integer
                                myChanIdx = ConvertInSlotToChan(myDev, myId)
                                If (myChanIdx <> INVALID_CHANNEL_NUM) Then
                                    myDev.AudioInChans(myChanIdx).ActiveFlag = False
                                    contentionTagDeallocated = True
                                End If
                            Else
                                Dim myVdcSlot As Integer
                                Dim myPortId As Integer
                                myVdcSlot = myId - MAX_AUDIO_SLOT
                                myPortId = ConvertVdcSlotToPort(myDev, myVdcSlot)
                                If (myPortId <> INVALID_CHANNEL_NUM) Then
                                    myDev.VdcPorts(myPortId).TxActiveFlag = False
                                    contentionTagDeallocated = True
                                End If
                            End If
                        End If
                    End If
                Next
                myDev.SendCommitChanges()
                myDev.AllowUserChangeProcessing = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns STUCK as soon as any flagged slot held in the NIM still reads active. Slots whose
    ''' channel or port can no longer be found count as removed. Its only results are REMOVED and
    ''' STUCK.
    ''' </summary>
    Public Function ConfirmOfflineDeallocations(ByVal resTbl() As ResourceTableEntryType) As SceneContentionStsType
        Dim retSts As SceneContentionStsType = SceneContentionStsType.CONTENTION_REMOVED
        Dim resId As Integer

        For resId = 0 To MAX_RESOURCE_IDX
            Dim nimDevIdx As Integer
            nimDevIdx = resTbl(resId).nimDev
            If (nimDevIdx <> RESOURCE_UNUSED) Then
                If (resTbl(resId).contentionFlag = True) Then
                    Dim myDev As NMIDevice
                    myDev = FileIOUtil.myNim.DeviceList(nimDevIdx)
                    If resId < MAX_AUDIO_SLOT Then
                        ' Process Audio contention if dev is a mixer
                        Dim chanIdx As Integer
                        chanIdx = ConvertInSlotToChan(myDev, resId)
                        If (chanIdx <> INVALID_CHANNEL_NUM) Then
                            If (myDev.AudioInChans(chanIdx).ActiveFlag = True) Then
                                retSts = SceneContentionStsType.CONTENTION_REMOVAL_STUCK
                                Exit For
                            End If
                        End If
                    Else
                        ' Process Video contention
                        Dim myPortId As Integer
                        Dim vdcSlotId As Integer
                        vdcSlotId = resId - MAX_AUDIO_SLOT
                        myPortId = ConvertVdcSlotToPort(myDev, vdcSlotId)
                        If (myPortId <> INVALID_CHANNEL_NUM) Then
                            If (myDev.VdcPorts(myPortId).TxActiveFlag = True) Then
                                retSts = SceneContentionStsType.CONTENTION_REMOVAL_STUCK
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next

        Return retSts
    End Function

    ''' <summary>
    ''' Writes every device's preset in one call, the device furthest from the control master first,
    ''' using the same hop-based keys as the online path. It does not wait for confirmation; the
    ''' DEPLOY_SCENE tick does that. It returns SUCCESS after the writes or ERROR on a count
    ''' mismatch.
    ''' </summary>
    Private Function TransferOfflineDeviceParams(ByVal resTbl() As ResourceTableEntryType) As DeviceTransferStatusType
        Dim myNimDevId As Integer
        Dim newDevId As Integer
        Dim myNimDev As NMIDevice
        Dim myNimDevList As SortedList(Of UInteger, NMIDevice)
        Dim KeyModifier As UInteger
        Dim currentSenderDevIdx As Integer
        Dim retSts As DeviceTransferStatusType = DeviceTransferStatusType.TRANSFER_STUCK
        Dim skipWriteResource As Boolean = True

        ' Initialize descending-order-sorted list of devices
        myNimDevList = New SortedList(Of UInteger, NMIDevice)
        ' Sort Device List from Highest hopToCtrlMaster at beginning of the list
        ' to the lowest hopToCtrlMaster at the end
        myNimDevId = FileIOUtil.myNim.DeviceList.Count

        ' myNimDevId holds the device count here, not an index.
        If myNimDevId <> scene.SceneDevices.Count Then
            ' ScenePresets dev Not same As NimDevices dev
            FileIOUtilLogDebug("FIO Scene.XferDevParams dev mismatch.")
            retSts = DeviceTransferStatusType.TRANSFER_ERROR
        Else
            ' Initialize sorted device list and device indices
            myNimDevList.Clear()

            For newDevId = 0 To myNimDevId - 1
                myNimDev = FileIOUtil.myNim.DeviceList(newDevId)
                ' Same key as online: hops shifted left by 16, plus 1 for each earlier device with
                ' the same hop count.
                KeyModifier = CType(myNimDev.HopsToCtrlMaster, UInteger) << 16
                While (myNimDevList.ContainsKey(KeyModifier) = True)
                    KeyModifier += 1UI
                End While
                FileIOUtilLogDebug("Adding Key: " & KeyModifier.ToString)
                myNimDevList.Add(KeyModifier, myNimDev)
            Next
            FileIOUtilLogDebug("Done initializing...")

            ' Transfer device parameters from Scene to the NIM 
            While (myNimDevList.Count > 0)
                myNimDev = myNimDevList.Last.Value
                newDevId = FileIOUtil.myNim.DeviceList.IndexOf(myNimDev)
                currentSenderDevIdx = scene.SceneToNimMap(newDevId).SceneDevIndex

                FileIOUtilLogDebug("Writing Device: " & myNimDev.DeviceLabel)
                FileIOUtil.myNim.IgnoreNetworkChanges = True
                scene.SceneDevices(currentSenderDevIdx).TransferDevToNIM(myNimDev, skipWriteResource, projFlag)
                ' Removing the last entry after each write moves on to the next deepest device.
                myNimDevList.RemoveAt(myNimDevList.Count - 1)
            End While
            FileIOUtil.myNim.IgnoreNetworkChanges = False
            retSts = DeviceTransferStatusType.TRANSFER_SUCCESS
        End If
        Return retSts
    End Function

    ''' <summary>
    ''' Deployment is complete when every scene device compares IDENTICAL to its mapped NIM device,
    ''' and the first difference reports ONGOING. Here SceneToNimMap is indexed by scene position
    ''' and gives NimDevIndex.
    ''' </summary>
    Public Function ConfirmOfflineDeployment(ByVal resTbl() As ResourceTableEntryType) As SceneDeploymentStsType
        Dim retSts As SceneDeploymentStsType = SceneDeploymentStsType.DEPLOYMENT_COMPLETE
        Dim myDevId As Integer
        Dim mydevs As Integer = scene.SceneDevices.Count - 1

        For myDevId = 0 To mydevs
            Dim myNimDevId As Integer
            myNimDevId = scene.SceneToNimMap(myDevId).NimDevIndex
            If scene.SceneDevices(myDevId).Compare(myNimDevId, False) <> FileIOCompareSts.IDENTICAL Then
                retSts = SceneDeploymentStsType.DEPLOYMENT_ONGOING
                Exit For ' First occurrence is sufficient
            End If
        Next

        Return retSts
    End Function

    ''' <summary>
    ''' Offline tick handler, with the same timer handling as the online one. It confirms the
    ''' deallocations, writes every device in that same tick, and then polls until each device
    ''' matches its scene preset.
    ''' </summary>
    Private Sub OfflineTransferEventProcessor(ByVal myObject As Object, ByVal myEventArgs As EventArgs)

        Dim finalStringMess As String
        Dim myStatus As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS

        ' Skip Write of INPUT/NetXfer Resources = True
        Dim Skip_WriteInputNetXfer As Boolean = True

        ' Disable the timer while processing
        myTimer.Enabled = False

        Select Case TransferState
            Case StateType.DEALLOC_CONTENTIONS
                Dim devs As Integer = FileIOUtil.myNim.DeviceList.Count
                If (devs <> scene.SceneDevices.Count) Then
                    ' ScenePresets dev not same as NimDevices dev
                    myStatus = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
                    TransferState = StateType.COMPLETE_ERROR
                    FileIOUtil.FileIOUtilSetLoadInProgress(False)
                    Dim topSts As DeviceTransferStatusType
                    Dim topString As String
                    topSts = DeviceTransferStatusType.TRANSFER_ERROR
                    topString = TRANSFER_ERROR_STRING_DEVICE_COUNT_DIFFERS
                    RaiseEvent TransferToNIMEvent(topSts, topString)
                    RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                Else
                    ' Confirm the contentions were deallocated
                    Dim contentionSts As SceneContentionStsType
                    ' Device parameters are written only when every flagged slot reads inactive,
                    ' and they are all written in this same tick.
                    contentionSts = ConfirmOfflineDeallocations(resourceTbl)
                    If (contentionSts = SceneContentionStsType.CONTENTION_REMOVED) Then
                        FileIOUtilLogDebug("FIO contentions removed.")
                        Dim transferSts As DeviceTransferStatusType
                        transferSts = TransferOfflineDeviceParams(resourceTbl)
                        If transferSts = DeviceTransferStatusType.TRANSFER_ERROR Then
                            TransferState = StateType.COMPLETE_ERROR
                            finalStringMess = TRANSFER_ERROR_STRING_TRANSFER_DEVICE_PARAM_ERROR
                            transferSts = DeviceTransferStatusType.TRANSFER_ERROR
                            FileIOUtil.FileIOUtilSetLoadInProgress(False)
                            RaiseEvent TransferToNIMEvent(transferSts, finalStringMess)
                            RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                        Else
                            FileIOUtilLogDebug("FIO Scene xfer sent to NIM.")
                            TransferState = StateType.DEPLOY_SCENE
                            timerCount = 0
                            myTimer.Enabled = True
                        End If
                    ElseIf contentionSts = SceneContentionStsType.CONTENTION_REMOVAL_STUCK Then
                        ' Dealloc stuck, Retry the process for a set amount of time
                        timerCount += 1
                        ' 60 STUCK ticks at 200 ms, about 12 s, end the load.
                        If timerCount < Transfer_Timeout_Dealloc_Ticks Then
                            myTimer.Enabled = True
                        Else
                            FileIOUtil.FileIOUtilSetLoadInProgress(False)
                            TransferState = StateType.COMPLETE_ERROR
                            Dim topSts As DeviceTransferStatusType
                            Dim topString As String
                            topSts = DeviceTransferStatusType.TRANSFER_ERROR
                            topString = TRANSFER_ERROR_STRING_DEALLOC_TIMEOUT
                            RaiseEvent TransferToNIMEvent(topSts, topString)
                            RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                            FileIOUtilLogDebug("FIO Res dealloc timeout. ")
                        End If
                    Else
                        ' Dealloc error
                        FileIOUtil.FileIOUtilSetLoadInProgress(False)
                        TransferState = StateType.COMPLETE_ERROR
                        Dim topSts As DeviceTransferStatusType
                        Dim topString As String
                        topSts = DeviceTransferStatusType.TRANSFER_ERROR
                        topString = TRANSFER_ERROR_STRING_DEALLOC_ERROR
                        RaiseEvent TransferToNIMEvent(topSts, topString)
                        RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                        FileIOUtilLogDebug("FIO Res dealloc error")
                    End If
                End If

            Case StateType.DEPLOY_SCENE
                Dim devs As Integer = FileIOUtil.myNim.DeviceList.Count
                If (devs <> scene.SceneDevices.Count) Then
                    ' ScenePresets dev not same as NimDevices dev
                    myStatus = ValidationStsType.VALIDATION_ERROR_DEVICE_COUNT_DIFFER
                    FileIOUtil.FileIOUtilSetLoadInProgress(False)
                    TransferState = StateType.COMPLETE_ERROR
                    Dim topSts As DeviceTransferStatusType
                    Dim topString As String
                    topSts = DeviceTransferStatusType.TRANSFER_ERROR
                    topString = TRANSFER_ERROR_STRING_DEVICE_COUNT_DIFFERS
                    RaiseEvent TransferToNIMEvent(topSts, topString)
                    RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                    FileIOUtilLogDebug("FIO Dev xfer error. Nim dev cnt: " & devs.ToString)
                Else
                    Dim deploySts As SceneDeploymentStsType
                    ' Polled on every tick. Each ONGOING result counts toward the 90-tick limit
                    ' (18 s), since nothing resets the count in this state.
                    deploySts = ConfirmOfflineDeployment(resourceTbl)
                    ' On success the COMPLETE_SUCCESS report follows on the next tick.
                    If (deploySts = SceneDeploymentStsType.DEPLOYMENT_COMPLETE) Then
                        TransferState = StateType.COMPLETE_SUCCESS
                        timerCount = 0
                        myTimer.Enabled = True
                    ElseIf deploySts = SceneDeploymentStsType.DEPLOYMENT_ONGOING Then
                        timerCount += 1
                        If timerCount < Transfer_Timeout_Alloc_Ticks Then
                            myTimer.Enabled = True
                        Else
                            FileIOUtil.FileIOUtilSetLoadInProgress(False)
                            TransferState = StateType.COMPLETE_ERROR
                            Dim topSts As DeviceTransferStatusType
                            Dim topString As String
                            topSts = DeviceTransferStatusType.TRANSFER_ERROR
                            topString = TRANSFER_ERROR_STRING_ALLOC_TIMEOUT
                            RaiseEvent TransferToNIMEvent(topSts, topString)
                            RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                            FileIOUtilLogDebug("FIO Deployment xfer error.")
                        End If
                    Else
                        FileIOUtil.FileIOUtilSetLoadInProgress(False)
                        TransferState = StateType.COMPLETE_ERROR
                        Dim topSts As DeviceTransferStatusType
                        Dim topString As String
                        topSts = DeviceTransferStatusType.TRANSFER_ERROR
                        topString = TRANSFER_ERROR_STRING_ALLOC_ERROR
                        RaiseEvent TransferToNIMEvent(topSts, topString)
                        RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                        FileIOUtilLogDebug("FIO Deployment xfer error.")
                    End If
                End If

            Case StateType.COMPLETE_SUCCESS
                ' Notify SCP of final status
                Dim topSts As DeviceTransferStatusType
                Dim topString As String
                topSts = DeviceTransferStatusType.TRANSFER_SUCCESS
                topString = "OK!"
                FileIOUtil.FileIOUtilSetLoadInProgress(False)
                RaiseEvent TransferToNIMEvent(topSts, topString)
                RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                FileIOUtilLogDebug("FIO Scene Xfer Success.")

            Case Else ' State Machine error
                RemoveHandler myTimer.Tick, AddressOf OfflineTransferEventProcessor
                FileIOUtil.FileIOUtilSetLoadInProgress(False)
                TransferState = StateType.COMPLETE_ERROR
                FileIOUtilLogDebug("FIO Xfer state machine error.")

        End Select
        Return
    End Sub

#End Region

End Class
