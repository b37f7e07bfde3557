/*
 * Describes the 6416dio unit: sixteen input and sixteen output channels, with every input channel
 * flagged as digital I/O, plus a fixed set of clock-source, sample-rate and VDC port capabilities.
 * The constructor enables the data-changed flag indices this type accepts, and Init stamps the
 * type identity. InitComplete fills in capabilities and per-channel slots after the base class's
 * completion. ValidateData checks reported data against the expected profile and throws on the
 * first mismatch. IsChanCurrentClockSource reports whether an input channel of this device is
 * feeding its clock.
 */
using System;
using System.Text;
using Pro64ANetUtil;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    public class DT6416dioData : DeviceData
    {
        public DT6416dioData()
        {
            validDataChangedFlags[10] = true;
            validDataChangedFlags[14] = true;
            validDataChangedFlags[17] = true;
            validDataChangedFlags[12] = true;
            validDataChangedFlags[11] = true;
            validDataChangedFlags[13] = true;
            validDataChangedFlags[15] = true;
            validDataChangedFlags[16] = true;
            validDataChangedFlags[4] = true;
            validDataChangedFlags[9] = true;
            validDataChangedFlags[6] = true;
            validDataChangedFlags[21] = true;
            validDataChangedFlags[22] = true;
            validDataChangedFlags[3] = true;
            validDataChangedFlags[19] = true;
            validDataChangedFlags[18] = true;
            validDataChangedFlags[33] = true;
            validDataChangedFlags[34] = true;
            validDataChangedFlags[42] = true;
        }

        public override void Init(IDataStore parent)
        {
            base.Init(parent);
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0;
            Standard.TypeDescription.CurrentValue = "6416dio";
        }


        /// <summary>
        /// Inputs and outputs both start at base slot 0, so input channel i and output channel i
        /// each take A-Net slot i. Unlike the 6416o, only VDC functional ports 0 and 2 are set, and
        /// only the types of ports 1 and 2 are assigned here.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.AudioInput.BaseSlotCapableFlag.CurrentValue = true;
            this.AudioInput.ChannelCt.CurrentValue = 16;
            this.AudioInput.BaseSlot.CurrentValue = 0;
            this.AudioOutput.BaseSlotCapableFlag.CurrentValue = true;
            this.AudioOutput.ChannelCt.CurrentValue = 16;
            this.AudioOutput.BaseSlot.CurrentValue = 0;
            this.Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE;
            // Clock source capability bits 0, 16 and 32 are set one at a time; every other bit
            // keeps whatever value it already held.
            this.Clock.ClkSourceCapableFlags.Set(0, true);
            this.Clock.ClkSourceCapableFlags.Set(32, true);
            this.Clock.ClkSourceCapableFlags.Set(16, true);
            this.Clock.SampleRateCapableFlags.SetAll(true);
            Vdc.VdcFunctionalPortFlags.Set(2, true);
            Vdc.VdcFunctionalPortFlags.Set(0, true);
            Clock.ClkMasterAllowedFlag.CurrentValue = true;

            // Every input channel is marked present, given slot i and flagged with DioFlag. The
            // cast assumes Channels holds AudioInputChanData entries.
            for (byte i = 0; i < this.AudioInput.ChannelCt.CurrentValue; i++)
            {
                AudioInputChanData ch = (AudioInputChanData)this.AudioInput.Channels[i];
                ch.PresentFlag.CurrentValue = true;
                ch.AnetSlot.CurrentValue = i;
                ch.DioFlag.CurrentValue = true;

            }

            for (byte i = 0; i < this.AudioOutput.ChannelCt.CurrentValue; i++)
            {
                AudioOutputChanData ch = (AudioOutputChanData)this.AudioOutput.Channels[i];
                ch.PresentFlag.CurrentValue = true;
                ch.AnetSlot.CurrentValue = i;
            }

            ((VDCPortData)Vdc.PortList[2]).PortType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
            ((VDCPortData)Vdc.PortList[1]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;



        }

        /// <summary>
        /// Each check throws DeviceDataValidationException carrying the offending data item. A
        /// normal return therefore means every check passed, and it carries base.ValidateData's
        /// result.
        /// </summary>
        public override bool ValidateData()
        {
            bool retFlag = base.ValidateData();

            if (Standard.AnetPortCt.CurrentValue != 2)
            {
                retFlag = false;
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE)
            {
                retFlag = false;
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0)
            {
                retFlag = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (AudioInput.ChannelCt.CurrentValue != 16)
            {
                retFlag = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (AudioOutput.ChannelCt.CurrentValue != 16)
            {
                retFlag = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }
            // The reported clock source flags must equal this exact 64-bit pattern, with only bits
            // 0, 16 and 32 set. A device reporting any extra or missing bit fails.
            CustomBitArray validClkSources = new CustomBitArray(64);
            validClkSources[0] = true;
            validClkSources[16] = true;
            validClkSources[32] = true;
            if (!validClkSources.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID)); 
            }
            CustomBitArray validSampleRates = new CustomBitArray(6);
            validSampleRates.SetAll(true);
            if (!validSampleRates.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID)); 
            }
            // The VDC functional ports must be exactly bits 0 and 2 of a three-bit set, the same
            // bits InitComplete sets.
            CustomBitArray validFlags = new CustomBitArray(3);
            validFlags[2] = true;
            validFlags[0] = true;
            if (!validFlags.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID)); 
            }
            return retFlag;
        }

        /// <summary>
        /// Returns true only for a channel of this device, only while the desired clock source is
        /// CLK_SRC_DCLK0, and only for channel ids 0 and 1. For example, with CLK_SRC_DCLK0
        /// selected, channel 1 of this device gives true and channel 2 gives false. A channel from
        /// another device always gives false.
        /// </summary>
        internal override bool IsChanCurrentClockSource(AudioInputChanData chan)
        {
            if (chan.Device == this && Clock.DesiredClkSource.CurrentValue == DeviceClkSource.CLK_SRC_DCLK0)
            {
                if (chan.Id == 0 || chan.Id == 1)
                {
                    return true;
                }
            }

            return false;
        }
    }
}
