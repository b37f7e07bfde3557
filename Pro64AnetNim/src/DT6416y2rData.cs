/*
 * Describes a device with sixteen inputs and sixteen outputs that takes its clock only from a peer
 * and offers digital-gain and word-counter VDC ports. Init sets the type and turns on
 * Y2My16ModeFlag. InitComplete reads that flag to choose channel counts and sample rates, then
 * sets slots, clocking, VDC and mic capability and marks every channel present. ValidateData
 * rechecks the port count, clock master capability, type, both channel counts and the clock
 * sources, throwing on the first mismatch.
 */
using System;
using System.Text;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class DT6416y2rData : DeviceData
    {
        /// <summary>
        /// Marks the entries of validDataChangedFlags that apply to this device; the indices are
        /// used as given.
        /// </summary>
        public DT6416y2rData()
        {
            this.validDataChangedFlags[10] = true;
            this.validDataChangedFlags[14] = true;
            this.validDataChangedFlags[17] = true;
            this.validDataChangedFlags[12] = true;
            this.validDataChangedFlags[11] = true;

            this.validDataChangedFlags[13] = true;
            this.validDataChangedFlags[15] = true;
            this.validDataChangedFlags[16] = true;
            this.validDataChangedFlags[4] = true;
            this.validDataChangedFlags[9] = true;
            this.validDataChangedFlags[6] = true;
            this.validDataChangedFlags[21] = true;
            this.validDataChangedFlags[22] = true;
            this.validDataChangedFlags[3] = true;
            this.validDataChangedFlags[19] = true;
            this.validDataChangedFlags[18] = true;
            this.validDataChangedFlags[26] = true;
            this.validDataChangedFlags[31] = true;
            this.validDataChangedFlags[32] = true;
            this.validDataChangedFlags[33] = true;
            this.validDataChangedFlags[34] = true;
        }

        public override void Init(IDataStore parent)
        {
            base.Init(parent);

            this.Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1;
            this.Standard.TypeDescription.CurrentValue = "6416Y2";
            // Set here, before InitComplete, so the sixteen-channel branch below is taken unless
            // the flag is cleared in between.
            this.Standard.Y2My16ModeFlag.CurrentValue = true;
        }

        /// <summary>
        /// Called after all nodes for the object being initialized have been expanded.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.AudioOutput.ReportChannelsAlwaysActive.CurrentValue = true;

            // Default counts; the branch below writes them again.
            this.AudioInput.ChannelCt.CurrentValue = 16;
            this.AudioOutput.ChannelCt.CurrentValue = 16;

            // With the flag set, the device gets 16 channels each way at 44.1 and 48 kHz. Without
            // it, it gets 8 channels each way and also gains 88.2 and 96 kHz. ValidateData accepts
            // only 16 for both counts.
            if (this.Standard.Y2My16ModeFlag.CurrentValue)
            {
                this.AudioInput.ChannelCt.CurrentValue = 16;
                this.AudioOutput.ChannelCt.CurrentValue = 16;
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE, true);
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_048_0K_CAPABLE, true);
            }
            else
            {
                this.AudioInput.ChannelCt.CurrentValue = 8;
                this.AudioOutput.ChannelCt.CurrentValue = 8;
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE, true);
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_048_0K_CAPABLE, true);
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_088_2K_CAPABLE, true);
                this.Clock.SampleRateCapableFlags.Set((int)SampleRateCapableFlagID.SAMPLE_RATE_096_0K_CAPABLE, true);
            }

            // Both directions start at base slot 0, so inputs and outputs each take slots 0
            // through ChannelCt - 1.
            this.AudioInput.BaseSlotCapableFlag.CurrentValue = true;
            this.AudioInput.BaseSlot.CurrentValue = 0;
            this.AudioOutput.BaseSlotCapableFlag.CurrentValue = true;
            this.AudioOutput.BaseSlot.CurrentValue = 0;

            this.Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_SLAVE_CAPABLE;
            this.Standard.RemoteCtrlGroup.CurrentValue = RemoteCtrlGroupId.REMOTE_GROUP_OFF;
            // Peer is the only clock source set here, and ValidateData requires exactly that bit.
            this.Clock.ClkSourceCapableFlags.Set((int)ClkSourceCapableFlagID.PRO64_CLK_SRC_CAPABLE, true); //Only peer can be a clock source.

            // The two UART ports are the VDC ports this device enables.
            this.Vdc.VdcFunctionalPortFlags.Set((int)VDCPortCapableFlagID.UART0_PORT_CAPABLE, true); 
            this.Vdc.VdcFunctionalPortFlags.Set((int)VDCPortCapableFlagID.UART1_PORT_CAPABLE, true);
            this.Standard.MicCtrlCapableFlag.CurrentValue = true;

            // Indexes Channels up to ChannelCt, relying on the channel lists having grown when the
            // counts were set. Input channels get only the present flag and a slot; output
            // channels below also get the active flag.
            for (byte i = 0; i < this.AudioInput.ChannelCt.CurrentValue; i++)
            {
                AudioInputChanData chan = (AudioInputChanData)this.AudioInput.Channels[i];
                chan.PresentFlag.CurrentValue = true;
                chan.AnetSlot.CurrentValue = i;
            }
            for (byte i = 0; i < this.AudioOutput.ChannelCt.CurrentValue; i++)
            {
                AudioOutputChanData chan = (AudioOutputChanData)this.AudioOutput.Channels[i];
                chan.PresentFlag.CurrentValue = true;
                chan.ActiveFlag.CurrentValue = true;
                chan.AnetSlot.CurrentValue = i;
            }

            ((VDCPortData)this.Vdc.PortList[0]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
            ((VDCPortData)this.Vdc.PortList[1]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
        }

        /// <summary>
        /// Each check throws DeviceDataValidationException naming the item that failed; otherwise
        /// the base result is returned.
        /// </summary>
        public override Boolean ValidateData()
        {
            Boolean valid = base.ValidateData();

            if (this.Standard.AnetPortCt.CurrentValue != 2)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }

            // The capability must be CTRL_MASTER_CLK_SLAVE_CAPABLE, the value written in
            // InitComplete.
            if (this.Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_SLAVE_CAPABLE)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            if (this.Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (this.AudioInput.ChannelCt.CurrentValue != 16)
            {
                valid = false;
                throw new DeviceDataValidationException(this.AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (this.AudioOutput.ChannelCt.CurrentValue != 16)
            {
                valid = false;
                throw new DeviceDataValidationException(this.AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }

            // Builds the expected clock-source set holding just the Peer bit, then compares it
            // with the device's flags.
            CustomBitArray clkSources = new CustomBitArray(64);
            clkSources.Set((int)ClkSourceCapableFlagID.PRO64_CLK_SRC_CAPABLE, true);

            if (!clkSources.Equals(this.Clock.ClkSourceCapableFlags.CurrentValue))
            {
                valid = false;
                throw new DeviceDataValidationException(this.Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }

            return valid;

        }
    }
}
