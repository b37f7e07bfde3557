/*
 * Describes a device of type AllFrame on top of DeviceData. The constructor marks which change
 * item kinds this device type supports, and Init stamps the type id and description. InitComplete
 * runs after base.InitComplete and sets up the fixed layout: 24 input and 24 output channels with
 * IdText labels, seven thermal records, three fan records and six module-slot records, plus the
 * clock, sample-rate and serial-port capability flags. ValidateData checks those fixed values
 * again and throws on the first mismatch. IsChanCurrentClockSource maps the selected internal AES
 * clock source to a pair of input channels.
 */
using System;
using System.Text;
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    /// <summary>
    /// Concrete data container for AllFrame device type. 
    /// Inherits all data properties of DeviceData and adds some 
    /// device type specific properties.
    /// </summary>
    /// 
    /// <acronyms>
    /// VDC - Virtual Data Channel
    /// IP - Internet Protocol
    /// SOF - Start of Frame
    /// EOF - End of Frame
    /// AES - Audio Engineering Society
    /// MD5 - Message-Digest algorithm 5
    /// NVS - Non-Volatile Memory
    /// </acronyms>
    public class DTAllFrameData : DeviceData
    {
        /// <summary>
        /// Constructor. The constructor for this object sets the valid data changed
        /// flags indicating that this type of device implements that item type.
        /// </summary>
        public DTAllFrameData() // constructor
        {
            // Each flag is indexed by its DeviceDataChangedFlagId cast to int, so the base array
            // must be at least as long as the largest id used here. Entries not listed are left as
            // the base set them.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_BASE_AUDIO_SLOT] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANAGED_MODE_FLAG] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_MANAGED_APP_CONNECTED] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_UART_CFG_SETTINGS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_VDC_PORT_SETTINGS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_OUTPUT_STEREO_LINKS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_MASTER_FLAG] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_CLK_SRC] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_REMOTE_CTRL_GROUP] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_DEVICE_MODE] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AES_CLOCK_SLIP_ERROR_STATUS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_MODULE_TYPES] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_AUDIO_INPUT_SAMPLE_RATE_CONVERTERS] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_OUTPUT_GAIN_CFG] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_ALLFRAME_MODULE_ROUTING] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_SIGNAL_LEVEL_CFG] = true;
        } // constructor

        /// <summary>
        /// Overridden Init() function. Called at object initialization prior
        /// to any device type specific initialization.
        /// </summary>
        public override void Init(IDataStore parent)
        {
            // TypeId is set to AllFrame after the base Init has run; ValidateData throws if TypeId
            // is later anything other than AllFrame.
            base.Init(parent);
            // initialize device type value
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_ALLFRAME_0;
            Standard.TypeDescription.CurrentValue = "AllFrame";
        }

        /// <summary>
        /// Overridden InitComplete() function. Called after all device data objects have been initialized; 
        /// references between data objects can now be established.
        /// </summary>
        public override void InitComplete()
        {
            // Base completion runs first, and everything below then overwrites or extends the base
            // values with the fixed AllFrame layout.
            base.InitComplete();

            // assign hard coded attribute values for channel types
            AudioInput.ChannelCt.CurrentValue = 24;
            // Both directions get base slot 254 next to their 24-channel counts, and ValidateData
            // later requires those counts to be exactly 24.
            AudioInput.BaseSlot.CurrentValue = 254;
            AudioOutput.ChannelCt.CurrentValue = 24;
            AudioOutput.BaseSlot.CurrentValue = 254;
            // Labels channels in groups of four by a letter from A to F and a position from 1 to
            // 4. For example, i = 0 gives A1; i = 5 gives B2 (5 / 4 = 1 picks B, 5 % 4 + 1 = 2); i
            // = 23 gives F4. Input and output channel i get the same label, and both Channels
            // lists must hold at least 24 entries or the indexing throws.
            for (int i = 0; i < 24; i++)
            {
                AudioInputChanData chanIn = (AudioInputChanData)AudioInput.Channels[i];
                AudioOutputChanData chanOut = (AudioOutputChanData)AudioOutput.Channels[i];
                // A char plus a string concatenates, so the letter and the digit form a
                // two-character string such as "C3".
                string id = "ABCDEF"[i / 4] + ((i % 4) + 1).ToString();
                chanIn.IdText.CurrentValue = id;
                chanOut.IdText.CurrentValue = id;
            }

            // build info objects for each thermal sensor
            for (int i = 0; i < 7; i++)
            {
                // Sensor ids run from 0 to 6. These lists are only appended to here, so each run
                // of InitComplete adds seven more entries.
                Standard.ThermalDataList.Add(new ThermalData(i));
            }

            // build info objects for each fan
            for (int i = 0; i < 3; i++)
            {
                // Three fan records with ids 0 to 2, each created with one Speed item once its
                // Init runs.
                Standard.FanMeasurementList.Add(new FanMeasurementData(i));
            }

            // build info objects for each AllFrame module slot
            for (int i = 0; i < 6; i++)
            {
                // Six module slot records, with ids 0 to 5.
                Standard.AllFrameModuleSlotList.Add(new AllFrameModuleSlotData(i));
            }

            // assign hardcoded data values for AllFrame
            Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE;
            // Enables loopback plus the six internal AES sources A to F and the six AES frame-sync
            // sources A to F, each indexed by casting the enum value to a byte.
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_PRO64, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_05_06, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_09_10, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_13_14, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_17_18, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_21_22, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_01, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_02, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_03, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_04, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_05, true);

            // Four sample rates are enabled. ValidateData rebuilds exactly this set in a six-bit
            // array and rejects any difference.
            Clock.SampleRateCapableFlags.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE, true);
            Clock.SampleRateCapableFlags.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_048_0K_CAPABLE, true);
            Clock.SampleRateCapableFlags.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_088_2K_CAPABLE, true);
            Clock.SampleRateCapableFlags.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_096_0K_CAPABLE, true);

            // Three serial VDC ports are marked functional. ValidateData expects a three-bit array
            // with every bit set.
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.VDC_UART_0, true);
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.VDC_UART_1, true);
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.VDC_GPIO, true);

            // The loop bound is read from ChannelCt, so this loop depends on the count of 24
            // assigned above; a byte counter covers that range.
            for (byte i = 0; i < AudioInput.ChannelCt.CurrentValue; i++)
            {
                AudioInputChanData chanIn = (AudioInputChanData)AudioInput.Channels[i];
                // no AES for AFSP module (never uses local device AES)
               chanIn.AnetSlot.CurrentValue = 255;
            }
            // Same reset for the output channels, also bounded by the ChannelCt assigned above.
            for (byte i = 0; i < AudioOutput.ChannelCt.CurrentValue; i++)
            {
                AudioOutputChanData chanOut = (AudioOutputChanData)AudioOutput.Channels[i];
               chanOut.AnetSlot.CurrentValue = 255;
            }

            Standard.MicCtrlCapableFlag.CurrentValue = true;
            Standard.MicInputChannelCt.CurrentValue = 0;

            Standard.StandbyHardFlag.CurrentValue = false;
            Standard.StandbyModeStatusFlag.CurrentValue = true;
        }

        /// <summary>
        /// Overriden ValidateData() function. Called prior to communicating flash
        /// updates to verify the validity of the object.
        /// </summary>
        public override bool ValidateData()
        {
            // Starts from the base result. Each AllFrame check below throws
            // DeviceDataValidationException carrying the failing item and a StringTable message.
            // The method therefore returns only when every check passes, and then returns whatever
            // the base returned. The checks require two Anet ports, clock-master capability, the
            // AllFrame type id and 24 channels each way.
            bool validData = base.ValidateData();

            if (Standard.AnetPortCt.CurrentValue != 2)
            {
                validData = false;
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE)
            {
                validData = false;
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
            {
                validData = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (AudioInput.ChannelCt.CurrentValue != 24)
            {
                validData = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (AudioOutput.ChannelCt.CurrentValue != 24)
            {
                validData = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }

            // clock source capabilities
            CustomBitArray cbaCheck = new CustomBitArray(0x40);
            // The expected set is the thirteen sources that InitComplete enables.
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_PRO64, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_05_06, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_09_10, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_13_14, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_17_18, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_AES3_CH_21_22, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_01, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_02, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_03, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_04, true);
            cbaCheck.Set((byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_05, true);
            if (!cbaCheck.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }
            // clock sample rate capabilities
            CustomBitArray cbaCheck2 = new CustomBitArray(6);
            // The expected set is built from the same four rate ids that InitComplete enables. For
            // example, a device that also flags another rate, or lacks one of these four, fails
            // here.
            cbaCheck2.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE, true);
            cbaCheck2.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_048_0K_CAPABLE, true);
            cbaCheck2.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_088_2K_CAPABLE, true);
            cbaCheck2.Set((byte)SampleRateCapableFlagID.SAMPLE_RATE_096_0K_CAPABLE, true);
            if (!cbaCheck2.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
            }
            // vdc serial port capabilities
            CustomBitArray cbaCheck3 = new CustomBitArray(3);
            // All three bits are set, so the comparison fails if the stored port flags differ in
            // any bit or size.
            cbaCheck3.SetAll(true);
            if (!cbaCheck3.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
            }
            return validData;
        }

        /// <summary>
        /// Overridden IsChanCurrentClockSource() function. Returns whether the
        /// specified channel is currently the clock source.
        /// </summary>
        internal override bool IsChanCurrentClockSource(AudioInputChanData chan)
        {
            // Maps the desired internal AES source to the first two channel ids of its group of
            // four: AESA to 0 and 1, AESB to 4 and 5, and so on up to AESF to 20 and 21. For
            // example, with AESC selected, channel 9 (label C2) returns true and channel 10 (label
            // C3) returns false. The same pairs follow the "ABCDEF" grouping used for IdText in
            // InitComplete.
            if ((chan.Device == this)
               && (((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_01_02)
                   && ((chan.Id == 0) || (chan.Id == 1)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_05_06)
                   && ((chan.Id == 4) || (chan.Id == 5)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_09_10)
                   && ((chan.Id == 8) || (chan.Id == 9)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_13_14)
                   && ((chan.Id == 12) || (chan.Id == 13)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_17_18)
                   && ((chan.Id == 16) || (chan.Id == 17)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_AES3_CH_21_22)
                   && ((chan.Id == 20) || (chan.Id == 21)))
               ))
            {
                return true;
            }
            return false;
        }
    } // class DTAllFrameData
} // namespace
