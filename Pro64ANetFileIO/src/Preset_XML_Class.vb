Option Explicit On
Imports System.Reflection

Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager


''' <summary>
''' Holds one device's settings as plain properties and lists, so they can be written to XML and
''' read back. TransferDevFromNIM fills the object from a live NMIDevice. TransferDevToNIM
''' pushes the stored values back onto a device. Compare checks a device in the manager's list
''' against the stored values without changing it. SceneFlag and projFlag widen how much is
''' captured, written and compared.
''' </summary>
Public Class Preset_XML_Class

    ''' <summary>
    ''' Byte-backed enum. PRESET, SCENE and PROJECT take the implicit values 0, 1 and 2, and
    ''' UNDEFINED is pinned to 255 so it stays clear of that run.
    ''' </summary>
    Public Enum TransferDevType As Byte
        PRESET
        SCENE
        PROJECT
        UNDEFINED = 255
    End Enum

    ''' <summary>
    ''' Sizes the default channel lists that TransferDevFromNIM always builds. It is also the
    ''' upper bound every channel-count guard checks, so an index below a guarded count always
    ''' falls inside those 64 entries.
    ''' </summary>
    Const DEVICE_CHAN_MAX As Integer = 64 'Constrained by Anet to 64 channels per device, not 256.
    ''' <summary>
    ''' Starting output level given to each of the 64 default output entries, before any device
    ''' value replaces it.
    ''' </summary>
    Public Const AUDIO_OUT_LEVEL_DEFAULT As Integer = 16

    ''' <summary>
    ''' Backing fields for the public Tag properties further down. The methods read and write
    ''' through the properties, so the trimming in LocationTextTag and UserLabelTextTag applies
    ''' to every access.
    ''' </summary>
    Private mAnetPortCtTag As Byte
    Private mAppFirmwareRevTag As String
    Private mAppIdTag As UInt16
    Private mAsiPortLabelListTag As List(Of String)
    Private mBeaconModeTag As Boolean
    Private mBootFirmwareRevTag As String
    ''' <summary>
    ''' Assigned from the device only when it reports at least one chip revision. Otherwise it
    ''' keeps whatever it held before, which is Nothing on a fresh object.
    ''' </summary>
    Private mChipFirmwareRevTag As List(Of String)
    Private mClkMasterAllowedFlagTag As Boolean
    Private mClkMasterFlagTag As Boolean
    ''' <summary>
    ''' Stores the device's DesiredClkSource. Compare checks this value for 6416dio and
    ''' AllFrame devices; the actual source sits in the next field and is only recorded.
    ''' </summary>
    Private mClkSourceTag As DeviceClkSource
    Private mClkSourceActualTag As DeviceClkSource
    Private mCtrlClkMCapabilityTag As CtrlClkMasterCapableId
    Private mCtrlMasterFlagTag As Boolean
    Private mClkMasterPortTag As Byte
    Private mCtrlMasterPortTag As Byte
    Private mDataRxPortTag As Byte
    Private mDeviceFunctionalFlagTag As Boolean
    Private mDeviceLabelTag As String
    Private mEditLockFlagTag As Boolean
    ''' <summary>
    ''' Backs LocationTextTag, whose accessors trim the text and turn Nothing into String.Empty.
    ''' </summary>
    Private mLocationLabelTag As String
    Private mMicCtrlCapableFlagTag As Boolean
    Private mMcsSyncModeFlagTag As Boolean
    Private mMergerPortLabelListTag As List(Of String)
    Private mNetworkIdTag As UInt16
    Private mRciMonitorOutputSlotTag As Byte
    Private mRemoteCtrlGroupTag As RemoteCtrlGroupId
    Private mTimeStampTag As DateTime
    Private mTypeIdTag As DeviceTypeId
    Private mTypeDescrTag As String
    Private mUniqueIDTag As System.Guid
    Private mUserDataTag As Object
    Private mUserLabelTextTag As String
    ''' <summary>
    ''' The Y2 flags hold device values only for 6416Y2 and 6416Y2R types. Every
    ''' capture resets them to False first.
    ''' </summary>
    Private mY2My16ModeFlagTag As Boolean
    Private mY2SwitchBypassFlagTag As Boolean
    Private mY2DB9CtrlFlagTag As Boolean
    Private mY2Ctrl01To16FlagTag As Boolean
    Private mY2Ctrl17To32FlagTag As Boolean
    Private mY2Ctrl33To48FlagTag As Boolean
    Private mY2Ctrl49To64FlagTag As Boolean

    ''' <summary>
    ''' Number of module slots the device really reported. The slot list itself is always padded
    ''' to 16 entries in scene mode, so Compare uses this count, not the list length.
    ''' </summary>
    Private mAllFrameModuleCountTag As Integer
    Private mStandbySoftFlagTag, mStandbyHardFlagTag, mStandbyModeStatusFlagTag As Boolean
    Private mThermalWarningFlagTag, mThermalErrorFlagTag, mLedDarkModeFlagTag As Boolean
    Private mThermalMeasurementMainTag, mUart0SrcSlotTag, mUart1SrcSlotTag, mGpioSrcSlotTag As Byte

    ''' <summary>
    ''' Routing base slots and the manual Anet port configs. They are reset to fixed defaults on
    ''' each capture and replaced only when the device's channel count is in range.
    ''' </summary>
    Private mAudioInBaseSlotTag, mAudioOutBaseSlotTag As Byte
    ''' <summary>
    ''' Raw channel counts copied from the device even when out of range. The per-channel lists
    ''' do not depend on these counts.
    ''' </summary>
    Private mAudioInChanCtTag, mAudioOutChanCtTag As Integer
    Private mAudioInManualAnetTxCfgTag, mAudioOutManualAnetRxCfgTag As AnetPortConfigId

    ''' <summary>
    ''' Created empty at construction so TransferDevFromNIM can Clear and refill them without a
    ''' null check. Each setter below can swap in another list.
    ''' </summary>
    Private mAudioInChans As New List(Of AudioInClass)
    Private mAudioOutChans As New List(Of AudioOutClass)
    Private mAsiPorts As New List(Of ASIPortClass)
    Private mMergerPorts As New List(Of MergerPortClass)
    Private mVdcPorts As New List(Of VDCPortClass)
    Private mAllFrameModuleSlots As New List(Of AllFrameModuleClass)
    Private mFanMeasurements As New List(Of FanClass)
    ''' <summary>
    ''' Scene-level UI data copied from the device's UserData object, plus the ASI zone views
    ''' that are copied on every transfer.
    ''' </summary>
    Private mUI_Device As New UI_Device_Entry_Class
    ''' <summary>
    ''' Filled only in scene mode for devices that are not control master. It records the
    ''' neighbour reached through CtrlMasterPortTag and which of that neighbour's ports leads
    ''' back here.
    ''' </summary>
    Private mParent_Device As New Parent_Device_Class
    Private mFileFormatIDTag As String
    Private mAppVersionTag As String
    Private mFileIODLLVersionTag As String
    Private mNimDLLVersionTag As String

    ''' <summary>
    ''' Parameterless constructor. All state comes from the field initialisers above.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Serialises the whole object, including the channel, port and module lists, to filepath
    ''' through XMLUtil.
    ''' </summary>
    Public Sub SaveToXML(ByVal filepath As String)
        XMLUtil.XMLUtil_SaveToXML(Me, filepath)
    End Sub

    ''' <summary>
    ''' Returns a new instance built from the file and leaves Me untouched, so the caller must
    ''' use the returned object.
    ''' </summary>
    Public Function LoadFromXml(Of T)(ByVal filePath As String) As T
        Return XMLUtil.XMLUtil_LoadFromXML(Of T)(filePath)
    End Function

#Region " PRESET<->NIM Transfers "
    ''' <summary>
    ''' Resets the object to defaults, then copies the device's state over them. Base identity,
    ''' firmware, clock, standby and thermal values are copied on every call. SceneFlag adds
    ''' labels, UI data, VDC ports, modules, fans and the parent link. projFlag, on top of
    ''' SceneFlag, adds merger labels and lets ASI labels come from the device. The type
    ''' parameter T plays no part in the body.
    ''' </summary>
    Public Sub TransferDevFromNIM(Of T)(ByVal device As NMIDevice, ByVal SceneFlag As Boolean, Optional ByVal projFlag As Boolean = False)

        Dim i, j As Integer

        Dim audioInChan As NMIAudioInputChan 'create temp
        Dim audioOutChan As NMIAudioOutputChan 'create temp
        Dim asiLabelList As List(Of String)
        Dim SrcSlot As Byte
        Dim DevPort As Byte
        Dim parentDev As NMIDevice
        Dim userDataEntry As UI_Device_Entry_Class

        Dim assemInfo As [Assembly]
        Dim assemName As AssemblyName
        Dim FileIOversNum As String = ""
        Dim nimVersNum As String = ""
        Dim numModSlots As Integer
        Dim FileIODllId As String = ""

        'ADD DLL Version Info to Header
        Try
            ' Reads the version numbers of the assemblies that hold Project_XML_Class and
            ' NetworkManagerInterface. If either lookup throws, the error is logged and any
            ' version not yet read stays an empty string.
            assemInfo = [Assembly].GetAssembly(GetType(Project_XML_Class))
            assemName = assemInfo.GetName
            FileIOversNum = assemName.Version.ToString

            assemInfo = [Assembly].GetAssembly(GetType(NetworkManagerInterface))
            assemName = assemInfo.GetName
            nimVersNum = assemName.Version.ToString
        Catch
            FileIOUtilLogError("XferDevFromNim Exception on DLL lookup.")
        End Try

        ' Header version fields are refreshed on every capture, so a saved file records the
        ' builds that produced it.
        AppVersionTag = My.Application.Info.Version.ToString
        FileIODLLVersionTag = FileIOversNum
        NimDLLVersionTag = nimVersNum

        ' Defaults that stay in place when the device's channel counts fall outside 1..64 and
        ' the guarded blocks below are skipped.
        AudioInBaseSlotTag = 0
        AudioOutBaseSlotTag = 0
        AudioInManualAnetCfgTxTag = 3
        AudioOutManualAnetRxCfgTag = 1
        DeviceLabelTag = String.Empty
        LocationTextTag = String.Empty
        ' The parent location is blanked here because it is only refilled when the scene-mode
        ' parent lookup succeeds.
        ParentDeviceTag.PLocation = String.Empty

        ' These four lists are rebuilt from scratch. AsiPorts, VdcPorts and MergerPorts are
        ' left alone here because later steps rebuild them only when the device has such
        ' ports.
        AudioInChans.Clear()
        AudioOutChans.Clear()
        AllFrameModuleSlots.Clear()
        FanMeasurements.Clear()

        i = 0

        ' Builds exactly 64 default input and output entries, so every guarded channel index
        ' used later exists. For i = 0 the input is labelled "Channel 1", mapped to slot 0,
        ' with SRC on and mic options off.
        Do
            With AudioInChans
                .Add(New AudioInClass)
                With .Item(i)
                    .audioInChannelActiveStatusTag = False
                    .audioInChannelIndexTag = i
                    .audioInChannelTextTag = "Channel " + (i + 1).ToString
                    .audioInChannelMuteStatusTag = False
                    .audioInChannelSlotMappingTag = CByte(i)
                    .audioInChannelMic48VFlagTag = False
                    .audioInChannelMicLowCutFlagTag = False
                    .audioInChannelMicPadFlagTag = False
                    .audioInChannelMicPhaseFlagTag = False
                    .audioInChannelMicGainTag = 0
                    .audioInChannelSRCFlagTag = True
                End With
            End With

            ' Default outputs mirror the inputs: slot i, label "Channel i+1", no source
            ' device, default level, zero attenuation, not active.
            With AudioOutChans
                .Add(New AudioOutClass)
                With .Item(i)
                    .audioOutChannelActiveStatusTag = False
                    .audioOutChannelIndexTag = i
                    .audioOutSrcDevStringTag = ""
                    .audioOutSrcChanNameStringTag = "Channel " + (i + 1).ToString
                    .audioOutChannelSlotMappingTag = CByte(i)
                    .audioOutChannelStereoLinkTag = False
                    .audioOutLevelTag = AUDIO_OUT_LEVEL_DEFAULT
                    .audioOutAttenuationTag = 0
                End With
            End With

            ' The post-test loop stops once i reaches 64, so indexes 0 through 63 are filled.
            i += 1
        Loop Until i = DEVICE_CHAN_MAX

        ' Cleared up front so that device types other than the two Y2-capable ones store
        ' False, not values left over from an earlier capture.
        Y2My16ModeFlagTag = False
        Y2SwitchBypassFlagTag = False
        Y2DB9CtrlFlagTag = False
        Y2Ctrl01To16FlagTag = False
        Y2Ctrl17To32FlagTag = False
        Y2Ctrl33To48FlagTag = False
        Y2Ctrl49To64FlagTag = False

        AllFrameModuleCountTag = 0

        'From NMIDevice (Always Populate)
        AnetPortCtTag = device.AnetPortCt
        ' Port indexes on the device's Anet ports. CtrlMasterPortTag is reused below to pick
        ' the parent device out of PeerDevices.
        ClkMasterPortTag = device.ClkMasterPort
        CtrlMasterPortTag = device.CtrlMasterPort
        DataRxPortTag = device.DataRxPort
        'Firmware Info
        AppFirmwareRevTag = device.AppFirmwareRev
        BeaconModeTag = device.BeaconModeFlag
        BootFirmwareRevTag = device.BootFirmwareRev
        CtrlClkMCapabilityTag = device.CtrlClkMasterCapabilty
        DeviceFunctionalFlagTag = device.DeviceFunctionalFlag
        DeviceLabelTag = device.DeviceLabel
        MicCtrlCapableFlagTag = device.MicCtrlCapableFlag
        NetworkIdTag = device.NetworkId
        TimeStampTag = device.TimeStamp
        TypeIdTag = device.TypeId
        TypeDescrTag = device.TypeDescription
        UniqueIDTag = device.UniqueId

        ClkMasterAllowedFlagTag = device.ClkMasterAllowedFlag
        ClkMasterFlagTag = device.ClkMasterFlag
        ClkSourceTag = device.DesiredClkSource
        ClkSourceActualTag = device.ActualClkSource
        ' Must be copied before the scene block, which reads CtrlMasterFlagTag to decide
        ' whether to look up a parent.
        CtrlMasterFlagTag = device.CtrlMasterFlag
        StandbyHardFlagTag = device.StandbyHardFlag
        StandbySoftFlagTag = device.StandbySoftFlag
        StandbyModeStatusFlagTag = device.StandbyModeStatusFlag
        ThermalWarningFlagTag = device.ThermalWarningFlag
        ThermalErrorFlagTag = device.ThermalErrorFlag
        LedDarkModeFlagTag = device.LedDarkModeFlag
        ThermalMeasurementMainTag = device.ThermalMeasurementMain
        Uart0SrcSlotTag = device.Uart0SrcSlot
        Uart1SrcSlotTag = device.Uart1SrcSlot
        GpioSrcSlotTag = device.GpioSrcSlot

        ' Y2 card settings exist only on these two device types. Both type tests are evaluated
        ' because the code uses Or rather than OrElse.
        If ((device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
            Y2My16ModeFlagTag = device.Y2My16ModeFlag
            Y2SwitchBypassFlagTag = device.Y2SwitchBypassFlag
            Y2DB9CtrlFlagTag = device.Y2DB9CtrlFlag
            Y2Ctrl01To16FlagTag = device.Y2Ctrl01To16Flag
            Y2Ctrl17To32FlagTag = device.Y2Ctrl17To32Flag
            Y2Ctrl33To48FlagTag = device.Y2Ctrl33To48Flag
            Y2Ctrl49To64FlagTag = device.Y2Ctrl49To64Flag
        End If

        ' A device with no chip revisions leaves ChipFirmwareRevTag as it was, not as an empty
        ' list.
        numModSlots = device.ChipFirmwareRev.Count

        If (numModSlots > 0) Then
            ChipFirmwareRevTag = device.ChipFirmwareRev
        End If

        ' Scene-only capture. Everything in this block requires device.UserData to be a
        ' UI_Device_Entry_Class, because each CType on it throws for any other type.
        If (SceneFlag = True) Then

            AppIdTag = device.AppId
            UserLabelTextTag = device.UserLabel
            LocationTextTag = device.LocationLabel
            EditLockFlagTag = device.EditLockFlag
            ' Copies UI fields one by one into this object's own UI_Device, so the preset
            ' keeps its UI_Device_Entry_Class instance, not the device's.
            UI_Device.AppID = CType(device.UserData, UI_Device_Entry_Class).AppID
            UI_Device.DevComments = CType(device.UserData, UI_Device_Entry_Class).DevComments
            UI_Device.DevType = CType(device.UserData, UI_Device_Entry_Class).DevType
            UI_Device.PanelView = CType(device.UserData, UI_Device_Entry_Class).PanelView
            UI_Device.PresetPath = CType(device.UserData, UI_Device_Entry_Class).PresetPath
            UI_Device.UniqueID = CType(device.UserData, UI_Device_Entry_Class).UniqueID
            UI_Device.UniqueIndex = CType(device.UserData, UI_Device_Entry_Class).UniqueIndex
            UI_Device.AppID = CType(device.UserData, UI_Device_Entry_Class).AppID

            ' The preset list is emptied and refilled with 16 names. The source UserData
            ' PresetList must hold at least 16 entries or Item(j) fails.
            If (UI_Device.PresetList.Count > 0) Then
                UI_Device.PresetList.Clear()
            End If
            For j = 0 To 15
                UI_Device.PresetList.Add(New PresetListClass)
                UI_Device.PresetList.Item(j).PresetName = CType(device.UserData, UI_Device_Entry_Class).PresetList.Item(j).PresetName
            Next


            ' Records one module type per slot 0..15 in the UI list. Slots past the device's
            ' count get 255; a device with 4 slots gives types for 0..3 and 255 for 4..15.
            If (UI_Device.ModuleList.Count > 0) Then
                UI_Device.ModuleList.Clear()
            End If
            For j = 0 To 15
                UI_Device.ModuleList.Add(New ModuleListClass)
                If (j < device.AllFrameModuleSlots.Count) Then
                    UI_Device.ModuleList.Item(j).ModuleType = device.AllFrameModuleSlots(j).ModuleType
                Else
                    UI_Device.ModuleList.Item(j).ModuleType = 255
                End If

            Next

            ' Stored unconditionally here, but TransferDevToNIM writes it back only to
            ' MicCtrlCapable devices.
            RemoteCtrlGroupTag = device.RemoteCtrlGroup

            RciMonitorOutputSlotTag = device.RciMonitorOutputSlot
            McsSyncModeFlagTag = device.McsSyncModeFlag

            'cycle through VDC PORTs 
            If (device.VdcPorts.Count > 0) Then
                VdcPorts.Clear()
                For i = 0 To (device.VdcPorts.Count - 1)
                    Me.VdcPorts.Add(New VDCPortClass())

                    ' Copies identity, type, slot, active and UART settings. TransferDevToNIM
                    ' and Compare only use the Rx/Tx slot and active values.
                    Me.VdcPorts.Item(i).IdTag = device.VdcPorts.Item(i).Id
                    Me.VdcPorts.Item(i).LabelTag = device.VdcPorts.Item(i).Label
                    Me.VdcPorts.Item(i).PortTypeTag = device.VdcPorts.Item(i).PortType
                    Me.VdcPorts.Item(i).RxActiveFlagTag = device.VdcPorts.Item(i).RxActiveFlag
                    Me.VdcPorts.Item(i).RxSlotTag = device.VdcPorts.Item(i).RxSlot
                    Me.VdcPorts.Item(i).TxActiveFlagTag = device.VdcPorts.Item(i).TxActiveFlag
                    Me.VdcPorts.Item(i).TxSlotTag = device.VdcPorts.Item(i).TxSlot
                    Me.VdcPorts.Item(i).UartBaudTag = device.VdcPorts.Item(i).UartBaud
                    Me.VdcPorts.Item(i).UartDataBitsTag = device.VdcPorts.Item(i).UartDataBits
                    Me.VdcPorts.Item(i).UartParityTag = device.VdcPorts.Item(i).UartParity
                    Me.VdcPorts.Item(i).UartStopBitsTag = device.VdcPorts.Item(i).UartStopBits
                Next
            End If

            ' Always 16 entries, indexed by slot, using the same 255 filler as the UI module
            ' list. The list was cleared at the start, so Item(j) is the entry just added.
            For j = 0 To 15
                AllFrameModuleSlots.Add(New AllFrameModuleClass)
                AllFrameModuleSlots.Item(j).ModuleIdxTag = j

                If (j < device.AllFrameModuleSlots.Count) Then
                    AllFrameModuleSlots.Item(j).ModuleTypeTag = device.AllFrameModuleSlots(j).ModuleType
                Else
                    AllFrameModuleSlots.Item(j).ModuleTypeTag = 255
                End If

            Next
            ' Actual device slot count, so Compare can tell a 4-slot frame from a 16-slot one
            ' despite the padded list.
            AllFrameModuleCountTag = device.AllFrameModuleSlots.Count


            ' The fan list was cleared earlier; one entry per reported fan, numbered from 0.
            If (device.FanMeasurements.Count > 0) Then
                For j = 0 To (device.FanMeasurements.Count - 1)
                    FanMeasurements.Add(New FanClass)
                    FanMeasurements.Item(j).FanIdxTag = j
                    FanMeasurements.Item(j).FanSpeedTag = device.FanMeasurements(j).Speed
                Next
            End If

            ' For a device that is not control master, CtrlMasterPortTag names the Anet port
            ' facing its parent. The peer on that port is recorded, then the parent's ports
            ' are scanned for the one whose peer has this device's UniqueId. For example,
            ' CtrlMasterPortTag 1 on a 2-port device picks PeerDevices(1); if the parent's
            ' port 2 points back, PPort becomes 2. If no port matches, PPort is left
            ' unchanged.
            If (CtrlMasterFlagTag = False) Then

                SrcSlot = Me.CtrlMasterPortTag
                ' Skips the lookup when the stored port index is not below the device's port
                ' count, so PeerDevices is never indexed past its ports.
                If (SrcSlot < device.AnetPortCt) Then
                    parentDev = device.PeerDevices(SrcSlot)
                    ParentDeviceTag.PGuid = parentDev.UniqueId
                    ParentDeviceTag.PDevType = parentDev.TypeId
                    ParentDeviceTag.PAppID = parentDev.AppId
                    ParentDeviceTag.PLocation = parentDev.LocationLabel

                    For DevPort = 0 To CByte(parentDev.AnetPortCt - 1)
                        If (parentDev.PeerDevices(DevPort).UniqueId = Me.UniqueIDTag) Then
                            ParentDeviceTag.PPort = DevPort
                            Exit For
                        End If
                    Next
                End If

            End If

            ' Merger labels are captured only for projects and only when the device has merger
            ' ports. Otherwise the existing MergerPorts list is kept.
            If ((projFlag = True) And (device.MergerPorts.Count > 0)) Then
                MergerPorts.Clear()
                For i = 0 To (device.MergerPorts.Count - 1)
                    Me.MergerPorts.Add(New MergerPortClass())
                    Me.MergerPorts.Item(i).LabelTag = device.MergerPorts.Item(i).Label
                Next
            End If

        End If

        ' Stored even when out of range. The guards below decide whether any per-channel data
        ' is copied.
        AudioInChanCtTag = device.AudioInChannelCt
        AudioOutChanCtTag = device.AudioOutChannelCt

        ' Counts of 0 or above 64 skip the block, leaving the default config, base slot and 64
        ' default inputs in place.
        If ((device.AudioInChannelCt >= 1) And (device.AudioInChannelCt <= DEVICE_CHAN_MAX)) Then 'Constrained by Anet to 64 channels per device, not 256.


            AudioInManualAnetCfgTxTag = device.AudioInManualAnetTxCfg
            AudioInBaseSlotTag = device.AudioInBaseSlot

            ' Only the first AudioInChannelCt entries are overwritten; higher entries keep
            ' their "Channel n" defaults.
            For i = 0 To device.AudioInChannelCt - 1
                audioInChan = device.AudioInChans.Item(i)
                With AudioInChans.Item(i)
                    .audioInChannelIndexTag = audioInChan.Id
                    .audioInChannelTextTag = audioInChan.Label
                    .audioInChannelActiveStatusTag = audioInChan.ActiveFlag
                    .audioInChannelSlotMappingTag = audioInChan.AnetSlot
                    .audioInChannelStereoLinkTag = audioInChan.StereoLinkFlag
                    .audioInChannelMuteStatusTag = audioInChan.MuteFlag
                    .audioInChannelMicPreFlagTag = audioInChan.MicPreFlag
                    ' Mic settings are copied only for channels with a mic preamp. Other
                    ' channels keep the False/0 defaults, so the stored file does not carry
                    ' meaningless values for them.
                    If (audioInChan.MicPreFlag = True) Then
                        .audioInChannelMic48VFlagTag = audioInChan.Mic48VFlag
                        .audioInChannelMicLowCutFlagTag = audioInChan.MicLowCutFlag
                        .audioInChannelMicPadFlagTag = audioInChan.MicPadFlag
                        .audioInChannelMicPhaseFlagTag = audioInChan.MicPhaseFlag
                        .audioInChannelMicGainTag = audioInChan.MicGain
                    End If
                    ' The sample-rate-converter flag is copied only for DIO channels. Others
                    ' keep the default True.
                    If (audioInChan.DioFlag = True) Then
                        .audioInChannelSRCFlagTag = audioInChan.SampleRateConverterFlag
                    End If

                End With

            Next

        End If

        If ((device.AudioOutChannelCt >= 1) And (device.AudioOutChannelCt <= DEVICE_CHAN_MAX)) Then 'Constrained by Anet to 64 channels per device, not 256.


            ' Output routing config and base slot are taken from the device only inside the
            ' range guard, like the input side.
            AudioOutManualAnetRxCfgTag = device.AudioOutManualAnetRxCfg
            AudioOutBaseSlotTag = device.AudioOutBaseSlot

            For i = 0 To device.AudioOutChannelCt - 1 'there may be higher numbered active slots beyond channel count
                audioOutChan = device.AudioOutChans.Item(i)
                With AudioOutChans.Item(i)
                    .audioOutChannelActiveStatusTag = audioOutChan.ActiveFlag
                    .audioOutChannelIndexTag = audioOutChan.Id
                    .audioOutSrcDevStringTag = audioOutChan.SrcDeviceLabel
                    .audioOutSrcChanNameStringTag = audioOutChan.SrcChannelLabel
                    .audioOutChannelSlotMappingTag = audioOutChan.AnetSlot
                    .audioOutChannelStereoLinkTag = audioOutChan.StereoLinkFlag
                    ' Level and attenuation are captured for every output. TransferDevToNIM
                    ' writes them back only to gain-capable AllFrame channels.
                    .audioOutLevelTag = audioOutChan.GainLevelVal
                    .audioOutAttenuationTag = audioOutChan.AttenVal


                End With
            Next


        End If


        'parse out ASI port labels
        If (device.AsiPorts.Count > 0) Then
            ' Before rebuilding, the labels already held are saved, but only when the old list
            ' has as many ports as the device. For example, an old "A","B" pair against a
            ' 2-port device is kept; against a 3-port device every label becomes "".
            asiLabelList = New List(Of String)
            For i = 0 To (device.AsiPorts.Count - 1)
                If (AsiPorts.Count = device.AsiPorts.Count) Then
                    asiLabelList.Add(AsiPorts(i).LabelTag)
                Else
                    asiLabelList.Add("")
                End If
            Next

            ' The ASI list is rebuilt to the device's port count. Base slots always come from
            ' the device, while labels come from the device only for a project scene capture
            ' and otherwise from the list saved above.
            AsiPorts.Clear()


            For j = 0 To (device.AsiPorts.Count - 1)
                AsiPorts.Add(New ASIPortClass)

                If (SceneFlag = True) And (projFlag = True) Then
                    AsiPorts.Item(j).LabelTag = device.AsiPorts.Item(j).Label
                Else
                    AsiPorts.Item(j).LabelTag = asiLabelList.Item(j)
                End If
                AsiPorts.Item(j).BaseSlotTag = device.AsiPorts(j).BaseSlot

            Next
        End If

        ' Zone views are copied on every capture, scene or not, so this step also needs
        ' UserData to be a UI_Device_Entry_Class.
        With UI_Device
            userDataEntry = CType(device.UserData, UI_Device_Entry_Class)
            .ASIZoneView1 = userDataEntry.ASIZoneView1
            .ASIZoneView2 = userDataEntry.ASIZoneView2
        End With

    End Sub

    ''' <summary>
    ''' Writes the stored settings back onto a live device and commits them. skipFlag starts
    ''' True and is cleared when a Y2-capable device has a different MY16 mode or its switch
    ''' bypass is off; in that case nothing is written and only the reasons are logged.
    ''' SceneFlag and projFlag unlock the same groups that TransferDevFromNIM captured under
    ''' them.
    ''' </summary>
    Public Sub TransferDevToNIM(ByVal device As NMIDevice, ByVal SceneFlag As Boolean, Optional ByVal projFlag As Boolean = False)
        Dim i As Integer
        Dim skipFlag As Boolean = True
        Dim dioActFlag As Boolean
        Dim i1 As Integer
        Dim temp As UI_Device_Entry_Class
        Dim errStr As String

        'Overrides by device type
        If ((device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
            ' Both checks run and log independently, so a device failing both produces two log
            ' lines before the transfer is abandoned.
            If (device.Y2My16ModeFlag <> Y2My16ModeFlagTag) Then
                FileIOUtilLogError("6416Y2 Card MY Mode differs: " + device.TypeDescription)
                skipFlag = False
            End If
            If (device.Y2SwitchBypassFlag = False) Then
                FileIOUtilLogError("6416Y2 Card not controllable: " + device.TypeDescription)
                skipFlag = False
            End If

        End If

        If (skipFlag = True) Then

            ' User-change processing is switched off while properties are set one by one and
            ' switched back on after SendCommitChanges at the end.
            device.AllowUserChangeProcessing = False

            If (SceneFlag = True) Then

                ' Labels are assigned only when they differ. The stored side is already
                ' trimmed by its property.
                If (device.LocationLabel <> Me.LocationTextTag) Then
                    device.LocationLabel = LocationTextTag
                End If
                If (device.UserLabel <> Me.UserLabelTextTag) Then
                    device.UserLabel = UserLabelTextTag ' Allow the user to edit the label if something is different
                End If
                ' The edit lock is written on every scene transfer, whether or not it differs.
                device.EditLockFlag = EditLockFlagTag

                ' Remote control group is written only to mic-control-capable devices, and
                ' RCI alone gets the RCI monitor slot and MCS sync mode. Compare checks
                ' the same values under the same conditions.
                If (device.MicCtrlCapableFlag = True) Then
                    device.RemoteCtrlGroup = Me.RemoteCtrlGroupTag
                End If

                If (device.TypeId = DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) Then
                    device.RciMonitorOutputSlot = RciMonitorOutputSlotTag
                    device.McsSyncModeFlag = Me.McsSyncModeFlagTag
                End If

                If (projFlag = True) Then

                    ' Labels are written only when both sides have the same number of ASI
                    ' ports; i1 equal to AsiPorts.Count - 1 means equal counts. On a mismatch
                    ' the labels are skipped and an error is logged, but the rest of the
                    ' transfer goes on.
                    If (device.AsiPorts.Count > 0) Then
                        i1 = device.AsiPorts.Count - 1
                        If (i1 = (AsiPorts.Count - 1)) Then
                            For i = 0 To (device.AsiPorts.Count - 1)
                                If (device.AsiPorts.Item(i).Label <> AsiPorts.Item(i).LabelTag) Then
                                    device.AsiPorts.Item(i).Label = AsiPorts.Item(i).LabelTag
                                End If
                            Next
                        Else
                            FileIOUtilLogError("Scene dev ASI port count error.")
                        End If
                    End If

                    ' Same count-matched label copy for merger ports, with its own error
                    ' message when counts differ.
                    If (device.MergerPorts.Count > 0) Then
                        i1 = device.MergerPorts.Count - 1
                        If (i1 = (MergerPorts.Count - 1)) Then
                            For i = 0 To (device.MergerPorts.Count - 1)
                                If (device.MergerPorts.Item(i).Label <> MergerPorts.Item(i).LabelTag) Then
                                    device.MergerPorts.Item(i).Label = MergerPorts.Item(i).LabelTag
                                End If
                            Next
                        Else
                            FileIOUtilLogError("Scene dev MH10 port count error.")
                        End If
                    End If

                    ' The DB9 control flag is project-only and Y2-capable-only, matching the
                    ' project-only DB9 check in Compare.
                    If (((device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))) Then
                        device.Y2DB9CtrlFlag = Y2DB9CtrlFlagTag
                    End If

                    If (device.AppId <> Me.AppIdTag) Then
                        device.AppId = AppIdTag ' User can modify the AppID if needed
                    End If

                End If

                ' VDC slots and active flags are written for any scene transfer, with the same
                ' equal-count rule as the label copies. Only Rx/Tx slot and active values go
                ' back; UART settings do not.
                If (device.VdcPorts.Count > 0) Then
                    i1 = device.VdcPorts.Count - 1
                    If (i1 = (VdcPorts.Count - 1)) Then
                        For i = 0 To i1
                            device.VdcPorts(i).RxSlot = Me.VdcPorts(i).RxSlotTag
                            device.VdcPorts(i).RxActiveFlag = Me.VdcPorts(i).RxActiveFlagTag
                            device.VdcPorts(i).TxSlot = Me.VdcPorts(i).TxSlotTag
                            device.VdcPorts(i).TxActiveFlag = Me.VdcPorts(i).TxActiveFlagTag

                            'Invalidate settings inconsistent with a Control Master
                            If (device.CtrlMasterFlag = True) Then
                                If (device.VdcPorts(i).PortType = VDCDataType.SERIAL_PORT_TYPE_RSXXX) Then
                                    If ((Me.VdcPorts(i).TxActiveFlagTag = True) Or (Me.VdcPorts(i).RxActiveFlagTag = True)) Then
                                        device.VdcPorts(i).RxActiveFlag = False
                                        device.VdcPorts(i).TxActiveFlag = False
                                        device.VdcPorts(i).RxSlot = 255
                                        device.VdcPorts(i).TxSlot = 255
                                        Me.VdcPorts.Item(i).RxActiveFlagTag = False
                                        Me.VdcPorts.Item(i).TxActiveFlagTag = False
                                        Me.VdcPorts.Item(i).RxSlotTag = 255
                                        Me.VdcPorts.Item(i).TxSlotTag = 255
                                        FileIOUtilLogError("Invalid RS232 / VDC Request on Control Master.")
                                    End If
                                End If
                            End If

                        Next
                    Else
                        FileIOUtilLogError("Scene dev VDC port count error.")
                    End If
                End If

                ' For non-project scenes only the comments are pushed into the device's
                ' UserData. temp refers to that same object, so the change lands directly on
                ' the device's entry.
                If (projFlag = False) Then
                    temp = CType(device.UserData, UI_Device_Entry_Class)
                    temp.DevComments = Me.UI_Device.DevComments
                End If
            End If

            ' Input channels are written only when the device count is in 1..64, and only for
            ' channels whose PresentFlag is set. Indexing the 64-entry stored list with i
            ' therefore stays in range.
            If (device.AudioInChannelCt >= 1) And (device.AudioInChannelCt <= DEVICE_CHAN_MAX) Then 'Constrained by Anet to 64 channels per device, not 256.

                device.AudioInManualAnetTxCfg = Me.AudioInManualAnetCfgTxTag
                device.AudioInBaseSlot = Me.AudioInBaseSlotTag

                For i = 0 To (device.AudioInChannelCt - 1)
                    If (device.AudioInChans.Item(i).PresentFlag = True) Then

                        If (device.AudioInChans.Item(i).Label <> Me.AudioInChans.Item(i).audioInChannelTextTag) Then
                            device.AudioInChans.Item(i).Label = Me.AudioInChans.Item(i).audioInChannelTextTag
                        End If

                        'SET FLAGS (ACTIVE, MUTE, STEREOLINK) AND CAPTURE MIC INFO FOR NIM
                        If (Me.AudioInChans(i).audioInChannelActiveStatusTag) Then
                            device.AudioInChans.Item(i).AnetSlot = Me.AudioInChans.Item(i).audioInChannelSlotMappingTag
                            device.AudioInChans.Item(i).ActiveFlag = Me.AudioInChans.Item(i).audioInChannelActiveStatusTag
                        Else
                            device.AudioInChans.Item(i).ActiveFlag = Me.AudioInChans.Item(i).audioInChannelActiveStatusTag
                            device.AudioInChans.Item(i).AnetSlot = Me.AudioInChans.Item(i).audioInChannelSlotMappingTag
                        End If

                        'SET LINKS (only when neighbor channel is present (Note: it could be XLR/AES)
                        If ((i Mod 2) = 1) Then
                            dioActFlag = False
                            If (Me.AudioInChans.Item(i).audioInChannelStereoLinkTag = True) Then
                                ' The stored link is honoured only when validateLinkAbility
                                ' agrees. The second call returns the same answer, so
                                ' dioActFlag ends up True.
                                If (validateLinkAbility(i) = True) Then
                                    dioActFlag = validateLinkAbility(i)
                                End If
                            End If
                            device.AudioInChans.Item(i - 1).StereoLinkFlag = dioActFlag
                            device.AudioInChans.Item(i).StereoLinkFlag = dioActFlag

                        End If

                        'If Audio Input Chan has Mic, set the state with current values
                        If (device.AudioInChans.Item(i).MicPreFlag = True) Then
                            device.AudioInChans(i).MuteFlag = Me.AudioInChans.Item(i).audioInChannelMuteStatusTag
                            device.AudioInChans.Item(i).Mic48VFlag = Me.AudioInChans.Item(i).audioInChannelMic48VFlagTag
                            device.AudioInChans.Item(i).MicLowCutFlag = Me.AudioInChans.Item(i).audioInChannelMicLowCutFlagTag
                            device.AudioInChans.Item(i).MicPadFlag = Me.AudioInChans.Item(i).audioInChannelMicPadFlagTag
                            device.AudioInChans.Item(i).MicPhaseFlag = Me.AudioInChans.Item(i).audioInChannelMicPhaseFlagTag
                            device.AudioInChans.Item(i).MicGain = Me.AudioInChans.Item(i).audioInChannelMicGainTag
                        End If

                        'SET SRC for DIO Chnl
                        If (device.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                            If (device.AudioInChans.Item(i).DioFlag = True) Then
                                device.AudioInChans.Item(i).SampleRateConverterFlag = Me.AudioInChans.Item(i).audioInChannelSRCFlagTag
                            End If
                        End If

                    End If
                Next
            End If

            If (device.AudioOutChannelCt >= 1) And (device.AudioOutChannelCt <= DEVICE_CHAN_MAX) Then 'Constrained by Anet to 64 channels per device, not 256.

                device.AudioOutManualAnetRxCfg = Me.AudioOutManualAnetRxCfgTag
                ' RCI devices never get an output base slot written, which is why
                ' Compare ignores the base slot for that type.
                If (device.TypeId <> DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) Then
                    ' A stored 255 on an ASI is replaced by 0 in this object
                    ' before it is written, so the device and the preset agree afterwards.
                    If (device.TypeId = DeviceTypeId.DEVICE_TYPE_ASI_0 And Me.AudioOutBaseSlotTag = 255) Then
                        Me.AudioOutBaseSlotTag = 0 'set to Zero if its 255.  This occurs when a new device is added to the system.
                        errStr = "ASI Output Base slot had been invalid.  Setting to 0."
                        FileIOUtilLogDebug(errStr)
                        Console.WriteLine(errStr)
                    End If
                    device.AudioOutBaseSlot = Me.AudioOutBaseSlotTag
                End If

                For i = 0 To (device.AudioOutChannelCt - 1)
                    If (device.AudioOutChans.Item(i).PresentFlag = True) Then

                        ' For types whose output active state is read-only, the stored flag is
                        ' first overwritten from the device. The branch below then follows the
                        ' live state, and ActiveFlag is never written to such a device.
                        If (isDeviceOutputActiveReadOnly(device.TypeId) = True) Then
                            Me.AudioOutChans(i).audioOutChannelActiveStatusTag = device.AudioOutChans(i).ActiveFlag
                        End If

                        'SET OUTPUT SLOTS (only when its active else add to inactive slots
                        If (Me.AudioOutChans(i).audioOutChannelActiveStatusTag = True) Then
                            device.AudioOutChans.Item(i).AnetSlot = Me.AudioOutChans(i).audioOutChannelSlotMappingTag
                            If (isDeviceOutputActiveReadOnly(device.TypeId) = False) Then
                                device.AudioOutChans.Item(i).ActiveFlag = Me.AudioOutChans(i).audioOutChannelActiveStatusTag
                            End If

                        Else
                            If (isDeviceOutputActiveReadOnly(device.TypeId) = False) Then
                                device.AudioOutChans.Item(i).ActiveFlag = Me.AudioOutChans(i).audioOutChannelActiveStatusTag
                            End If
                            device.AudioOutChans.Item(i).AnetSlot = Me.AudioOutChans(i).audioOutChannelSlotMappingTag
                        End If

                        'ADDED for network config/settings change -- they repair LINKAGE after changes in INPUT DEVICE and ANET GRID and RECONFIGURE OF ANET CONNECTION
                        If (device.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                            If (device.AudioOutChans.Item(i).GainCapableFlag = True) Then
                                device.AudioOutChans.Item(i).GainLevelVal = Me.AudioOutChans.Item(i).audioOutLevelTag
                                device.AudioOutChans.Item(i).AttenVal = Me.AudioOutChans.Item(i).audioOutAttenuationTag
                            End If
                        End If
                    End If
                Next
            End If

            ' The four Y2 channel-block control flags are written for both scene and non-scene
            ' transfers on Y2-capable types.
            If ((device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
                device.Y2Ctrl01To16Flag = Y2Ctrl01To16FlagTag
                device.Y2Ctrl17To32Flag = Y2Ctrl17To32FlagTag
                device.Y2Ctrl33To48Flag = Y2Ctrl33To48FlagTag
                device.Y2Ctrl49To64Flag = Y2Ctrl49To64FlagTag

            End If

            ' A 6416Y2R remote control group outside 1..4 is forced to 1 on both the device
            ' and this object. For example, a device reporting 0 ends up with group 1 on both
            ' sides.
            If device.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then
                If (device.RemoteCtrlGroup < 1) Or (device.RemoteCtrlGroup > 4) Then
                    device.RemoteCtrlGroup = 1
                    RemoteCtrlGroupTag = 1
                End If
            End If

            If (device.AsiPorts.Count > 0) Then
                ' Per-port ASI base slots are written only when the stored output base slot
                ' holds 254, and only when the ASI port counts match.
                If (Me.AudioOutBaseSlotTag = 254) Then
                    i1 = device.AsiPorts.Count - 1
                    If (i1 = (AsiPorts.Count - 1)) Then
                        For i = 0 To (device.AsiPorts.Count - 1)
                            If (device.AsiPorts.Item(i).BaseSlot <> AsiPorts.Item(i).BaseSlotTag) Then
                                device.AsiPorts.Item(i).BaseSlot = AsiPorts.Item(i).BaseSlotTag 'set current state for Nim
                            End If
                        Next
                    Else
                        FileIOUtilLogError("Scene dev ASI port count error Base Slot.")
                    End If
                End If
            End If

            'Need to confirm ASI ZONE VIEWS are retained on preset open when SCENE is included
            With UI_Device
                ' Writes the stored zone views back into the device's UserData object; the
                ' outer With adds nothing to these two lines.
                With CType(device.UserData, UI_Device_Entry_Class)
                    .ASIZoneView1 = UI_Device.ASIZoneView1
                    .ASIZoneView2 = UI_Device.ASIZoneView2
                End With
            End With

            ' All changes made above go out in one commit before user-change processing is
            ' switched back on.
            device.SendCommitChanges()

            device.AllowUserChangeProcessing = True

        End If

    End Sub

    ''' <summary>
    ''' Decides whether stored input chanIdx may link with chanIdx - 1, using only this object's
    ''' stored values. Both must be active, the lower slot even and the upper exactly one
    ''' higher. For chanIdx 5 with slots 20 and 21 the result is True; with slots 21 and 22 it
    ''' is False. An even chanIdx is logged and returns False.
    ''' </summary>
    Public Function validateLinkAbility(ByVal chanIdx As Integer) As Boolean

        Dim i2, i1 As Integer
        Dim linkAbleFlag As Boolean = False

        i2 = chanIdx
        i1 = (chanIdx - 1)
        If (i2 Mod 2 = 1) Then

            'i1 can link to i2 iff
            '1. they are both active
            '2. if i1 is even valued slot; i2 can be i1 + 1
            If (AudioInChans.Item(i1).audioInChannelActiveStatusTag) And _
                (AudioInChans.Item(i2).audioInChannelActiveStatusTag) Then
                ' Once the lower slot is even, requiring the upper to equal it plus one also
                ' makes the upper slot odd, so a pair like 20 and 21 passes all three tests.
                If (AudioInChans.Item(i1).audioInChannelSlotMappingTag Mod 2 = 0) And _
                    (AudioInChans.Item(i2).audioInChannelSlotMappingTag Mod 2 = 1) Then
                    If ((AudioInChans.Item(i1).audioInChannelSlotMappingTag + 1) = AudioInChans.Item(i2).audioInChannelSlotMappingTag) Then
                        linkAbleFlag = True
                    End If
                End If
            End If

        Else
            FileIOUtilLogError("Illegal ch Idx in validateLinkAbility")
        End If

        Return linkAbleFlag

    End Function

    ''' <summary>
    ''' True for the four device types whose output active flags are taken from the device, not
    ''' written to it. Transfer and Compare both branch on this, so adding a type here changes
    ''' both.
    ''' </summary>
    Public Function isDeviceOutputActiveReadOnly(ByVal devType As DeviceTypeId) As Boolean
        Dim outFlag As Boolean = False
        Select Case devType
            Case DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1, _
                 DeviceTypeId.DEVICE_TYPE_ASI_0, DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0
                outFlag = True
        End Select
        Return outFlag
    End Function

#End Region

#Region " COMPARE "
    ''' <summary>
    ''' Compares the stored settings against the device at devIdx in the manager's device list
    ''' and returns IDENTICAL or DIFFERENT. Checks run in a fixed order, and each later block
    ''' runs only while the result is still IDENTICAL, so the first difference found is the only
    ''' one logged. A Y2-capable device whose MY16 mode differs or whose switch bypass is off is
    ''' not compared and reports IDENTICAL, just as TransferDevToNIM would not write to it.
    ''' </summary>
    Public Function Compare(ByVal devIdx As Integer, ByVal projFlag As Boolean) As FileIOCompareSts
        Dim skipFlag As Boolean
        Dim devOrig As NMIDevice = FileIOUtil.myNim.DeviceList.Item(devIdx)
        Dim i, j, i1 As Integer
        skipFlag = True
        ' The function name acts as the result variable; it starts at IDENTICAL and each check
        ' may set it to DIFFERENT.
        Compare = FileIOCompareSts.IDENTICAL

        If ((devOrig.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (devOrig.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
            If ((devOrig.Y2My16ModeFlag <> Y2My16ModeFlagTag) Or (devOrig.Y2SwitchBypassFlag = False)) Then
                'skip the comparing of a Y2 card not controllable
                skipFlag = False
            End If
        End If

        If (skipFlag = True) Then
            ' The location label, user label and edit lock are compared first. If any differs,
            ' everything else is skipped, because every other check sits in the Else branch.
            With devOrig

                'COMPARE NA BASE SETTINGS

                If (.LocationLabel <> LocationTextTag) Or (.UserLabel <> UserLabelTextTag) Or (.EditLockFlag <> EditLockFlagTag) Then
                    FileIOUtilLogDebug("Dev Diff general: " + devOrig.DeviceLabel)
                    Compare = FileIOCompareSts.DIFFERENT
                Else

                    'Capture AUDIO IN RT CTRL BLOCK values
                    i = 0
                    ' Input checks run only for counts in 1..64, which keeps i inside the
                    ' stored 64-entry list.
                    If ((.AudioInChannelCt >= 1) And (.AudioInChannelCt <= DEVICE_CHAN_MAX)) Then 'Constrained by Anet to 64 channels per device, not 256.

                        'COMPARE AUDIO IN ROUTING SETTINGS
                        If (.AudioInManualAnetTxCfg <> AudioInManualAnetCfgTxTag) Or (.AudioInBaseSlot <> AudioInBaseSlotTag) Then
                            FileIOUtilLogDebug("Dev Diff in base: " + devOrig.DeviceLabel)
                            Compare = FileIOCompareSts.DIFFERENT
                        End If

                        'COMPARE AUDIO IN CHAN SETTINGS            
                        i = 0

                        ' The post-test loop runs its body at least once. If the base settings
                        ' already differ, the body does nothing and the While test ends the
                        ' loop after the first pass.
                        Do

                            'Capture state of Audio In Chans
                            If (Compare = FileIOCompareSts.IDENTICAL) Then
                                ' Absent channels are skipped, as in TransferDevToNIM. Label,
                                ' active, link and slot are checked first; mic settings only
                                ' if those match and the channel has a preamp; the SRC flag
                                ' only for DIO channels without a preamp, because of the
                                ' ElseIf chain.
                                If (.AudioInChans.Item(i).PresentFlag = True) Then
                                    If (.AudioInChans.Item(i).Label <> Me.AudioInChans.Item(i).audioInChannelTextTag) Or _
                                    (.AudioInChans.Item(i).ActiveFlag <> Me.AudioInChans.Item(i).audioInChannelActiveStatusTag) Or _
                                    (.AudioInChans.Item(i).StereoLinkFlag <> Me.AudioInChans.Item(i).audioInChannelStereoLinkTag) Or _
                                    (.AudioInChans.Item(i).AnetSlot <> Me.AudioInChans.Item(i).audioInChannelSlotMappingTag) Then
                                        FileIOUtilLogDebug("Dev Diff input chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                        Compare = FileIOCompareSts.DIFFERENT
                                    ElseIf (.AudioInChans.Item(i).MicPreFlag = True) Then ' Check on Mic
                                        If (.AudioInChans.Item(i).MuteFlag <> Me.AudioInChans.Item(i).audioInChannelMuteStatusTag) Or _
                                        (.AudioInChans.Item(i).Mic48VFlag <> Me.AudioInChans.Item(i).audioInChannelMic48VFlagTag) Or _
                                        (.AudioInChans.Item(i).MicLowCutFlag <> Me.AudioInChans.Item(i).audioInChannelMicLowCutFlagTag) Or _
                                        (.AudioInChans.Item(i).MicPadFlag <> Me.AudioInChans.Item(i).audioInChannelMicPadFlagTag) Or _
                                        (.AudioInChans.Item(i).MicPhaseFlag <> Me.AudioInChans.Item(i).audioInChannelMicPhaseFlagTag) Or _
                                        (.AudioInChans.Item(i).MicGain <> Me.AudioInChans.Item(i).audioInChannelMicGainTag) Then
                                            FileIOUtilLogDebug("Dev Diff Mic chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                            Compare = FileIOCompareSts.DIFFERENT
                                        End If
                                    ElseIf (.AudioInChans.Item(i).DioFlag = True) Then 'Check DIO
                                        If (.AudioInChans.Item(i).SampleRateConverterFlag <> Me.AudioInChans.Item(i).audioInChannelSRCFlagTag) Then
                                            FileIOUtilLogDebug("Dev Diff DIO chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                            Compare = FileIOCompareSts.DIFFERENT
                                        End If
                                    End If
                                End If
                            End If
                            i += 1
                        Loop While ((Compare = FileIOCompareSts.IDENTICAL) And (i < .AudioInChannelCt))

                    End If

                    If (Compare = FileIOCompareSts.IDENTICAL) Then
                        If ((.AudioOutChannelCt >= 1) And (.AudioOutChannelCt <= DEVICE_CHAN_MAX)) Then 'Constrained by Anet to 64 channels per device, not 256.

                            ' routDiff is Boolean and baseDiff an Integer, and Or combines
                            ' them as numbers. With routDiff False and baseDiff 1, 0 Or 1
                            ' gives 1, which the If treats as True. RCI forces baseDiff
                            ' to 0 because its base slot is never written.
                            Dim routDiff As Boolean = (.AudioOutManualAnetRxCfg <> AudioOutManualAnetRxCfgTag)
                            Dim baseDiff As Integer
                            If ((.TypeId = DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) Or (.AudioOutBaseSlot = AudioOutBaseSlotTag)) Then
                                baseDiff = 0
                            Else
                                baseDiff = 1
                            End If

                            'COMPARE AUDIO OUT ROUTING SETTINGS
                            If (routDiff Or (baseDiff)) Then
                                FileIOUtilLogDebug("Dev Diff out base: " + devOrig.DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If

                            'COMPARE AUDIO OUT CHAN SETTINGS
                            i = 0

                            Do
                                'Capture state of Audio out Chans

                                If (Compare = FileIOCompareSts.IDENTICAL) Then
                                    If (.AudioOutChans.Item(i).PresentFlag = True) Then
                                        ' Writable types are compared on both active flag and
                                        ' slot, then on gain for AllFrame. Read-only types
                                        ' are compared on slot alone, since their active state
                                        ' is taken from the device anyway.
                                        If (isDeviceOutputActiveReadOnly(.TypeId) = False) Then
                                            If (.AudioOutChans.Item(i).ActiveFlag <> Me.AudioOutChans.Item(i).audioOutChannelActiveStatusTag) Or _
                                                (.AudioOutChans.Item(i).AnetSlot <> Me.AudioOutChans.Item(i).audioOutChannelSlotMappingTag) Then
                                                FileIOUtilLogDebug("Dev Diff output chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                                Compare = FileIOCompareSts.DIFFERENT
                                            Else
                                                If (.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                                                    If (.AudioOutChans.Item(i).GainCapableFlag = True) Then
                                                        If (.AudioOutChans.Item(i).GainLevelVal <> Me.AudioOutChans.Item(i).audioOutLevelTag) Or _
                                                            (.AudioOutChans.Item(i).AttenVal <> Me.AudioOutChans.Item(i).audioOutAttenuationTag) Then 'Check DIO Gain levels
                                                            FileIOUtilLogDebug("Dev Diff output level chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                                            Compare = FileIOCompareSts.DIFFERENT
                                                        End If
                                                    End If
                                                End If

                                            End If
                                        Else
                                            If (.AudioOutChans.Item(i).AnetSlot <> Me.AudioOutChans.Item(i).audioOutChannelSlotMappingTag) Then
                                                FileIOUtilLogDebug("Dev Diff out slot chan " + (i + 1).ToString + " " + devOrig.DeviceLabel)
                                                Compare = FileIOCompareSts.DIFFERENT
                                            End If
                                        End If

                                    End If
                                End If
                                i += 1
                            Loop While ((Compare = FileIOCompareSts.IDENTICAL) And (i < .AudioOutChannelCt))

                        End If
                    End If

                    If (Compare = FileIOCompareSts.IDENTICAL) Then
                        ' The four Y2 channel-block flags are compared only on the two
                        ' Y2-capable types, mirroring the transfer.
                        If (((.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))) Then
                            If (.Y2Ctrl01To16Flag <> Y2Ctrl01To16FlagTag) Or (.Y2Ctrl17To32Flag <> Y2Ctrl17To32FlagTag) Or _
                                (.Y2Ctrl33To48Flag <> Y2Ctrl33To48FlagTag) Or (.Y2Ctrl49To64Flag <> Y2Ctrl49To64FlagTag) Then
                                FileIOUtilLogDebug("Dev Diff Y2 ctrl: " + devOrig.DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                        End If

                    End If

                    If (Compare = FileIOCompareSts.IDENTICAL) Then
                        ' The remote control group is compared only where it is written, on
                        ' mic-control-capable devices.
                        If ((.MicCtrlCapableFlag = True) And (.RemoteCtrlGroup <> RemoteCtrlGroupTag)) Then
                            FileIOUtilLogDebug("Dev Diff RCG: " + devOrig.DeviceLabel)
                            Compare = FileIOCompareSts.DIFFERENT
                        End If
                    End If

                    If (Compare = FileIOCompareSts.IDENTICAL) Then
                        ' RCI monitor slot and MCS sync mode are checked only for RCI,
                        ' the one type that receives them.
                        If ((.TypeId = DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)) Then
                            If ((.RciMonitorOutputSlot <> RciMonitorOutputSlotTag) Or (.McsSyncModeFlag <> McsSyncModeFlagTag)) Then
                                FileIOUtilLogDebug("Dev Diff RCI: " + devOrig.DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                        End If
                    End If
                    'Compare Clk Source
                    If (Compare = FileIOCompareSts.IDENTICAL) Then
                        ' Desired clock source is compared only for 6416dio and
                        ' AllFrame devices, against the value captured from
                        ' DesiredClkSource.
                        If ((.TypeId = DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0) Or (.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)) Then
                            If (.DesiredClkSource <> ClkSourceTag) Then
                                FileIOUtilLogDebug("Dev Diff ClkSrc: " + devOrig.DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                        End If
                    End If

                    ' Project-only checks. Unlike the transfer, a port-count mismatch here
                    ' counts as DIFFERENT, not just as a logged error.
                    If projFlag = True Then

                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            If (.AppId <> Me.AppIdTag) Then
                                FileIOUtilLogDebug("Dev Diff general: " + devOrig.DeviceLabel)
                                Compare = FileIOCompareSts.DIFFERENT
                            End If
                        End If

                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            If (.AsiPorts.Count > 0) Then
                                ' Labels are compared only when the device and the preset have
                                ' the same number of ASI ports. A device with no ASI ports
                                ' skips the check even if the preset still lists some.
                                i1 = .AsiPorts.Count
                                If (i1 = AsiPorts.Count) Then
                                    For j = 0 To (i1 - 1)
                                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                                            If (.AsiPorts.Item(j).Label <> AsiPorts.Item(j).LabelTag) Then
                                                FileIOUtilLogDebug("Dev Diff ASI port " + (j + 1).ToString + " " + devOrig.DeviceLabel)
                                                Compare = FileIOCompareSts.DIFFERENT
                                            End If
                                        End If
                                    Next
                                Else
                                    FileIOUtilLogError("ASI port mismatch " + devOrig.DeviceLabel)
                                    Compare = FileIOCompareSts.DIFFERENT
                                End If

                            End If
                        End If

                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            If (.MergerPorts.Count > 0) Then
                                ' Same rule for merger ports: the counts must match before
                                ' labels are compared one by one.
                                i1 = .MergerPorts.Count
                                If (i1 = MergerPorts.Count) Then
                                    For j = 0 To (i1 - 1)
                                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                                            If (.MergerPorts.Item(j).Label <> MergerPorts.Item(j).LabelTag) Then
                                                FileIOUtilLogDebug("Dev Diff MH10 port " + (j + 1).ToString + " " + devOrig.DeviceLabel)
                                                Compare = FileIOCompareSts.DIFFERENT
                                            End If
                                        End If
                                    Next
                                Else
                                    FileIOUtilLogError("Merger port mismatch " + devOrig.DeviceLabel)
                                    Compare = FileIOCompareSts.DIFFERENT
                                End If
                            End If
                        End If


                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            ' The DB9 control flag is compared under the same project-only,
                            ' Y2-type condition under which the transfer writes it.
                            If ((.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) Or (.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)) Then
                                If (.Y2DB9CtrlFlag <> Y2DB9CtrlFlagTag) Then
                                    FileIOUtilLogError("Y2 DB9 Ctrl Flag " + devOrig.DeviceLabel)
                                    Compare = FileIOCompareSts.DIFFERENT
                                End If
                            End If
                        End If

                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            If (.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) Then
                                'Added check on #of modules/slots
                                'always populated for #of slots

                                If (.AllFrameModuleSlots.Count <> AllFrameModuleCountTag) Then
                                    FileIOUtilLogError("AllFrame Diff Mod Count " + devOrig.DeviceLabel)
                                    Compare = FileIOCompareSts.DIFFERENT
                                Else
                                    For i = 0 To (.AllFrameModuleSlots.Count - 1)
                                        If (.AllFrameModuleSlots.Item(i).ModuleType <> AllFrameModuleSlots.Item(i).ModuleTypeTag) Then
                                            FileIOUtilLogError("AllFrame Diff Mod Type slot " + AllFrameUtil.AllFrameUtil_modIdxToSlotStr(i) + " " + devOrig.DeviceLabel)
                                            Compare = FileIOCompareSts.DIFFERENT
                                            Exit For
                                        End If
                                    Next
                                End If

                            End If
                        End If

                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                            If (.VdcPorts.Count > 0) Then
                                ' VDC slots and active flags are compared only in project mode
                                ' and only when the port counts match, using the same four
                                ' values the transfer writes.
                                i1 = .VdcPorts.Count
                                If (i1 = VdcPorts.Count) Then
                                    For j = 0 To (i1 - 1)
                                        If (Compare = FileIOCompareSts.IDENTICAL) Then
                                            If (.VdcPorts.Item(j).RxSlot <> VdcPorts.Item(j).RxSlotTag) Or _
                                                (.VdcPorts.Item(j).RxActiveFlag <> VdcPorts.Item(j).RxActiveFlagTag) Or _
                                                (.VdcPorts.Item(j).TxSlot <> VdcPorts.Item(j).TxSlotTag) Or _
                                                (.VdcPorts.Item(j).TxActiveFlag <> VdcPorts.Item(j).TxActiveFlagTag) Then
                                                FileIOUtilLogDebug("Dev Diff VDC port " + (j + 1).ToString + " " + devOrig.DeviceLabel)
                                                Compare = FileIOCompareSts.DIFFERENT
                                            End If
                                        End If
                                    Next
                                Else
                                    FileIOUtilLogError("VDC port mismatch " + devOrig.DeviceLabel)
                                    Compare = FileIOCompareSts.DIFFERENT
                                End If
                            End If
                        End If

                    End If

                End If

            End With
        End If

    End Function

#End Region

#Region "VARIABLE ACCESSORS"

    ''' <summary>
    ''' File format identifier for the saved XML. The transfer and compare methods never read or
    ''' set it.
    ''' </summary>
    Public Property FileFormatIDTag() As String
        Get
            Return Me.mFileFormatIDTag
        End Get
        Set(ByVal value As String)
            Me.mFileFormatIDTag = value
        End Set
    End Property

    ''' <summary>
    ''' Set to the application's version on every TransferDevFromNIM call.
    ''' </summary>
    Public Property AppVersionTag() As String
        Get
            Return Me.mAppVersionTag
        End Get
        Set(ByVal value As String)
            Me.mAppVersionTag = value
        End Set
    End Property

    ''' <summary>
    ''' Version of the assembly holding Project_XML_Class, or empty when the lookup failed.
    ''' </summary>
    Public Property FileIODLLVersionTag() As String
        Get
            Return Me.mFileIODLLVersionTag
        End Get
        Set(ByVal value As String)
            Me.mFileIODLLVersionTag = value
        End Set
    End Property

    ''' <summary>
    ''' Version of the assembly holding NetworkManagerInterface, or empty when the lookup
    ''' failed.
    ''' </summary>
    Public Property NimDLLVersionTag() As String
        Get
            Return Me.mNimDLLVersionTag
        End Get
        Set(ByVal value As String)
            Me.mNimDLLVersionTag = value
        End Set
    End Property

    ''' <summary>
    ''' Number of Anet ports the device reported; it bounds the CtrlMasterPortTag index before
    ''' PeerDevices is read.
    ''' </summary>
    Public Property AnetPortCtTag() As Byte
        Get
            Return Me.mAnetPortCtTag
        End Get
        Set(ByVal value As Byte)
            Me.mAnetPortCtTag = value
        End Set
    End Property

    Public Property AppFirmwareRevTag() As String
        Get
            Return Me.mAppFirmwareRevTag
        End Get
        Set(ByVal value As String)
            Me.mAppFirmwareRevTag = value
        End Set
    End Property

    ''' <summary>
    ''' Captured only in scene mode. It is written back and compared only for projects.
    ''' </summary>
    Public Property AppIdTag() As UInt16
        Get
            Return Me.mAppIdTag
        End Get
        Set(ByVal value As UInt16)
            Me.mAppIdTag = value
        End Set
    End Property

    Public Property BeaconModeTag() As Boolean
        Get
            Return Me.mBeaconModeTag
        End Get
        Set(ByVal value As Boolean)
            Me.mBeaconModeTag = value
        End Set
    End Property

    Public Property BootFirmwareRevTag() As String
        Get
            Return Me.mBootFirmwareRevTag
        End Get
        Set(ByVal value As String)
            Me.mBootFirmwareRevTag = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the list the device returned, or Nothing if no capture has ever found a chip
    ''' revision.
    ''' </summary>
    Public Property ChipFirmwareRevTag() As List(Of String)
        Get
            Return Me.mChipFirmwareRevTag
        End Get
        Set(ByVal value As List(Of String))
            Me.mChipFirmwareRevTag = value
        End Set
    End Property

    Public Property ClkMasterAllowedFlagTag() As Boolean
        Get
            Return Me.mClkMasterAllowedFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mClkMasterAllowedFlagTag = value
        End Set
    End Property

    Public Property ClkMasterFlagTag() As Boolean
        Get
            Return Me.mClkMasterFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mClkMasterFlagTag = value
        End Set
    End Property

    Public Property ClkMasterPortTag() As Byte
        Get
            Return Me.mClkMasterPortTag
        End Get
        Set(ByVal value As Byte)
            Me.mClkMasterPortTag = value
        End Set
    End Property

    ''' <summary>
    ''' Port index on this device facing its control master. The scene capture uses it as an
    ''' index into PeerDevices to find the parent.
    ''' </summary>
    Public Property CtrlMasterPortTag() As Byte
        Get
            Return Me.mCtrlMasterPortTag
        End Get
        Set(ByVal value As Byte)
            Me.mCtrlMasterPortTag = value
        End Set
    End Property

    Public Property DataRxPortTag() As Byte
        Get
            Return Me.mDataRxPortTag
        End Get
        Set(ByVal value As Byte)
            Me.mDataRxPortTag = value
        End Set
    End Property

    Public Property ClkSourceTag() As DeviceClkSource
        Get
            Return Me.mClkSourceTag
        End Get
        Set(ByVal value As DeviceClkSource)
            Me.mClkSourceTag = value
        End Set
    End Property

    Public Property ClkSourceActualTag() As DeviceClkSource
        Get
            Return Me.mClkSourceActualTag
        End Get
        Set(ByVal value As DeviceClkSource)
            Me.mClkSourceActualTag = value
        End Set
    End Property

    Public Property CtrlClkMCapabilityTag() As CtrlClkMasterCapableId
        Get
            Return Me.mCtrlClkMCapabilityTag
        End Get
        Set(ByVal value As CtrlClkMasterCapableId)
            Me.mCtrlClkMCapabilityTag = value
        End Set
    End Property

    ''' <summary>
    ''' Read back inside TransferDevFromNIM to decide whether to look up a parent, so it must be
    ''' captured before the scene block runs.
    ''' </summary>
    Public Property CtrlMasterFlagTag() As Boolean
        Get
            Return Me.mCtrlMasterFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mCtrlMasterFlagTag = value
        End Set
    End Property

    Public Property DeviceFunctionalFlagTag() As Boolean
        Get
            Return Me.mDeviceFunctionalFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mDeviceFunctionalFlagTag = value
        End Set
    End Property

    ''' <summary>
    ''' Blanked at the start of each capture, then replaced by the device's label on every
    ''' capture.
    ''' </summary>
    Public Property DeviceLabelTag() As String
        Get
            Return Me.mDeviceLabelTag
        End Get
        Set(ByVal value As String)
            Me.mDeviceLabelTag = value
        End Set
    End Property

    Public Property EditLockFlagTag() As Boolean
        Get
            Return Me.mEditLockFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mEditLockFlagTag = value
        End Set
    End Property

    ''' <summary>
    ''' Trims on both read and write and maps Nothing to String.Empty. A device label "  Stage "
    ''' is stored as "Stage", so comparing it with an untrimmed device label reports a
    ''' difference.
    ''' </summary>
    Public Property LocationTextTag() As String
        Get
            If (mLocationLabelTag IsNot Nothing) Then
                Return mLocationLabelTag.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If (value IsNot Nothing) Then
                Me.mLocationLabelTag = value.Trim()
            Else
                Me.mLocationLabelTag = String.Empty
            End If
        End Set
    End Property

    Public Property McsSyncModeFlagTag() As Boolean
        Get
            Return Me.mMcsSyncModeFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mMcsSyncModeFlagTag = value
        End Set
    End Property

    Public Property MergerPortLabelListTag() As List(Of String)
        Get
            Return Me.mMergerPortLabelListTag
        End Get
        Set(ByVal value As List(Of String))
            Me.mMergerPortLabelListTag = value
        End Set
    End Property

    Public Property MicCtrlCapableFlagTag() As Boolean
        Get
            Return Me.mMicCtrlCapableFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mMicCtrlCapableFlagTag = value
        End Set
    End Property

    Public Property NetworkIdTag() As UInt16
        Get
            Return Me.mNetworkIdTag
        End Get
        Set(ByVal value As UInt16)
            Me.mNetworkIdTag = value
        End Set
    End Property

    Public Property RciMonitorOutputSlotTag() As Byte
        Get
            Return Me.mRciMonitorOutputSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mRciMonitorOutputSlotTag = value
        End Set
    End Property

    ''' <summary>
    ''' Forced to 1 by TransferDevToNIM when a 6416Y2R's group lies outside 1..4.
    ''' </summary>
    Public Property RemoteCtrlGroupTag() As RemoteCtrlGroupId
        Get
            Return Me.mRemoteCtrlGroupTag
        End Get
        Set(ByVal value As RemoteCtrlGroupId)
            Me.mRemoteCtrlGroupTag = value
        End Set
    End Property

    Public Property TimeStampTag() As DateTime
        Get
            Return Me.mTimeStampTag
        End Get
        Set(ByVal value As DateTime)
            Me.mTimeStampTag = value
        End Set
    End Property

    Public Property TypeIdTag() As DeviceTypeId
        Get
            Return Me.mTypeIdTag
        End Get
        Set(ByVal value As DeviceTypeId)
            Me.mTypeIdTag = value
        End Set
    End Property

    Public Property TypeDescrTag() As String
        Get
            Return Me.mTypeDescrTag
        End Get
        Set(ByVal value As String)
            Me.mTypeDescrTag = value
        End Set
    End Property

    Public Property UniqueIDTag() As System.Guid
        Get
            Return Me.mUniqueIDTag
        End Get
        Set(ByVal value As System.Guid)
            Me.mUniqueIDTag = value
        End Set
    End Property

    Public Property UserDataTag() As Object
        Get
            Return Me.mUserDataTag
        End Get
        Set(ByVal value As Object)
            Me.mUserDataTag = value
        End Set
    End Property

    ''' <summary>
    ''' Same trimming and Nothing handling as LocationTextTag, so a blank or missing label reads
    ''' as String.Empty.
    ''' </summary>
    Public Property UserLabelTextTag() As String
        Get
            If (mUserLabelTextTag IsNot Nothing) Then
                Return mUserLabelTextTag.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If (value IsNot Nothing) Then
                Me.mUserLabelTextTag = value.Trim
            Else
                Me.mUserLabelTextTag = String.Empty
            End If
        End Set
    End Property

    ''' <summary>
    ''' Captured for Y2-capable types. Transfer and Compare both refuse to act on such a device
    ''' when its live MY16 mode differs from this value.
    ''' </summary>
    Public Property Y2My16ModeFlagTag() As Boolean
        Get
            Return Me.mY2My16ModeFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2My16ModeFlagTag = value
        End Set
    End Property

    ''' <summary>
    ''' Captured only. The transfer and compare checks read the device's own bypass flag, not
    ''' this stored copy.
    ''' </summary>
    Public Property Y2SwitchBypassFlagTag() As Boolean
        Get
            Return Me.mY2SwitchBypassFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2SwitchBypassFlagTag = value
        End Set
    End Property

    Public Property Y2DB9CtrlFlagTag() As Boolean
        Get
            Return Me.mY2DB9CtrlFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2DB9CtrlFlagTag = value
        End Set
    End Property

    Public Property Y2Ctrl01To16FlagTag() As Boolean
        Get
            Return Me.mY2Ctrl01To16FlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2Ctrl01To16FlagTag = value
        End Set
    End Property

    Public Property Y2Ctrl17To32FlagTag() As Boolean
        Get
            Return Me.mY2Ctrl17To32FlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2Ctrl17To32FlagTag = value
        End Set
    End Property

    Public Property Y2Ctrl33To48FlagTag() As Boolean
        Get
            Return Me.mY2Ctrl33To48FlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2Ctrl33To48FlagTag = value
        End Set
    End Property

    Public Property Y2Ctrl49To64FlagTag() As Boolean
        Get
            Return Me.mY2Ctrl49To64FlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mY2Ctrl49To64FlagTag = value
        End Set
    End Property

    Public Property AudioInBaseSlotTag() As Byte
        Get
            Return Me.mAudioInBaseSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mAudioInBaseSlotTag = value
        End Set
    End Property

    ''' <summary>
    ''' Two stored values are handled specially in TransferDevToNIM: 255 on an
    ''' ASI is reset to 0, and 254 switches on the per-port ASI base slot copy.
    ''' </summary>
    Public Property AudioOutBaseSlotTag() As Byte
        Get
            Return Me.mAudioOutBaseSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mAudioOutBaseSlotTag = value
        End Set
    End Property

    ''' <summary>
    ''' Raw device count, stored even when outside 1..64. The per-channel lists always keep
    ''' their 64 default entries regardless.
    ''' </summary>
    Public Property AudioInChanCtTag() As Integer
        Get
            Return Me.mAudioInChanCtTag
        End Get
        Set(ByVal value As Integer)
            Me.mAudioInChanCtTag = value
        End Set
    End Property

    Public Property AudioOutChanCtTag() As Integer
        Get
            Return Me.mAudioOutChanCtTag
        End Get
        Set(ByVal value As Integer)
            Me.mAudioOutChanCtTag = value
        End Set
    End Property

    ''' <summary>
    ''' Backs mAudioInManualAnetTxCfgTag; the property name puts Cfg and Tx in the other order.
    ''' </summary>
    Public Property AudioInManualAnetCfgTxTag() As AnetPortConfigId
        Get
            Return Me.mAudioInManualAnetTxCfgTag
        End Get
        Set(ByVal value As AnetPortConfigId)
            Me.mAudioInManualAnetTxCfgTag = value
        End Set
    End Property

    Public Property AudioOutManualAnetRxCfgTag() As AnetPortConfigId
        Get
            Return Me.mAudioOutManualAnetRxCfgTag
        End Get
        Set(ByVal value As AnetPortConfigId)
            Me.mAudioOutManualAnetRxCfgTag = value
        End Set
    End Property

    ''' <summary>
    ''' Real number of device module slots, kept apart from the 16-entry padded
    ''' AllFrameModuleSlots list.
    ''' </summary>
    Public Property AllFrameModuleCountTag() As Integer
        Get
            Return Me.mAllFrameModuleCountTag
        End Get
        Set(ByVal value As Integer)
            Me.mAllFrameModuleCountTag = value
        End Set
    End Property

    Public Property StandbySoftFlagTag() As Boolean
        Get
            Return Me.mStandbySoftFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mStandbySoftFlagTag = value
        End Set
    End Property

    Public Property StandbyHardFlagTag() As Boolean
        Get
            Return Me.mStandbyHardFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mStandbyHardFlagTag = value
        End Set
    End Property

    Public Property StandbyModeStatusFlagTag() As Boolean
        Get
            Return Me.mStandbyModeStatusFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mStandbyModeStatusFlagTag = value
        End Set
    End Property

    Public Property ThermalMeasurementMainTag() As Byte
        Get
            Return Me.mThermalMeasurementMainTag
        End Get
        Set(ByVal value As Byte)
            Me.mThermalMeasurementMainTag = value
        End Set
    End Property

    Public Property ThermalWarningFlagTag() As Boolean
        Get
            Return Me.mThermalWarningFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mThermalWarningFlagTag = value
        End Set
    End Property

    Public Property ThermalErrorFlagTag() As Boolean
        Get
            Return Me.mThermalErrorFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mThermalErrorFlagTag = value
        End Set
    End Property

    Public Property LedDarkModeFlagTag() As Boolean
        Get
            Return Me.mLedDarkModeFlagTag
        End Get
        Set(ByVal value As Boolean)
            Me.mLedDarkModeFlagTag = value
        End Set
    End Property

    Public Property Uart0SrcSlotTag() As Byte
        Get
            Return Me.mUart0SrcSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mUart0SrcSlotTag = value
        End Set
    End Property

    Public Property Uart1SrcSlotTag() As Byte
        Get
            Return Me.mUart1SrcSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mUart1SrcSlotTag = value
        End Set
    End Property

    Public Property GpioSrcSlotTag() As Byte
        Get
            Return Me.mGpioSrcSlotTag
        End Get
        Set(ByVal value As Byte)
            Me.mGpioSrcSlotTag = value
        End Set
    End Property

    '---------------------------------
    Public Property AudioInChans() As List(Of AudioInClass)
        Get
            Return mAudioInChans
        End Get
        Set(ByVal value As List(Of AudioInClass))
            ' The transfer and compare methods index this list up to the device's input count
            ' minus one, so a replacement list must have at least that many entries.
            mAudioInChans = value
        End Set
    End Property

    Public Property AudioOutChans() As List(Of AudioOutClass)
        Get
            Return mAudioOutChans
        End Get
        Set(ByVal value As List(Of AudioOutClass))
            ' Same rule as the inputs: a replacement must cover the device's output count,
            ' which the guards cap at 64.
            mAudioOutChans = value
        End Set
    End Property

    Public Property AllFrameModuleSlots() As List(Of AllFrameModuleClass)
        Get
            Return mAllFrameModuleSlots
        End Get
        Set(ByVal value As List(Of AllFrameModuleClass))
            ' In scene captures the list holds 16 entries indexed by slot, with 255 marking
            ' slots the device does not report.
            mAllFrameModuleSlots = value
        End Set
    End Property

    Public Property FanMeasurements() As List(Of FanClass)
        Get
            Return mFanMeasurements
        End Get
        Set(ByVal value As List(Of FanClass))
            mFanMeasurements = value
        End Set
    End Property

    Public Property AsiPorts() As List(Of ASIPortClass)
        Get
            Return mAsiPorts
        End Get
        Set(ByVal value As List(Of ASIPortClass))
            ' Rebuilt by each capture of a device that has ASI ports. Its count must match the
            ' device's for labels and base slots to be written back.
            mAsiPorts = value
        End Set
    End Property


    Public Property MergerPorts() As List(Of MergerPortClass)
        Get
            Return mMergerPorts
        End Get
        Set(ByVal value As List(Of MergerPortClass))
            mMergerPorts = value
        End Set
    End Property

    Public Property VdcPorts() As List(Of VDCPortClass)
        Get
            Return mVdcPorts
        End Get
        Set(ByVal value As List(Of VDCPortClass))
            ' Rebuilt only by scene captures of devices with VDC ports. TransferDevToNIM may
            ' rewrite entries when it disables RS232 ports on a control master.
            mVdcPorts = value
        End Set
    End Property

    Public Property ParentDeviceTag() As Parent_Device_Class
        Get
            Return mParent_Device
        End Get
        Set(ByVal Value As Parent_Device_Class)
            ' Replacing the object discards the parent data recorded by the last scene
            ' capture.
            mParent_Device = Value
        End Set
    End Property

    Public Property UI_Device() As UI_Device_Entry_Class
        Get
            Return mUI_Device
        End Get
        Set(ByVal value As UI_Device_Entry_Class)
            ' TransferDevFromNIM and TransferDevToNIM both read and write this object's zone
            ' views, whatever the scene and project flags.
            mUI_Device = value
        End Set
    End Property

#End Region

End Class
