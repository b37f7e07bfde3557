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
            // Each flag is indexed by its DataItemTypeId cast to int, so the base array must be at
            // least as long as the largest id used here. Entries not listed are left as the base
            // set them.
            validDataChangedFlags[(int)DataItemTypeId.AnetSlotChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChBundleChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChFlagsChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChIpAddrChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChIpUdpPortChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChLabelChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChMacAddrChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChNameChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ChTypeChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.DirectCtrlData] = true;
            validDataChangedFlags[(int)DataItemTypeId.DirectIdentifyFlagChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.FpgaFlashData] = true;
            validDataChangedFlags[(int)DataItemTypeId.Md5HashCheckChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.OmbAddrFilterChange] = true;
            validDataChangedFlags[(int)DataItemTypeId.SWUpdateFileDataChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.UpdateFromDefaultFileChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.UpdFileInvalidated] = true;
            validDataChangedFlags[(int)DataItemTypeId.UpdFileValidated] = true;
            validDataChangedFlags[(int)DataItemTypeId.UpdFrameChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.UpdSectionChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.FanSpeedChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.ThermalValueChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.RearPanelModuleChanged] = true;
            validDataChangedFlags[(int)DataItemTypeId.AFMsgInput] = true;
            validDataChangedFlags[(int)DataItemTypeId.AFMsgOutput] = true;
            validDataChangedFlags[(int)DataItemTypeId.AFModuleSea2148Rev1Changed] = true;
            validDataChangedFlags[(int)DataItemTypeId.AFModuleSea2148Rev2Changed] = true;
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
            Standard.TypeId.CurrentValue = DeviceTypeId.AllFrame;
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
            Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.Capable;
            // Enables loopback plus the six internal AES sources A to F and the six AES frame-sync
            // sources A to F, each indexed by casting the enum value to a byte.
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.RefLoopback, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESA, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESB, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESC, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESD, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESE, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.InternalAESF, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesAFrameSync, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesBFrameSync, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesCFrameSync, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesDFrameSync, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesEFrameSync, true);
            Clock.ClkSourceCapableFlags.Set((byte)DeviceClkSource.AesFFrameSync, true);

            // Four sample rates are enabled. ValidateData rebuilds exactly this set in a six-bit
            // array and rejects any difference.
            Clock.SampleRateCapableFlags.Set((byte)DeviceSampleRateId.Sr44100Hz, true);
            Clock.SampleRateCapableFlags.Set((byte)DeviceSampleRateId.Sr48000Hz, true);
            Clock.SampleRateCapableFlags.Set((byte)DeviceSampleRateId.Sr88200Hz, true);
            Clock.SampleRateCapableFlags.Set((byte)DeviceSampleRateId.Sr96000Hz, true);

            // Three serial VDC ports are marked functional. ValidateData expects a three-bit array
            // with every bit set.
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.ComPortS5Serial6, true);
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.ComPortS5Serial7, true);
            Vdc.VdcFunctionalPortFlags.Set((byte)VDCPortId.ComPortS4Int, true);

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
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.InvAndLogAllFrameAnetPortCt));
            }
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.Capable)
            {
                validData = false;
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.InvAndLogAllFrameCtrlClkMasterCapability));
            }
            if (Standard.TypeId.CurrentValue != DeviceTypeId.AllFrame)
            {
                validData = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.InvAndLogAllFrameTypeId));
            }
            if (AudioInput.ChannelCt.CurrentValue != 24)
            {
                validData = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.InvAndLogAllFrameAudioInChCt));
            }
            if (AudioOutput.ChannelCt.CurrentValue != 24)
            {
                validData = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.InvAndLogAllFrameAudioOutChCt));
            }

            // clock source capabilities
            CustomBitArray cbaCheck = new CustomBitArray(0x40);
            if (!cbaCheck.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.InvAndLogAllFrameClockSrcFlags));
            }
            // clock sample rate capabilities
            CustomBitArray cbaCheck2 = new CustomBitArray(6);
            // The expected set is built from the same four rate ids that InitComplete enables. For
            // example, a device that also flags another rate, or lacks one of these four, fails
            // here.
            cbaCheck2.Set((byte)DeviceSampleRateId.Sr44100Hz, true);
            cbaCheck2.Set((byte)DeviceSampleRateId.Sr48000Hz, true);
            cbaCheck2.Set((byte)DeviceSampleRateId.Sr88200Hz, true);
            cbaCheck2.Set((byte)DeviceSampleRateId.Sr96000Hz, true);
            if (!cbaCheck2.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.InvAndLogAllFrameClockSrFlags));
            }
            // vdc serial port capabilities
            CustomBitArray cbaCheck3 = new CustomBitArray(3);
            // All three bits are set, so the comparison fails if the stored port flags differ in
            // any bit or size.
            cbaCheck3.SetAll(true);
            if (!cbaCheck3.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                validData = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.InvAndLogAllFrameVdcPortFlags));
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
            if (((chan.Device == this)
                   && (Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESA)
                   && ((chan.Id == 0) || (chan.Id == 1)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESB)
                   && ((chan.Id == 4) || (chan.Id == 5)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESC)
                   && ((chan.Id == 8) || (chan.Id == 9)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESD)
                   && ((chan.Id == 12) || (chan.Id == 13)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESE)
                   && ((chan.Id == 16) || (chan.Id == 17)))
               || ((Clock.DesiredClkSource.CurrentValue == DeviceClkSource.InternalAESF)
                   && ((chan.Id == 20) || (chan.Id == 21)))
               )
            {
                return true;
            }
            return false;
        }
    } // class DTAllFrameData
} // namespace
