/*
 * Describes the RCI device type. It marks which change notifications the device may raise, sets
 * its type on Init, and sets up 64 always-active audio output channels in InitComplete.
 * ValidateData checks the device's reported data against fixed RCI expectations and throws on the
 * first mismatch.
 */
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    /// <summary>
    /// Init and InitComplete each call the base first, and then override the base settings with RCI
    /// values.
    /// </summary>
    public class DTRciData : DeviceData
    {
        /// <summary>
        /// Only the listed change flags are marked valid for this device type.
        /// </summary>
        public DTRciData()
            : base()
        {
            //mark valid to send events
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_RCI_MONITOR_OUTPUT_SLOT] = true;
            // Clock changes may be reported.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC] = true;
            // Remote control user request changes may be reported.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS] = true;
            // Remote control data changes may be reported.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_REMOTE_CTRL_GROUP] = true;
            // Firmware revision changes may be reported.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG] = true;
            // Code download permission changes may be reported.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED] = true;
        }

        /// <summary>
        /// The base is initialized first, so the RCI type and description overwrite whatever it
        /// set.
        /// </summary>
        public override void Init(IDataStore parent)
        {
            // Must run first, since the Standard items are set up there.
            base.Init(parent);

            // Fixes the type that ValidateData later requires.
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0;
            // Sets the fixed RCI type description.
            Standard.TypeDescription.CurrentValue = "RCI";
        }

        /// <summary>
        /// Channel setup needs the Channels collection, which is complete only after
        /// base.InitComplete.
        /// </summary>
        public override void InitComplete()
        {
            // Must run before the channel collection is accessed.
            base.InitComplete();
            // The outputs report their channels as always active.
            AudioOutput.ReportChannelsAlwaysActive.CurrentValue = true;

            // ** 64 Inner Slots (Anet Channels) **
            AudioOutput.ChannelCt.CurrentValue = 64;
            // Channels start at slot 0, matching the slot mapping below.
            AudioOutput.BaseSlot.CurrentValue = 0;
            // All sample-rate flags are set, matching the all-true 6-flag value ValidateData
            // expects.
            Clock.SampleRateCapableFlags.SetAll(true);
            // Marks the device as capable of mic control.
            Standard.MicCtrlCapableFlag.CurrentValue = true;

            // A byte counter suffices, because ChannelCt was just set to 64.
            for (byte i = 0; i < AudioOutput.ChannelCt.CurrentValue; i++)
            {
                // Each of the 64 entries is cast to AudioOutputChanData.
                AudioOutputChanData chanObj = (AudioOutputChanData)AudioOutput.Channels[i];
                // Every channel is marked present.
                chanObj.PresentFlag.CurrentValue = true;
                // Every channel is marked active.
                chanObj.ActiveFlag.CurrentValue = true;
                // ** With RCI, Anet Slot and Channel are the same thing **
                chanObj.AnetSlot.CurrentValue = i;
            }
        }

        /// <summary>
        /// Every failed check throws a DeviceDataValidationException naming the offending item, so
        /// the method only returns if the base check and all checks here pass. The order of checks
        /// decides which error is reported first.
        /// </summary>
        public override bool ValidateData()
        {
            // The base checks run first.
            bool success = base.ValidateData();

            // An RCI must report exactly 2 Anet ports.
            if (Standard.AnetPortCt.CurrentValue != 2)
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }
            // An RCI must report no control or clock master capability.
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE)
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            // The type must be RCI, as set in Init.
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            // An RCI must report no audio input channels.
            if (AudioInput.ChannelCt.CurrentValue != 0)
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }

            // The reported clock source flags must equal a newly constructed 64-entry array.
            CustomBitArray clkSourceCapableFlagsValidDef = new CustomBitArray(64);
            // Compared with Equals on the reference array.
            if (!clkSourceCapableFlagsValidDef.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }

            // The reference is 6 flags, all set.
            CustomBitArray SampleRateCapableFlagsValidDef = new CustomBitArray(6);
            // All six reference flags are set.
            SampleRateCapableFlagsValidDef.SetAll(true);
            // The reported flags must match exactly.
            if (!SampleRateCapableFlagsValidDef.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
            }

            // The reported VDC port flags must equal a newly constructed 3-entry array.
            CustomBitArray VdcFunctionalPortFlagsValidDef = new CustomBitArray(3);
            // Compared with Equals on the reference array.
            if (!VdcFunctionalPortFlagsValidDef.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                // Marked before the throw.
                success = false;
                // The exception names the offending data item.
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
            }

            // This point is reached only when every check has passed.
            return success;
        }
    }
}
