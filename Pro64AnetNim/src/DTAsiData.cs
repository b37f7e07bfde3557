/*
 * Describes a 64-output audio device with four ASI ports and no audio inputs. Init sets the type
 * and builds the port list. InitComplete runs after the node tree is expanded: it fixes the
 * capabilities, fills in every output channel's flags, slot and label, and then restores the
 * default slot map. ValidateData checks the fixed values that InitComplete writes, so the two must
 * be changed together.
 */
using System;
using System.Text;
using Pro64ANetUtil;


namespace Pro64AnetNim
{
    /// <summary>
    /// Contains the Data store for a DT Series V networkable Audio Device that has Audio Channels and a VDC
    /// </summary>
    public class DTAsiData : DeviceData
    {
        /// <summary>
        /// Number of AsiPortData entries Init creates, indexed 0 to 3.
        /// </summary>
        public const UInt16 MAX_ASI_PORTS = 4;

        /// <summary>
        /// Marks the entries of validDataChangedFlags that apply to this device; the indices are
        /// used as given.
        /// </summary>
        public DTAsiData()
        {
            this.validDataChangedFlags[14] = true;
            this.validDataChangedFlags[15] = true;
            this.validDataChangedFlags[16] = true;
            this.validDataChangedFlags[4] = true;
            this.validDataChangedFlags[24] = true;
            this.validDataChangedFlags[3] = true;
        }

        public override void Init(IDataStore parent)
        {
            // The base store runs first so that Standard and Asi exist before they are written
            // here.
            base.Init(parent);

            this.Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_ASI_0;
            this.Standard.TypeDescription.CurrentValue = "ASI";
            for (int i = 0; i < DTAsiData.MAX_ASI_PORTS; i++)
            {
                this.Asi.PortList.Add(new AsiPortData(i));
            }

        }
        /// <summary>
        /// Called after all nodes for the object being initialized have been expanded.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.Standard.CtrlClkMasterCapabilty.CurrentValue = Pro64ANetUtil.CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE;
            this.AudioOutput.ReportChannelsAlwaysActive.CurrentValue = true;
            // Setting the count to 64 is relied on to grow AudioOutput.Channels, since the loop
            // below casts Channels[0] to Channels[63]; ValidateData rejects any other count.
            this.AudioOutput.ChannelCt.CurrentValue = 64;
            this.Clock.SampleRateCapableFlags.SetAll(true);
            this.AudioOutput.BaseSlotCapableFlag.CurrentValue = true;
            
            string label;
            {
                // Channel i gets A-Net slot i, so slots run from 0 to 63 in channel order.
                for (byte i = 0; i < this.AudioOutput.ChannelCt.CurrentValue; ++i)
                {
                    AudioOutputChanData chan = (AudioOutputChanData)this.AudioOutput.Channels[(int)i];
                    chan.PresentFlag.CurrentValue = true;
                    chan.ActiveFlag.CurrentValue = true;
                    chan.AnetSlot.CurrentValue = i;

                    {
                        // A label is a letter for each block of sixteen plus a 1-based index
                        // within the block: i = 0 gives "A1", i = 17 gives "B2" and i = 63 gives
                        // "D16".
                        label  = "ABCDEF"[i/16].ToString();
                        label+= ((i%16)+1).ToString();
                        chan.IdText.CurrentValue = label;
                    }
                }
            }
            // Runs as the last step, after every channel has been set up.
            this.Asi.RestoreDefaultAudioSlotMap();
        }

        /// <summary>
        /// Stops at the first mismatch by throwing DeviceDataValidationException with the failing
        /// item and a message. When every check passes it returns whatever the base validation
        /// returned.
        /// </summary>
        public override Boolean ValidateData()
        {
            Boolean valid = base.ValidateData();

            if (this.Standard.AnetPortCt.CurrentValue != 2)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }
           
            if (this.Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            if (this.Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_ASI_0)
            {
                valid = false;
                throw new DeviceDataValidationException(this.Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (this.AudioInput.ChannelCt.CurrentValue != 0)
            {
                valid = false;
                throw new DeviceDataValidationException(this.AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (this.AudioOutput.ChannelCt.CurrentValue != 64)
            {
                valid = false;
                throw new DeviceDataValidationException(this.AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }

            // No bit is set on this comparison array, so the device's clock-source flags must
            // equal a 64-wide array left as constructed.
            CustomBitArray clkSources = new CustomBitArray(64);
            if (!clkSources.Equals(this.Clock.ClkSourceCapableFlags.CurrentValue))
            {
                valid = false;
                throw new DeviceDataValidationException(this.Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }

            // All six sample-rate flags must be set, matching the SetAll(true) in InitComplete.
            CustomBitArray sampleRates = new CustomBitArray(6);
            sampleRates.SetAll(true);
            if (!sampleRates.Equals(this.Clock.SampleRateCapableFlags.CurrentValue))
            {
                valid = false;
                throw new DeviceDataValidationException(this.Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
            }

            // The VDC functional port flags must equal an unmodified three-wide array.
            CustomBitArray vdcPortCaps = new CustomBitArray(3);
            if (!vdcPortCaps.Equals(this.Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                valid = false;
                throw new DeviceDataValidationException(this.Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
            }

            return valid;

        }

    }
}
