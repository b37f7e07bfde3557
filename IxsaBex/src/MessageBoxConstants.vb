#Region " Imports "

Imports System.Windows.Forms

#End Region

''' <summary>
''' Holds the fixed text and settings for the application's dialogs, with four read-only fields per
''' dialog that share a name prefix: caption, message, button set and icon. A caller takes the four
''' fields with the same prefix and passes them together to the message box, so changing one message
''' may also mean changing its button set. Several messages are composite format strings with
''' numbered placeholders, which the caller fills with String.Format before display.
''' UpdateFileMissingMessage is instead a prefix that ends in a line break, so the caller appends
''' text after it. All values are module fields, set once when the module is first used and never
''' reassigned.
''' </summary>
Friend Module MessageBoxConstants

    ' CAPTION should be a brief one-line bolded capsule title for your message.
    ' MESSAGE is a longer phrase or sentence that contains the primary message text.
    ' BUTTONS are probably NMMessageBoxButtons.YesNo or NMMessageBoxButtons.OkCancel
    ' ICON should be Information, Exclamation, Warning, Error/_Error, Question, or None.

#Region " Device Configuration and Firmware Update MsgBox Parameters "

    Friend ReadOnly FirmwareUpdatesNeededCaption As String = "Firmware Updates Required"

    ''' <summary>
    ''' The version text comes from 5.1F formatted with "F2", which gives "5.10", so the dialog
    ''' reads "v5.10 or newer". Changing the float changes the minimum version shown: 5.2F would
    ''' give "5.20". "F2" uses the current culture, so the decimal separator may be a comma on some
    ''' systems. The string is built only once, so the culture in effect at that moment is the one
    ''' used.
    ''' </summary>
    Friend ReadOnly FirmwareUpdatesNeededMessage As String = _
        "One or more devices in this network have incompatible firmware." & vbNewLine & _
        "For compatibility with the IxsaBex, all devices" & vbNewLine & _
        "must be updated to version v" & (5.1F).ToString("F2") & " or newer." & vbNewLine & _
        vbNewLine & "Alternately, you may Work Offline." & vbNewLine

    ''' <summary>
    ''' This button set goes with the message's closing choice between updating and working offline.
    ''' If the message text changes, this choice should change with it.
    ''' </summary>
    Friend ReadOnly FirmwareUpdatesNeededButtons As NMMessageBoxButtons = NMMessageBoxButtons.UpdateFirmware_WorkOffline

    Friend ReadOnly FirmwareUpdatesNeededIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly FirmwareUpdatesAvailableCaption As String = "Firmware Updates Available"

    Friend ReadOnly FirmwareUpdatesAvailableMessage As String = _
        "Firmware updates are available for one or more devices in the attached" & vbNewLine & _
        "Pro64 network.  For best performance and reliability, please update all" & vbNewLine & _
        "devices to the latest firmware." & vbNewLine & _
        vbNewLine & "Update firmware now?"

    ''' <summary>
    ''' Yes and No answer the closing question "Update firmware now?", so the text and the buttons
    ''' must stay in step.
    ''' </summary>
    Friend ReadOnly FirmwareUpdatesAvailableButtons As NMMessageBoxButtons = NMMessageBoxButtons.YesNo

    Friend ReadOnly FirmwareUpdatesAvailableIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly ControlMasterFirmwareUpdateDipSwitchCaption As String = "Check Control Master Settings"

    ''' <summary>
    ''' The serial settings are written into the text. If the rate used for Control Master updates
    ''' changes, this text must be edited to match.
    ''' </summary>
    Friend ReadOnly ControlMasterFirmwareUpdateDipSwitchMessage As String = _
        "The Control Master RS-232 configuration DIP switches must be set to " & vbNewLine & _
        "57.6 k Baud, no parity, and 1 stop bit in order to update its firmware." & vbNewLine & _
        vbNewLine & "Refer to the IxsaBex documentation for information" & _
        vbNewLine & "on how to set these switches for your specific device."

    Friend ReadOnly ControlMasterFirmwareUpdateDipSwitchButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly ControlMasterFirmwareUpdateDipSwitchIcon As NMMessageBoxIcon = NMMessageBoxIcon.Information

    Friend ReadOnly ControlMaster2xxPressManagedCaption As String = "Control Master Managed Mode"

    ''' <summary>
    ''' The doubled quote marks put a literal quote character around Managed in the text that is
    ''' shown.
    ''' </summary>
    Friend ReadOnly ControlMaster2xxPressManagedMessage As String = _
        "The Control Master has just been updated to a software version older" & vbNewLine & _
        "than v3.00.  To restore communication to the network, press the " & vbNewLine & _
        "Control Master's ""Managed"" button now, then click OK to continue."

    Friend ReadOnly ControlMaster2xxPressManagedButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly ControlMaster2xxPressManagedIcon As NMMessageBoxIcon = NMMessageBoxIcon.Information

    Friend ReadOnly UpdateFileMissingCaption As String = "Firmware Update Error"

    ''' <summary>
    ''' There is no placeholder here. The text ends with a colon and a line break so that the caller
    ''' can append the missing file's location; shown on its own, it ends in a blank line.
    ''' </summary>
    Friend ReadOnly UpdateFileMissingMessage As String = "The selected update file is no longer available from:  " & vbNewLine

    Friend ReadOnly UpdateFileMissingButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly UpdateFileMissingIcon As NMMessageBoxIcon = NMMessageBoxIcon._Error

#End Region

#Region " Com Port / Other Communication Error MsgBox Parameters "

    Friend ReadOnly ComPortConnectionInterruptedCaption As String = "Communication Error"

    Friend ReadOnly ComPortConnectionInterruptedMessage As String = _
        "Communication with the Pro64 Network has been interrupted." & vbNewLine & _
        "Please check the cabling with the connected device and retry."

    Friend ReadOnly ComPortConnectionInterruptedButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly ComPortConnectionInterruptedIcon As NMMessageBoxIcon = NMMessageBoxIcon._Error

#End Region

#Region " Configuration Change MsgBox Parameters "

    Friend ReadOnly OutputActivationStatusReadOnlyCaption As String = "Output Channel Activation"

    ''' <summary>
    ''' {0} takes one argument, which the text treats as a device type name. As with every format
    ''' string here, String.Format throws a FormatException if a placeholder index has no matching
    ''' argument.
    ''' </summary>
    Friend ReadOnly OutputActivationStatusReadOnlyMessage As String = _
        "Output channel ""Active"" status cannot be changed for {0} devices."

    Friend ReadOnly OutputActivationStatusReadOnlyButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly OutputActivationStatusReadOnlyIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly AudioInputSlotInUseCaption As String = "Channel Activation Warning"

    ''' <summary>
    ''' Three arguments are needed, in order: slot number, the device where the slot is active, and
    ''' that device's channel. For example, 5 and 3 for {0} and {2} give "Slot (#5)" and "on channel
    ''' #3". The first text line ends in padding spaces.
    ''' </summary>
    Friend ReadOnly AudioInputSlotInUseMessage As String = _
        "In an Auto Mode network, only one of each audio Slot can be active at a time.   " & vbNewLine & _
        "The requested audio Slot (#{0}) resource is already active in the network on:" & vbNewLine & vbNewLine & _
        "{1} on channel #{2}"

    Friend ReadOnly AudioInputSlotInUseButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly AudioInputSlotInUseIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly AudioInputSlotInUseOnRequestingDeviceCaption As String = "Input Channel Activation Warning"

    ''' <summary>
    ''' {1} appears twice, so two arguments fill three places. Slot 7 and channel 2 give "Slot
    ''' (#7)", "on Channel #2" and "Deactivate Channel #2".
    ''' </summary>
    Friend ReadOnly AudioInputSlotInUseOnRequestingDeviceMessage As String = _
        "The requested audio Slot (#{0}) is already active on this device on Channel #{1}." & vbNewLine & vbNewLine & _
        "Only one instance of each Slot can be active at a time. Deactivate Channel #{1}" & vbNewLine & _
        "to release this resource and try again."

    Friend ReadOnly AudioInputSlotInUseOnRequestingDeviceButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly AudioInputSlotInUseOnRequestingDeviceIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly AudioSlotNotAvailableInSampleRateCaption As String = "Channel Activation Warning"

    ''' <summary>
    ''' Only the lower bound is a placeholder, and the upper bound 64 is fixed in the text. For
    ''' example, 33 and a rate label give "Audio Slots 33 to 64 are unavailable at the &lt;rate&gt;
    ''' network sample rate."
    ''' </summary>
    Friend ReadOnly AudioSlotNotAvailableInSampleRateMessage As String = _
        "Audio Slots {0} to 64 are unavailable at the {1} network sample rate."

    Friend ReadOnly AudioSlotNotAvailableInSampleRateButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly AudioSlotNotAvailableInSampleRateIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly StandardDeviceNotSampleRateCapableCaption As String = "Channel Activation Warning"

    ''' <summary>
    ''' {0} is a device type and {1} a sample rate label. This dialog's caption, buttons and icon
    ''' are also used with Y2MY16DeviceNotSampleRateCapableMessage.
    ''' </summary>
    Friend ReadOnly StandardDeviceNotSampleRateCapableMessage As String = _
        "{0} devices do not support the {1} network sample rate."

    ''' <summary>
    ''' This is an alternative message for the StandardDeviceNotSampleRateCapable dialog and has no
    ''' caption, buttons or icon of its own. It has no placeholders, so it can be shown without
    ''' formatting. Its lines end in padding spaces.
    ''' </summary>
    Friend ReadOnly Y2MY16DeviceNotSampleRateCapableMessage As String = _
        "Yamaha MY16 mode does not support this sample rate. To switch a 6416Y2 card to MY8 mode:   " & vbNewLine & _
        "power down, remove the 6416Y2 card, set DIP switch #10 in block SW8 to the down position   " & vbNewLine & _
        "to enable the 8-channel MY8 mode, and then restart."

    Friend ReadOnly StandardDeviceNotSampleRateCapableButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly StandardDeviceNotSampleRateCapableIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly AudioSlotNotInitializedCaption As String = "Channel Activation Warning"

    ''' <summary>
    ''' This text has no placeholders.
    ''' </summary>
    Friend ReadOnly AudioSlotNotInitializedMessage As String = _
        "Selected channel needs to be assigned to an available network Slot before it can be activated."

    Friend ReadOnly AudioSlotNotInitializedButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly AudioSlotNotInitializedIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

    Friend ReadOnly DeviceNotControllableCaption As String = "Device Not Controllable"

    ''' <summary>
    ''' {0} is filled with the device's identifier, as it is in DeviceCommunicationErrorMessage.
    ''' </summary>
    Friend ReadOnly DeviceNotControllableMessage As String = _
        "The current configuration of device {0} prevents it from accepting changes."

    Friend ReadOnly DeviceNotControllableButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly DeviceNotControllableIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

#End Region

#Region " Device Error MsgBox Parameters "

    Friend ReadOnly ConfirmClearEventLogCaption As String = "Clear Events"

    Friend ReadOnly ConfirmClearEventLogMessage As String = "Are you sure you want to clear all logged events?"

    ''' <summary>
    ''' Yes and No answer the question in the message, and the question icon marks it as a
    ''' confirmation.
    ''' </summary>
    Friend ReadOnly ConfirmClearEventLogButtons As NMMessageBoxButtons = NMMessageBoxButtons.YesNo

    Friend ReadOnly ConfirmClearEventLogIcon As NMMessageBoxIcon = NMMessageBoxIcon.Question

    Friend ReadOnly DeviceCommunicationErrorCaption As String = "Device Communication Error"

    ''' <summary>
    ''' {0} appears twice, so the single device argument goes in both places.
    ''' </summary>
    Friend ReadOnly DeviceCommunicationErrorMessage As String = _
        "Device {0} is experiencing errors when communicating with network devices." & vbNewLine & _
        "Please check the power and A-Net cable connections for this device and then power-cycle it.  " & vbNewLine & vbNewLine & _
        "No further configuration changes to {0} will be processed until it is restarted."

    Friend ReadOnly DeviceCommunicationErrorButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly DeviceCommunicationErrorIcon As NMMessageBoxIcon = NMMessageBoxIcon._Error

#End Region

#Region " Clock Management MsgBox Parameters "

    Friend ReadOnly SampleRateConverterDisallowedCaption As String = "Unable to Activate SRCs"

    ''' <summary>
    ''' {0} is the channel. This message states the reverse of the rule in
    ''' AESClkSrcDisallowedMessage: SRCs are blocked while the card is the AES clock source.
    ''' </summary>
    Friend ReadOnly SampleRateConverterDisallowedMessage As String = _
        "Sample Rate Converter cannot be enabled on channel {0} while the associated card is providing the AES audio clock source."

    Friend ReadOnly SampleRateConverterDisallowedButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly SampleRateConverterDisallowedIcon As NMMessageBoxIcon = NMMessageBoxIcon.Information

    Friend ReadOnly AESClkSrcDisallowedCaption As String = "Unable to assign AES Clock Source"

    ''' <summary>
    ''' This text has no placeholders and describes the card only as "This card". The caller must
    ''' make clear which card is meant.
    ''' </summary>
    Friend ReadOnly AESClkSrcDisallowedMessage As String = "This card is not permitted to become the AES clock source while its sample rate converters are active."

    Friend ReadOnly AESClkSrcDisallowedButtons As NMMessageBoxButtons = NMMessageBoxButtons.OK

    Friend ReadOnly AESClkSrcDisallowedIcon As NMMessageBoxIcon = NMMessageBoxIcon.Warning

#End Region

End Module
