Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO
Imports Pro64ANetUtil

''' <summary>
''' Holds values shared across the application. The Const entries are fixed when compiled. The
''' ReadOnly fields below are computed once, when the module is first used, so colours, fonts,
''' tooltips and paths that need a runtime call cannot be Const.
''' </summary>
Module IxsaBexConstants
    '******************************************************************************************************
    '*                                                                                                    *
    '*  GLOBAL conStants/ENUMs/STRUCTures                                                                 *
    '*                                                                                                    *
    '******************************************************************************************************
    Friend Const PRO64_AUDIO_SLOTS_TOTAL As Byte = 64
    Friend Const PRO64_ENUMERATION_ID_CONTROL_MASTER As UShort = 0
    '*PRO64 - RCI Monitor Version 1.0 SR audio slot mute value.
    ' Don't want to overload the value of 0, even though it is not an active slot (No device/audio present) it
    ' could be a valid value sent into a network port I/O function which could cause confusion when handling user
    ' input.
    Friend Const PRO64_RCI_MONITOR_SLOT_MUTE_VALUE As Byte = 255
    ''' <summary>
    ''' Lies outside the assignable range 1 to 999 defined below, so a device marked with this
    ''' value can never be mistaken for one that already holds a numeric id.
    ''' </summary>
    Friend Const PRO64_NUMERIC_ID_NEWDEVICE As UShort = 65535 '0xFFFF
    ''' <summary>
    ''' Inclusive bounds, so at most 999 numeric ids can be handed out.
    ''' </summary>
    Friend Const PRO64_NUMERIC_ID_MINVALUE As UShort = 1
    Friend Const PRO64_NUMERIC_ID_MAXVALUE As UShort = 999

    '  Pro64 audio slot identifiers
    '  Represents up to the MAXIMUM (16 blocks total) audio slot number.
    '  The '8' allows the numerics in audio slot UI's and push button controls to adjust automatically.
    ' *PRO64 - A-NET V2 Breaking Device Rules
    '     - When going to higher slot base #'s in A-NET V2 (>= VDC UI Block #1) a VDC is added
    '       into a slot and all other devices move 1 block up the chain (Slot movement processed in C?Code; NIOS handles "device embedding").
    '     - These constants are initialized to represent unassigned audio base slots and the first VDC UI Block Slot (during initialization from C?Code (NIOS)).
    '     - These constants remain in tact even if the processing for A-NET V2 hangs the VDC UI block #15 in a slot base 56 configuration. There is no UI block #15 
    '       because there are room for 15 blocks and a VDC. You must use the GUI (Network Manager) to change your network from where you have MH-8MX V2's starting in 
    '       base#'s 40, 48, & 56. Base #56 would be VDC block 15 which cannot be populated. The reason is the slot # (a 6 bit number that only allows you to specify 
    '       slot #1=>64) is very cumbersome. Why not just let the C?Code handle all of this? The GUI (Network Manager) will limit the user input up to base # 48 in 
    '       this case.
    Friend Const PRO64_AUDIOBASESLOT_UNDEFINED As Byte = 255
    ''' <summary>
    ''' Both special base-slot markers lie above the highest slot number, 64, so neither can
    ''' collide with a real slot, and 254 and 255 stay distinct from each other.
    ''' </summary>
    Friend Const PRO64_AUDIOBASESLOT_MATRIXED As Byte = 254
    '*PRO64 - Unique ID String Length used for identifying a device paired to a window form
    Friend ReadOnly pro64UniqueIDStringLength As Byte = (System.Guid.Empty.ToString).Length
    '*PRO64 - A-NET V2 Enumerations
    ' Distinguish visual domain (blocks) from physical domain (slots).
    '  - Every "control block" has a base audio slot.
    '      - Every "audio device" has multiple slots.  An input or output audio device can consist
    '        of 1 => 8 slots.
    '*PRO64 - Pro64 2 specs.
    ' Control block total is used by n versions of the software until the n version #'s 
    ' infrastructure being implemented in software. 
    Friend Const PRO64_VDC_SLOTS_TOTAL As Byte = 16 '*PRO64 - The maximum # of VDC's in a Pro64 data streaming network.
    ''' <summary>
    ''' Two fewer than PRO64_VDC_SLOTS_TOTAL, so the UI draws at most 14 of the 16 VDCs the
    ''' network allows.
    ''' </summary>
    Friend Const PRO64_VDC_UI_SLOTS_TOTAL As Byte = 14 '*PRO64 - The maximum # of VDC's in a Pro64 the network manager will draw in UI's.
    ''' <summary>
    ''' The value 255 is also used for the undefined base slot and for the monitor mute value;
    ''' it has meaning only within its own field, so compare against the constant that matches
    ''' the field's role.
    ''' </summary>
    Friend Const PRO64_CHANNEL_UNDEFINED As Byte = 255
    '****************************************************************************************************
    '*  Minimum Embedded version constants                                                              *
    '***************************************************************************************************
    '******* 
    ' IxsaBex application firmware version number (Embedded).
    Friend Const PRO64_NETWORKMANAGER_MINIMUM_EMBEDDED_APPVERSION_STRING As String = "3.00"
    '******* 
    'IxsaBex Application Constants assoc. with specific firmware/release version #'s
    'IxsaBex Application support for ASI Audio Networking card
    Friend Const ASI_MATRIX_CAPABLE_VERSION As Single = 4.42
    ''' <summary>
    ''' Sixty-four channels split into zones of 16 give exactly the four zones counted by
    ''' ASIZoneId.ASIZONE_TOTAL; changing either constant alone means that arithmetic no longer
    ''' holds.
    ''' </summary>
    Friend Const ASI_CHANNELS As Integer = 64
    Friend Const ASI_CHANNELS_PER_ZONE As Integer = 16
    '******* 
    'Device Details 
    Friend Const DEVICE_DETAILS_USER_LABEL_EMPTY_STRING As String = "  - Enter User Label -  "
    ''' <summary>
    ''' The leading and trailing spaces are part of both placeholder strings, so a test for
    ''' "still the placeholder" has to compare the padded text exactly.
    ''' </summary>
    Friend Const DEVICE_DETAILS_ASIPORT_LABEL_EMPTY_STRING As String = "  - Enter Port Name -  "
    'Device Details - Boxes/Colors
    Friend ReadOnly deviceDetailsDisabledFontColor As Color = Color.Gray
    ''' <summary>
    ''' Silver marks audio in/out boxes that are disabled; the disabled boolean-box border at
    ''' the end of this group copies this field.
    ''' </summary>
    Friend ReadOnly deviceDetailsAudioInOutDisabledColor As Color = Color.Silver
    Friend ReadOnly deviceDetailsAudioInActiveColor As Color = Color.Lime
    ''' <summary>
    ''' Color.FromArgb takes alpha first, then red, green and blue; alpha 255 makes it opaque.
    ''' The same value is repeated for the audio-out, phase, low-cut, pad and SRC on-states, but
    ''' each is a separate field, so recolouring one state leaves the others unchanged.
    ''' </summary>
    Friend ReadOnly deviceDetailsAudioOutActiveColor As Color = Color.FromArgb(CInt(255), CInt(255), CInt(235), CInt(0))
    Friend ReadOnly deviceDetailsStereoLinkActiveOnColor As Color = Color.FromArgb(CInt(255), CInt(128), CInt(158), CInt(180))
    ''' <summary>
    ''' Mute and +48V share Color.Red, which sets them apart from the shared colour used by
    ''' phase, low-cut and pad.
    ''' </summary>
    Friend ReadOnly deviceDetailsMicMuteActiveOnColor As Color = Color.Red
    Friend ReadOnly deviceDetailsMicPhaseActiveOnColor As Color = Color.FromArgb(CInt(255), CInt(255), CInt(235), CInt(0))
    Friend ReadOnly deviceDetailsMicLowCutActiveOnColor As Color = Color.FromArgb(CInt(255), CInt(255), CInt(235), CInt(0))
    Friend ReadOnly deviceDetailsMicPadActiveOnColor As Color = Color.FromArgb(CInt(255), CInt(255), CInt(235), CInt(0))
    Friend ReadOnly deviceDetailsMicPlus48VActiveOnColor As Color = Color.Red
    Friend ReadOnly deviceDetailsSRCActiveOnColor As Color = Color.FromArgb(CInt(255), CInt(255), CInt(235), CInt(0))
    Friend ReadOnly deviceDetailsBooleanBoxBorderColorEnabled As Color = Color.Black
    ''' <summary>
    ''' Initialised from deviceDetailsAudioInOutDisabledColor. This works only because module
    ''' fields are initialised in declaration order and that field comes earlier. Declaring this
    ''' one above it would leave it holding Color.Empty.
    ''' </summary>
    Friend ReadOnly deviceDetailsBooleanBoxBorderColorDisabled As Color = deviceDetailsAudioInOutDisabledColor
    '******* 
    'About Form - Background Image - Font Color Definitions
    Friend ReadOnly aboutBoxCopyRightStringColor As Color = Color.FromArgb(CInt(255), CInt(0), CInt(60), CInt(105))
    '**************************************************************************************************
    '*  Device Details Window Form Data Source Specific Constants                                     * 
    '*  - Data Source Object - ReadOnly NMIDeviceInterface dsDevice                                   *
    '*  - deviceGridList (Audio Slots Collection)                                                     *
    '**************************************************************************************************
    Friend ReadOnly deviceDataGridInputActiveStatusToolTip As String = "Channel Status - Active channels are sent into the Pro64 network;" & System.Environment.NewLine & "Click to activate/deactivate."
    ''' <summary>
    ''' The tooltip text is joined with Environment.NewLine so it shows on two lines; because
    ''' NewLine is a runtime value, these fields must be ReadOnly rather than Const.
    ''' </summary>
    Friend ReadOnly deviceDataGridOutputActiveStatusToolTip As String = "Channel Status - Active channels are sent to the device's outputs;" & System.Environment.NewLine & "Click to mute/unmute."
    Friend ReadOnly deviceDataGridInputChannelNameToolTip As String = "Channel Name - Click to edit text."
    ''' <summary>
    ''' Both fonts are built once at module load and shared by every grid that reads these
    ''' fields. They differ only in style: regular for enabled rows, italic for disabled ones.
    ''' </summary>
    Friend ReadOnly deviceAudioDataGridEnabledFont As System.Drawing.Font = New Font("Arial", 8.25, FontStyle.Regular)
    Friend ReadOnly deviceAudioDataGridDisabledFont As System.Drawing.Font = New Font("Arial", 8.25, FontStyle.Italic)
    '**************************************************************************************************
    '*  Device Update Display Form Data Source Specific Constants                                     *
    '**************************************************************************************************
    'Device Details - File Bit Image File Structure for Device Update Feature.
    Friend ReadOnly DefaultCodeUpdateDirectory As String = My.Application.Info.DirectoryPath & "\Device Update\Update Files\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    '*PRO64 - User Manual Location
    Friend ReadOnly DefaultUserManualPathAndFile As String = My.Application.Info.DirectoryPath & "\Documents\IxsaBex_User_Guide.pdf".Replace("\"c, IO.Path.DirectorySeparatorChar)
    '  Strings.
    Friend Const NOT_APPLICABLE_STRING As String = "n/a"
    '  Default output channel level. No set rule just enough for a loud line level signal to flow out of the card
    '  with its 60 dB automatic gain correction on output channels. Only changed by a functional request from people
    '  doing heavy acoustic development that get ready to run into the amplifiers.
    Friend Const DEFAULT_OUTPUTCHAN_GAINLVLVAL As Integer = 16

    '  Commandline switches
    Friend Const AUTOMICGAINRAMP_CMDLINE_STRING As String = "/AutoMicGainRamping"
    ''' <summary>
    ''' Both switches carry the leading slash inside the string itself.
    ''' </summary>
    Friend Const SCENE_AUTO_LOADER_CMDLINE_STRING As String = "/SceneAutoLoader"
    '**************************************************************************************************
    '  Event log file
    Friend Const MaxEventLogEntries As Integer = 1000

    '**************************************************************************************************
    ' Power Broadcast Status constants.  WM_POWERBROADCAST Event WParam values.
    Friend Const WM_POWERBROADCAST As Integer = &H218 '536
    ''' <summary>
    ''' PBT_APMSUSPEND and PBT_APMRESUMESUSPEND are the wParam values that come with
    ''' WM_POWERBROADCAST when the system is about to suspend and when it resumes.
    ''' </summary>
    Friend Const PBT_APMSUSPEND As Integer = &H4 '4
    Friend Const PBT_APMRESUMESUSPEND As Integer = &H7 '7

    ''' <summary>
    ''' The values run from 0 to 3 for the four zones, so a zone id can index an array directly.
    ''' ASIZONE_TOTAL equals 4 and serves as the count, not as a zone.
    ''' </summary>
    Friend Enum ASIZoneId
        ASIZONE_1
        ASIZONE_2
        ASIZONE_3
        ASIZONE_4
        ASIZONE_TOTAL
    End Enum

    '  Bit masks.
    Friend Enum UInt8BitMasks_Enum As Byte
        ''' <summary>
        ''' Each member is 2 raised to its bit index, so BIT_n has only bit n set; for example,
        ''' BIT_3 is 8.
        ''' </summary>
        BIT_0 = 1
        BIT_1 = 2 ^ 1
        BIT_2 = 2 ^ 2
        BIT_3 = 2 ^ 3
        BIT_4 = 2 ^ 4
        BIT_5 = 2 ^ 5
        BIT_6 = 2 ^ 6
        ''' <summary>
        ''' BIT_7, 128, is the top bit of a Byte; combining masks with Or can give any value
        ''' from 0 to 255.
        ''' </summary>
        BIT_7 = 2 ^ 7
    End Enum
    ''' <summary>
    ''' The same scheme widened to 16 bits. BIT_15, 32768, fits UInt16 but would not fit a
    ''' signed Short.
    ''' </summary>
    Friend Enum UInt16BitMasks_Enum As UInt16
        BIT_0 = 1
        BIT_1 = 2 ^ 1
        BIT_2 = 2 ^ 2
        BIT_3 = 2 ^ 3
        BIT_4 = 2 ^ 4
        BIT_5 = 2 ^ 5
        BIT_6 = 2 ^ 6
        BIT_7 = 2 ^ 7
        BIT_8 = 2 ^ 8
        BIT_9 = 2 ^ 9
        BIT_10 = 2 ^ 10
        BIT_11 = 2 ^ 11
        BIT_12 = 2 ^ 12
        BIT_13 = 2 ^ 13
        BIT_14 = 2 ^ 14
        BIT_15 = 2 ^ 15
    End Enum

End Module
