/*
 * Describes the 6416o unit as an output-only device: sixteen output channels on A-Net slots 0 to
 * 15, no input channels, and fixed clock, sample-rate and VDC port capabilities. The constructor
 * enables the data-changed flag indices this type accepts. Init stamps the type identity.
 * InitComplete fills in capabilities after the base class has run its own completion. ValidateData
 * later checks the reported data against the same fixed profile and throws on the first mismatch.
 */
using System;
using System.Text;
using Pro64ANetUtil;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    public class DT6416oData : DeviceData
    {
        /// <summary>
        /// Enables the listed indices in the base class's validDataChangedFlags table; the order of
        /// the assignments has no effect.
        /// </summary>
        public DT6416oData()
        {
            validDataChangedFlags[14] = true;
            validDataChangedFlags[17] = true;
            validDataChangedFlags[15] = true;
            validDataChangedFlags[16] = true;
            validDataChangedFlags[4] = true;
            validDataChangedFlags[9] = true;
            validDataChangedFlags[22] = true;
            validDataChangedFlags[3] = true;
            validDataChangedFlags[19] = true;
            validDataChangedFlags[33] = true;
            validDataChangedFlags[18] = true;
            validDataChangedFlags[34] = true;
            validDataChangedFlags[6] = true;
        }

        public override void Init(IDataStore parent)
        {
            base.Init(parent);
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0;
            Standard.TypeDescription.CurrentValue = "6416o";
        }


        /// <summary>
        /// Sets the fixed capabilities after base.InitComplete has run. The loop and the port casts
        /// rely on AudioOutput.Channels holding at least ChannelCt entries and Vdc.PortList holding
        /// at least three.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();
            this.AudioOutput.BaseSlotCapableFlag.CurrentValue = true;
            this.AudioOutput.ChannelCt.CurrentValue = 16;
            this.AudioOutput.BaseSlot.CurrentValue = 0;
            this.Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_MASTER_CAPABLE;
            this.Clock.SampleRateCapableFlags.SetAll(true);
            Vdc.VdcFunctionalPortFlags.SetAll(true);

            // Gives each output channel the A-Net slot equal to its index, so with BaseSlot 0,
            // channel 5 maps to slot 5. A byte counter is enough because the count is 16.
            for (byte i = 0; i < this.AudioOutput.ChannelCt.CurrentValue; i++)
            {
                AudioOutputChanData ch = (AudioOutputChanData)this.AudioOutput.Channels[i];
                ch.PresentFlag.CurrentValue = true;
                ch.AnetSlot.CurrentValue = i;                
            }

            ((VDCPortData)Vdc.PortList[2]).PortType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;
            ((VDCPortData)Vdc.PortList[0]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
            ((VDCPortData)Vdc.PortList[1]).PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;
        }

        /// <summary>
        /// Runs the base checks, then compares each fixed attribute against the 6416o profile. Any
        /// mismatch throws DeviceDataValidationException naming the offending item. A normal return
        /// therefore happens only when every check passes, and it carries whatever
        /// base.ValidateData returned.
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
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0)
            {
                retFlag = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (AudioInput.ChannelCt.CurrentValue != 0)
            {
                retFlag = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (AudioOutput.ChannelCt.CurrentValue != 16)
            {
                retFlag = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }
            // Compared without any bits being set, so the reported clock source flags must equal a
            // freshly built 64-bit array.
            CustomBitArray validClkSources = new CustomBitArray(64);
            if (!validClkSources.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID)); 
            }
            // All six sample-rate bits must be set, which matches the SetAll in InitComplete.
            CustomBitArray validSampleRates = new CustomBitArray(6);
            validSampleRates.SetAll(true);
            if (!validSampleRates.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID)); 
            }
            // All three VDC functional port bits must be set, which matches the SetAll in
            // InitComplete.
            CustomBitArray validFlags = new CustomBitArray(3);
            validFlags.SetAll(true);
            if (!validFlags.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                retFlag = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID)); 
            }
            return retFlag;
        }
    }
}
