Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO


''' <summary>
''' Turns one device's live state into plain strings that a print page handler can lay out, so
''' printing needs no further queries to the device. Refresh does all the work, and the
''' constructor calls it once. It reads device-wide settings (labels, master flags, clock
''' source), then builds one row per audio input and output channel, the port lists, the remote
''' group, the console-control block and the preset names. Each part is chosen by device type
''' and capability flags. Read-only properties then hand out these snapshots; the lists are the
''' same objects that the next Refresh clears and refills.
''' </summary>
Friend Class PrintDataDeviceReport

    ' Module Structure definitions
    '==============================
    Friend Structure AudioInputChannelStruct
        ''' <summary>
        ''' One printable row per input channel slot. Every field is text so the report can
        ''' print it directly; "--" marks a setting that is off or absent, and "" leaves the
        ''' cell blank.
        ''' </summary>
        Dim moduleidString As String

        Dim idString As String
        Dim activeStatusString As String
        Dim stereolinkStatusString As String
        Dim channelnameString As String
        Dim slotString As String
        Dim muteStatusString As String
        Dim lowcutStatusString As String
        Dim phaseStatusString As String
        Dim padStatusString As String
        Dim phantompowerStatusString As String
        Dim gainString As String
        Dim srcString As String
    End Structure

    ''' <summary>
    ''' One printable row per output channel slot. The source channel and device names show
    ''' where the output is fed from, and gain and attenuation are filled only for gain-capable
    ''' channels.
    ''' </summary>
    Friend Structure AudioOutputChannelStruct
        Dim moduleidString As String

        Dim idString As String
        Dim activeStatusString As String
        Dim stereolinkStatusString As String
        Dim slotString As String
        Dim channelnameString As String
        Dim devicenameString As String
        Dim gainString As String
        Dim attenuationString As String
    End Structure

    ''' <summary>
    ''' One printed merger port line, filled only for ACCENT and CALREC devices; the id is
    ''' already shifted to count from 1.
    ''' </summary>
    Friend Structure MH10PortStruct
        Dim idString As String

        Dim portnameString As String
    End Structure

    ''' <summary>
    ''' One printed ASI port line, filled only for CREEK devices; the id counts from 1.
    ''' </summary>
    Friend Structure ASIPortStruct
        Dim idString As String
        Dim portnameString As String
    End Structure

    ''' <summary>
    ''' Read by the RCIMonitorData property; Refresh assigns neither of its fields, so both stay
    ''' at their default values.
    ''' </summary>
    Friend Structure RCIMonitorStruct
        Dim outputSlotString As String
        Dim syncStatusString As String
    End Structure

    ''' <summary>
    ''' Console-control block, filled only for Y2 and Y2_MY16_RM devices. Each ccs field holds
    ''' "ON" or "OFF", or "N/A (ON)" / "N/A (OFF)" when the device type is plain Y2.
    ''' </summary>
    Friend Structure Y2ConsoleControlStruct
        Dim consolemodeString As String
        Dim ccs1String As String
        Dim ccs2String As String
        Dim ccs3String As String
        Dim ccs4String As String

        Dim mcontrolSourceString As String
    End Structure

    ' Module variable definitions
    '=============================
    Private myDeviceLabelString As String
    Private myLocationString As String
    Private myUserLabelString As String

    ''' <summary>
    ''' "ON", "OFF" or "" (blank) when the device cannot be a clock or control master, or when
    ''' its type gives no clock-master reading.
    ''' </summary>
    Private myClockMasterStatusString As String
    Private myControlMasterStatusString As String

    ''' <summary>
    ''' "Network", "Word Clock", "AES3", a lettered source such as "Word: C", or "" for device
    ''' types and source values the report does not describe.
    ''' </summary>
    Private myClockSourceString As String

    ''' <summary>
    ''' Refresh always resets these four strings to "Auto" and empty strings; no other code in
    ''' this class changes them.
    ''' </summary>
    Private myANetModeString As String

    Private myANetTXCfgString As String
    Private myANetRXCfgString As String
    Private myMH10CfgString As String

    ''' <summary>
    ''' The base slot and channel count are copied from the device's own counters. They are kept
    ''' apart from the row lists, which are sized by the device's channel collections instead.
    ''' </summary>
    Private myAudioInputBaseSlot As Integer
    Private myAudioInputChannelCount As Integer
    Private myAudioInputChannelData As New List(Of AudioInputChannelStruct)

    Private myAudioOutputBaseSlot As Integer
    Private myAudioOutputChannelCount As Integer
    Private myAudioOutputChannelData As New List(Of AudioOutputChannelStruct)

    Private myRemoteGroupString As String

    ''' <summary>
    ''' Returned by RCIMonitorData; Refresh never assigns it.
    ''' </summary>
    Private myRCIMonitorData As RCIMonitorStruct

    Private myASIPortData As New List(Of ASIPortStruct)

    Private myMH10PortData As New List(Of MH10PortStruct)

    Private myY2ConsoleControlData As Y2ConsoleControlStruct

    ''' <summary>
    ''' Preset names in the order given by the caller's preset list; the list stays empty when
    ''' no list is passed.
    ''' </summary>
    Private myPresetsList As New List(Of String)

    ' Module Constructor
    '====================
    Friend Sub New(ByVal NMI As NetworkManagerInterface, ByVal deviceReference As NMIDevice, Optional ByVal devicePresetList As List(Of PresetListClass) = Nothing)

        ' The report is complete as soon as it is constructed, because Refresh runs here;
        ' calling Refresh again rebuilds every part in place.
        Refresh(NMI, deviceReference, devicePresetList)

    End Sub

    ' Module Function definitions
    '============================
    Friend Sub Refresh(ByVal NMI As NetworkManagerInterface, ByVal deviceReference As NMIDevice, Optional ByVal devicePresetList As List(Of PresetListClass) = Nothing)

        ' Network changes are ignored while the device is read, so the snapshot is taken from
        ' one steady state; the flag is set back to False as the last step of this method.
        NMI.IgnoreNetworkChanges = True

        Dim i As Integer
        Dim j As Integer
        ' Added to a zero-based source index to pick a capital letter: Chr(65 + 0) is "A", and
        ' Chr(65 + 2) is "C".
        Const HEXADECIMAL_LETTER_OFFSET As Integer = 65

        ' Encoded source values for AES3 run from 32 to 63, and for word clock from 16 to 31.
        ' Each constant pair marks the start of a range and one past its end.
        Const AES3_CLOCK_SOURCE_OFFSET As Byte = 32
        Const EXPANDED_AES3_CLOCK_SOURCE_OFFSET As Byte = AES3_CLOCK_SOURCE_OFFSET + 32

        Const WORD_CLOCK_SOURCE_OFFSET As Byte = 16
        Const EXPANDED_WORD_CLOCK_SOURCE_OFFSET As Byte = WORD_CLOCK_SOURCE_OFFSET + 16

        Dim tempString As String
        Dim tempByte As Byte

        Dim currentDevice As NMIDevice
        Dim currentAudioInputChannel As NMIAudioInputChan
        Dim currentInputChannelForPrint As AudioInputChannelStruct

        Dim currentAudioOutputChannel As NMIAudioOutputChan
        Dim currentOutputChannelForPrint As AudioOutputChannelStruct

        Dim currentASIPort As NMIAsiPort
        Dim currentASIPortForPrint As ASIPortStruct

        Dim currentMH10Port As NMIMergerPort
        Dim currentMH10PortForPrint As MH10PortStruct

        Dim presetCount As Integer
        Dim presetName As String

        ' Only the device-wide labels, master flags and clock source are read through
        ' currentDevice; everything from the audio inputs onward reads deviceReference
        ' directly.
        currentDevice = deviceReference

        ' These four fields get fixed values on every Refresh and are not read from the
        ' device.
        myANetModeString = "Auto"
        myANetTXCfgString = ""
        myANetRXCfgString = ""
        myMH10CfgString = ""

        ' Device Label & Location & UserLabel
        myDeviceLabelString = currentDevice.DeviceLabel
        myLocationString = currentDevice.LocationLabel
        myUserLabelString = currentDevice.UserLabel

        ' Clock Master Status and Control Master Status
        If currentDevice.CtrlClkMasterCapabilty = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE Then

            ' A device can report that it is capable of being a clock master while still
            ' showing a blank clock-master cell: only ARTist and the two Y2 types print ON or
            ' OFF here. The control-master status below is printed for every capable type.
            Select Case currentDevice.TypeId

                Case DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, _
                  DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, _
                  DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1

                    If currentDevice.ClkMasterFlag = True Then
                        myClockMasterStatusString = "ON"
                    Else
                        myClockMasterStatusString = "OFF"
                    End If

                Case Else

                    myClockMasterStatusString = ""

            End Select

            If currentDevice.CtrlMasterFlag = True Then
                myControlMasterStatusString = "ON"
            Else
                myControlMasterStatusString = "OFF"
            End If

        Else
            myClockMasterStatusString = ""
            myControlMasterStatusString = ""
        End If

        ' Clock Source
        If currentDevice.TypeId = DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0 Then

            ' ARTist devices report one of three named sources; any other value leaves the
            ' cell blank.
            Select Case currentDevice.ActualClkSource

                Case DeviceClkSource.CLK_SRC_PRO64
                    myClockSourceString = "Network"

                Case DeviceClkSource.CLK_SRC_WCLK
                    myClockSourceString = "Word Clock"

                Case DeviceClkSource.CLK_SRC_DCLK0
                    myClockSourceString = "AES3"

                Case Else
                    myClockSourceString = ""

            End Select

        ElseIf currentDevice.TypeId = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 Then

            ' A micbjt device encodes both the source kind and an index in one value. The
            ' ranges below split that value into a kind and a letter.
            Select Case currentDevice.ActualClkSource

                Case DeviceClkSource.CLK_SRC_PRO64
                    myClockSourceString = "Network"

                ' Word clock sources occupy 16 to 31. For example, a value of 18 gives 18 - 16
                ' = 2, which becomes Chr(67) and prints "Word: C".
                Case WORD_CLOCK_SOURCE_OFFSET To (EXPANDED_WORD_CLOCK_SOURCE_OFFSET - 1)

                    tempString = "Word: "

                    tempByte = currentDevice.ActualClkSource - WORD_CLOCK_SOURCE_OFFSET
                    tempString = tempString & Chr(HEXADECIMAL_LETTER_OFFSET + tempByte)

                    myClockSourceString = tempString

                ' AES3 sources occupy 32 to 63 and are folded onto sixteen letters. For
                ' example, 35 gives 3 and prints "AES3: D", while 50 falls in the upper half,
                ' gives 50 - 48 = 2, and prints "AES3: C".
                Case AES3_CLOCK_SOURCE_OFFSET To (EXPANDED_AES3_CLOCK_SOURCE_OFFSET - 1)

                    tempString = "AES3: "

                    If currentDevice.ActualClkSource <= AES3_CLOCK_SOURCE_OFFSET + 15 Then
                        tempByte = currentDevice.ActualClkSource - AES3_CLOCK_SOURCE_OFFSET
                    Else
                        tempByte = currentDevice.ActualClkSource - (AES3_CLOCK_SOURCE_OFFSET + 16)
                    End If
                    tempString = tempString & Chr(HEXADECIMAL_LETTER_OFFSET + tempByte)

                    myClockSourceString = tempString

                Case Else
                    myClockSourceString = ""

            End Select

        Else
            myClockSourceString = ""
        End If

        ' Releases the local alias only; the caller's device object is untouched and is still
        ' used below as deviceReference.
        currentDevice = Nothing

        ' Audio Inputs
        myAudioInputChannelData.Clear()

        ' The guard uses the device's channel counter, but the loop runs over the AudioInChans
        ' collection. If the counter is 0, no rows are built even when the collection has
        ' entries.
        If deviceReference.AudioInChannelCt > 0 Then

            For i = 0 To deviceReference.AudioInChans.Count - 1

                ' currentInputChannelForPrint is one structure reused on every pass, and Add
                ' stores a copy of it. Every field must therefore be reset at the top of each
                ' pass, or values from the previous channel would leak into a channel that is
                ' not present.
                currentInputChannelForPrint.moduleidString = "--"    ' Default

                ' These defaults are what a channel that is not present prints. A Y2 or
                ' Y2_MY16_RM device outside MY-16 mode shows a numbered "n/a" row (for
                ' example, index 0 prints id "1"). Every other case prints a "--" row with
                ' blank cells.
                If deviceReference.Y2My16ModeFlag = False Then

                    If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

                        j = i + 1

                        currentInputChannelForPrint.idString = j.ToString
                        currentInputChannelForPrint.activeStatusString = "--"

                        currentInputChannelForPrint.stereolinkStatusString = ""
                        currentInputChannelForPrint.channelnameString = ""
                        currentInputChannelForPrint.slotString = "n/a"

                    Else

                        currentInputChannelForPrint.idString = "--"
                        currentInputChannelForPrint.activeStatusString = ""

                        currentInputChannelForPrint.stereolinkStatusString = ""
                        currentInputChannelForPrint.channelnameString = ""
                        currentInputChannelForPrint.slotString = ""

                    End If

                Else

                    currentInputChannelForPrint.idString = "--"
                    currentInputChannelForPrint.activeStatusString = ""

                    currentInputChannelForPrint.stereolinkStatusString = ""
                    currentInputChannelForPrint.channelnameString = ""
                    currentInputChannelForPrint.slotString = ""

                End If

                ' The mic-preamp and sample-rate-converter cells start blank, and are filled
                ' only when the channel has that hardware.
                currentInputChannelForPrint.muteStatusString = ""
                currentInputChannelForPrint.lowcutStatusString = ""
                currentInputChannelForPrint.phaseStatusString = ""
                currentInputChannelForPrint.padStatusString = ""
                currentInputChannelForPrint.phantompowerStatusString = ""
                currentInputChannelForPrint.gainString = ""
                currentInputChannelForPrint.srcString = ""

                ' Items are looked up by position i, which is also the index used for the
                ' module slot and the left/right choice below.
                currentAudioInputChannel = deviceReference.AudioInChans.Item(i)

                ' Only present channels overwrite the defaults; an absent channel is still
                ' added as a row, so the row count always equals the collection size.
                If currentAudioInputChannel.PresentFlag = True Then

                    ' Module slots hold four channels each, so i \ 4 picks the slot: channel
                    ' index 9 maps to slot 2. The module name is used only when that slot
                    ' holds an input-type module; otherwise the "--" default stays.
                    If deviceReference.AllFrameModuleSlots.Count > 0 Then

                        Select Case deviceReference.AllFrameModuleSlots.Item((i \ 4)).ModuleType

                            Case ModuleTypeId.MODULE_ANALOG_INPUT, _
                              ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT, _
                              ModuleTypeId.MODULE_MIC_INPUT

                                currentInputChannelForPrint.moduleidString = deviceReference.AllFrameModuleSlots(i \ 4).ModuleName

                            Case Else

                        End Select

                    End If


                    ' For a present channel the device's own id text replaces the generated
                    ' number or "--".
                    currentInputChannelForPrint.idString = currentAudioInputChannel.IdText

                    If currentAudioInputChannel.ActiveFlag = True Then
                        currentInputChannelForPrint.activeStatusString = "Active"
                    Else
                        currentInputChannelForPrint.activeStatusString = "--"
                    End If

                    ' Stereo pairs are taken by position: an even index prints "L" and the odd
                    ' index after it prints "R". The cell stays blank when the link flag is
                    ' off.
                    If currentAudioInputChannel.StereoLinkFlag = True Then
                        If (i Mod 2) = 0 Then
                            currentInputChannelForPrint.stereolinkStatusString = "L"
                        Else
                            currentInputChannelForPrint.stereolinkStatusString = "R"
                        End If
                    End If

                    currentInputChannelForPrint.channelnameString = currentAudioInputChannel.Label

                    ' A slot value of 255 prints "--". Any other value is printed counting
                    ' from 1, so slot 0 prints as "1".
                    If currentAudioInputChannel.AnetSlot <> 255 Then
                        j = currentAudioInputChannel.AnetSlot + 1
                        currentInputChannelForPrint.slotString = j.ToString
                    Else
                        currentInputChannelForPrint.slotString = "--"
                    End If

                    ' Mute, low-cut, phase, pad, 48V and gain are reported only for channels
                    ' with a mic preamp. Other channels keep blank cells, not "--".
                    If currentAudioInputChannel.MicPreFlag = True Then

                        If currentAudioInputChannel.MuteFlag = True Then
                            currentInputChannelForPrint.muteStatusString = "Mute"
                        Else
                            currentInputChannelForPrint.muteStatusString = "--"
                        End If

                        If currentAudioInputChannel.MicLowCutFlag = True Then
                            currentInputChannelForPrint.lowcutStatusString = "On"
                        Else
                            currentInputChannelForPrint.lowcutStatusString = "--"
                        End If

                        If currentAudioInputChannel.MicPhaseFlag = True Then
                            currentInputChannelForPrint.phaseStatusString = "On"
                        Else
                            currentInputChannelForPrint.phaseStatusString = "--"
                        End If

                        If currentAudioInputChannel.MicPadFlag = True Then
                            currentInputChannelForPrint.padStatusString = "On"
                        Else
                            currentInputChannelForPrint.padStatusString = "--"
                        End If

                        If currentAudioInputChannel.Mic48VFlag = True Then
                            currentInputChannelForPrint.phantompowerStatusString = "On"
                        Else
                            currentInputChannelForPrint.phantompowerStatusString = "--"
                        End If

                        currentInputChannelForPrint.gainString = (currentAudioInputChannel.MicGain).ToString

                    End If

                    ' The sample-rate-converter cell is reported only for channels whose
                    ' DioFlag is set.
                    If currentAudioInputChannel.DioFlag = True Then

                        If currentAudioInputChannel.SampleRateConverterFlag = True Then
                            currentInputChannelForPrint.srcString = "On"
                        Else
                            currentInputChannelForPrint.srcString = "--"
                        End If

                    End If

                End If

                currentAudioInputChannel = Nothing

                ' Adds a copy of the structure, so the reset and overwrite on the next pass do
                ' not change rows already stored.
                myAudioInputChannelData.Add(currentInputChannelForPrint)

            Next

        End If  ' If deviceReference.AudioInChannelCt > 0 Then

        ' The counter and base slot are stored even when no rows were built, so the report can
        ' show a channel count alongside an empty table.
        myAudioInputChannelCount = deviceReference.AudioInChannelCt
        myAudioInputBaseSlot = deviceReference.AudioInBaseSlot

        ' Audio Outputs
        myAudioOutputChannelData.Clear()

        ' Works like the input section: the guard uses the channel counter, the loop walks the
        ' AudioOutChans collection, and every field of the reused structure is reset on each
        ' pass.
        If deviceReference.AudioOutChannelCt > 0 Then

            For i = 0 To deviceReference.AudioOutChans.Count - 1

                ' For Y2 types outside MY-16 mode, a channel that is not present prints "None"
                ' as its source channel and device. The other cases print blank cells.
                currentOutputChannelForPrint.moduleidString = "--"    ' Default

                If deviceReference.Y2My16ModeFlag = False Then

                    If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

                        j = i + 1

                        currentOutputChannelForPrint.idString = j.ToString
                        currentOutputChannelForPrint.activeStatusString = "--"

                        currentOutputChannelForPrint.stereolinkStatusString = ""
                        currentOutputChannelForPrint.slotString = "n/a"
                        currentOutputChannelForPrint.channelnameString = "None"
                        currentOutputChannelForPrint.devicenameString = "None"

                    Else

                        currentOutputChannelForPrint.idString = "--"
                        currentOutputChannelForPrint.activeStatusString = ""

                        currentOutputChannelForPrint.stereolinkStatusString = ""
                        currentOutputChannelForPrint.slotString = ""
                        currentOutputChannelForPrint.channelnameString = ""
                        currentOutputChannelForPrint.devicenameString = ""

                    End If

                Else

                    currentOutputChannelForPrint.idString = "--"
                    currentOutputChannelForPrint.activeStatusString = ""

                    currentOutputChannelForPrint.stereolinkStatusString = ""
                    currentOutputChannelForPrint.slotString = ""
                    currentOutputChannelForPrint.channelnameString = ""
                    currentOutputChannelForPrint.devicenameString = ""

                End If

                currentOutputChannelForPrint.gainString = ""
                currentOutputChannelForPrint.attenuationString = ""

                currentAudioOutputChannel = deviceReference.AudioOutChans.Item(i)

                If currentAudioOutputChannel.PresentFlag = True Then

                    If deviceReference.AllFrameModuleSlots.Count > 0 Then

                        ' Same four-channels-per-slot lookup as for inputs, but only
                        ' ANALOG_OUT and AES_IO modules give their name to an output row.
                        Select Case deviceReference.AllFrameModuleSlots.Item((i \ 4)).ModuleType

                            Case ModuleTypeId.MODULE_ANALOG_OUTPUT, _
                                  ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT

                                currentOutputChannelForPrint.moduleidString = deviceReference.AllFrameModuleSlots(i \ 4).ModuleName

                            Case Else

                        End Select

                    End If


                    currentOutputChannelForPrint.idString = currentAudioOutputChannel.IdText

                    If currentAudioOutputChannel.ActiveFlag = True Then
                        currentOutputChannelForPrint.activeStatusString = "Active"
                    Else
                        currentOutputChannelForPrint.activeStatusString = "--"
                    End If

                    ' An even index prints "L" and an odd index prints "R", the same as for
                    ' inputs.
                    If currentAudioOutputChannel.StereoLinkFlag = True Then
                        If (i Mod 2) = 0 Then
                            currentOutputChannelForPrint.stereolinkStatusString = "L"
                        Else
                            currentOutputChannelForPrint.stereolinkStatusString = "R"
                        End If
                    End If

                    ' A slot value of 255 prints "--"; any other value is shown counting from
                    ' 1.
                    If currentAudioOutputChannel.AnetSlot <> 255 Then
                        j = currentAudioOutputChannel.AnetSlot + 1
                        currentOutputChannelForPrint.slotString = j.ToString
                    Else
                        currentOutputChannelForPrint.slotString = "--"
                    End If

                    ' Output rows show the source that feeds the channel rather than a label
                    ' of the output itself.
                    currentOutputChannelForPrint.channelnameString = currentAudioOutputChannel.SrcChannelLabel
                    currentOutputChannelForPrint.devicenameString = currentAudioOutputChannel.SrcDeviceLabel


                    ' Gain and attenuation stay blank for channels that cannot set gain.
                    If currentAudioOutputChannel.GainCapableFlag = True Then
                        ' A gain of -17 dB is printed as the word "Mic" instead of the number;
                        ' every other gain value is printed as a number.
                        If currentAudioOutputChannel.Gain_dB = -17 Then
                            currentOutputChannelForPrint.gainString = "Mic"


                        Else
                            currentOutputChannelForPrint.gainString = (currentAudioOutputChannel.Gain_dB).ToString
                        End If
                        ' Attenuation is printed whenever the channel is gain-capable,
                        ' whatever the gain value is.
                        currentOutputChannelForPrint.attenuationString = (currentAudioOutputChannel.Attenuation_dB).ToString
                    End If

                End If

                currentAudioOutputChannel = Nothing

                myAudioOutputChannelData.Add(currentOutputChannelForPrint)

            Next

        End If  ' If deviceReference.AudioOutChannelCt > 0 Then

        ' Stored after the loop for the same reason as the input counter: the count is
        ' reported independently of how many rows were built.
        myAudioOutputChannelCount = deviceReference.AudioOutChannelCt
        myAudioOutputBaseSlot = deviceReference.AudioOutBaseSlot

        ' Both port lists are cleared on every Refresh. A device of another type therefore
        ' ends with empty lists rather than the ports of the previous device.
        myASIPortData.Clear()

        ' ASI Ports
        If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_ASI_0 Then

            ' j and i swap roles here: j walks the ports, and i holds the 1-based id text, so
            ' port Id 0 prints as "1".
            For j = 0 To deviceReference.AsiPorts.Count - 1

                currentASIPort = deviceReference.AsiPorts.Item(j)

                i = currentASIPort.Id + 1
                currentASIPortForPrint.idString = i.ToString
                currentASIPortForPrint.portnameString = currentASIPort.Label

                currentASIPort = Nothing

                myASIPortData.Add(currentASIPortForPrint)

            Next

        End If

        myMH10PortData.Clear()

        ' MH10 Ports
        If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_MERGER_0 OrElse deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_MERGER_1 Then

            ' Only ACCENT and CALREC devices fill this list; merger port ids are shown
            ' counting from 1, the same as ASI ports.
            For j = 0 To deviceReference.MergerPorts.Count - 1

                currentMH10Port = deviceReference.MergerPorts.Item(j)

                i = currentMH10Port.Id + 1
                currentMH10PortForPrint.idString = i.ToString
                currentMH10PortForPrint.portnameString = currentMH10Port.Label

                currentMH10Port = Nothing

                myMH10PortData.Add(currentMH10PortForPrint)

            Next

        End If

        ' Devices with mic control print their group as "OFF" or "Group 1" to "Group 4".
        ' Without mic control, only a Y2 prints "OFF", and every other type leaves the cell
        ' blank.
        If deviceReference.MicCtrlCapableFlag = True Then
            Select Case deviceReference.RemoteCtrlGroup
                Case RemoteCtrlGroupId.REMOTE_GROUP_OFF
                    myRemoteGroupString = "OFF"

                Case RemoteCtrlGroupId.REMOTE_GROUP_1
                    myRemoteGroupString = "Group 1"

                Case RemoteCtrlGroupId.REMOTE_GROUP_2
                    myRemoteGroupString = "Group 2"

                Case RemoteCtrlGroupId.REMOTE_GROUP_3
                    myRemoteGroupString = "Group 3"

                Case RemoteCtrlGroupId.REMOTE_GROUP_4
                    myRemoteGroupString = "Group 4"

            End Select

        Else

            If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 Then
                myRemoteGroupString = "OFF"
            Else
                myRemoteGroupString = ""
            End If

        End If

        ' The console block is written only for Y2 types; for any other device type, Refresh
        ' does not touch this block.
        If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0 OrElse deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

            ' MY-16 mode is the same flag that forced the channel defaults above to "--" rows
            ' instead of numbered ones.
            If deviceReference.Y2My16ModeFlag = True Then
                myY2ConsoleControlData.consolemodeString = "MY-16"
            Else
                myY2ConsoleControlData.consolemodeString = "MY-8"
            End If

            If deviceReference.Y2Ctrl01To16Flag = True Then
                myY2ConsoleControlData.ccs1String = "ON"
            Else
                myY2ConsoleControlData.ccs1String = "OFF"
            End If

            If deviceReference.Y2Ctrl17To32Flag = True Then
                myY2ConsoleControlData.ccs2String = "ON"
            Else
                myY2ConsoleControlData.ccs2String = "OFF"
            End If

            If deviceReference.Y2Ctrl33To48Flag = True Then
                myY2ConsoleControlData.ccs3String = "ON"
            Else
                myY2ConsoleControlData.ccs3String = "OFF"
            End If

            If deviceReference.Y2Ctrl49To64Flag = True Then
                myY2ConsoleControlData.ccs4String = "ON"
            Else
                myY2ConsoleControlData.ccs4String = "OFF"
            End If

            ' Only Y2_MY16_RM reports where its control comes from. A plain Y2 gets a blank
            ' source, and each range flag is wrapped as "N/A (ON)" or "N/A (OFF)". The
            ' wrapping builds on the ON/OFF values set just above, so it must come after them.
            If deviceReference.TypeId = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1 Then

                If deviceReference.Y2DB9CtrlFlag = True Then
                    myY2ConsoleControlData.mcontrolSourceString = "DB9"
                Else
                    myY2ConsoleControlData.mcontrolSourceString = "Backplane"
                End If

            Else
                myY2ConsoleControlData.mcontrolSourceString = ""

                myY2ConsoleControlData.ccs1String = "N/A (" & myY2ConsoleControlData.ccs1String & ")"
                myY2ConsoleControlData.ccs2String = "N/A (" & myY2ConsoleControlData.ccs2String & ")"
                myY2ConsoleControlData.ccs3String = "N/A (" & myY2ConsoleControlData.ccs3String & ")"
                myY2ConsoleControlData.ccs4String = "N/A (" & myY2ConsoleControlData.ccs4String & ")"

            End If

        End If

        ' With no list, or an empty list, the report shows no presets; otherwise the names are
        ' copied in list order.
        myPresetsList.Clear()

        If devicePresetList IsNot Nothing Then

            If devicePresetList.Count > 0 Then

                For presetCount = 0 To (devicePresetList.Count - 1)

                    presetName = devicePresetList.Item(presetCount).PresetName
                    myPresetsList.Add(presetName)

                Next

            End If

        End If

        ' Lets the network manager resume handling changes now that the snapshot is complete.
        NMI.IgnoreNetworkChanges = False

    End Sub

    ' Module Accessors
    '==================

    Public ReadOnly Property DeviceLabelString() As String

        Get

            ' The properties below return the fields as the last Refresh left them. The list
            ' properties hand out the live lists themselves, so a later Refresh clears and
            ' refills what the caller holds.
            Return myDeviceLabelString

        End Get

    End Property

    ''' <summary>
    ''' Always "Auto" after a Refresh.
    ''' </summary>
    Public ReadOnly Property ANetModeString() As String

        Get

            Return myANetModeString

        End Get

    End Property

    Public ReadOnly Property ANetTXCfgString() As String

        Get

            Return myANetTXCfgString

        End Get

    End Property

    Public ReadOnly Property ANetRXCfgString() As String

        Get

            Return myANetRXCfgString

        End Get

    End Property

    Public ReadOnly Property MH10CfgString() As String

        Get

            Return myMH10CfgString

        End Get

    End Property

    Public ReadOnly Property LocationString() As String

        Get

            Return myLocationString

        End Get

    End Property

    Public ReadOnly Property UserLabelString() As String

        Get

            Return myUserLabelString

        End Get

    End Property

    ''' <summary>
    ''' Has one row per entry of AudioInChans when the channel counter is above zero, and no
    ''' rows otherwise.
    ''' </summary>
    Public ReadOnly Property AudioInputChannelData() As List(Of AudioInputChannelStruct)

        Get

            Return myAudioInputChannelData

        End Get

    End Property

    ''' <summary>
    ''' The device's counter, which can differ from AudioInputChannelData.Count.
    ''' </summary>
    Public ReadOnly Property AudioInputChannelCount() As Integer

        Get

            Return myAudioInputChannelCount

        End Get

    End Property

    Public ReadOnly Property AudioInputBaseSlot() As Integer

        Get

            Return myAudioInputBaseSlot

        End Get

    End Property

    Public ReadOnly Property AudioOutputChannelData() As List(Of AudioOutputChannelStruct)

        Get

            Return myAudioOutputChannelData

        End Get

    End Property

    Public ReadOnly Property AudioOutputChannelCount() As Integer

        Get

            Return myAudioOutputChannelCount

        End Get

    End Property

    Public ReadOnly Property AudioOutputBaseSlot() As Integer

        Get

            Return myAudioOutputBaseSlot

        End Get

    End Property

    Public ReadOnly Property ClockMasterStatusString() As String

        Get

            Return myClockMasterStatusString

        End Get

    End Property

    Public ReadOnly Property ControlMasterStatusString() As String

        Get

            Return myControlMasterStatusString

        End Get

    End Property

    Public ReadOnly Property ClockSourceString() As String

        Get

            Return myClockSourceString

        End Get

    End Property

    Public ReadOnly Property RemoteGroupString() As String

        Get

            Return myRemoteGroupString

        End Get

    End Property

    ''' <summary>
    ''' Returns the structure as a value, so changing the returned copy does not change the
    ''' report.
    ''' </summary>
    Public ReadOnly Property RCIMonitorData() As RCIMonitorStruct

        Get

            Return myRCIMonitorData

        End Get

    End Property

    Public ReadOnly Property ASIPortData() As List(Of ASIPortStruct)

        Get

            Return myASIPortData

        End Get

    End Property

    Public ReadOnly Property MH10PortData() As List(Of MH10PortStruct)

        Get

            Return myMH10PortData

        End Get

    End Property

    Public ReadOnly Property Y2ConsoleControlData() As Y2ConsoleControlStruct

        Get

            Return myY2ConsoleControlData

        End Get

    End Property

    ''' <summary>
    ''' Preset names only, in the order of the list passed to Refresh.
    ''' </summary>
    Public ReadOnly Property PresetsList() As List(Of String)

        Get

            Return myPresetsList

        End Get

    End Property

End Class
