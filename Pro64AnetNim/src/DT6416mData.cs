/*
 * Sets up, fills in and checks the data for the 6416m, a device with 16 mic-capable inputs and no
 * outputs. The constructor marks which data items take part in change comparison. Init runs once
 * the object is built and stamps the device type. InitComplete then writes the fixed capabilities:
 * input channels and their A-Net slots, all sample rates, the three VDC ports and mic-control-only
 * clock mastering. ValidateData later checks the values InitComplete set against the same fixed
 * values, and throws on the first one that differs.
 */
using System;
using System.Text;
using Pro64ANetUtil;
using Pro64ANetCom;

namespace Pro64AnetNim
{
    /// <summary>
    /// The data class for 6416m devices.
    /// </summary>
    public class DT6416mData : Pro64AnetNim.DeviceData
    {
        public DT6416mData() : base()
        {
            // These data items will allow their values to be compared to determine
            // if the current value has changed since the last time the flag was
            // cleared.
            validDataChangedFlags[10] = true;
            validDataChangedFlags[17] = true;
            validDataChangedFlags[12] = true;
            validDataChangedFlags[11] = true;
            validDataChangedFlags[13] = true;
            validDataChangedFlags[4] = true;
            validDataChangedFlags[9] = true;
            validDataChangedFlags[21] = true;
            validDataChangedFlags[22] = true;
            validDataChangedFlags[3] = true;
            validDataChangedFlags[19] = true;
            validDataChangedFlags[18] = true;
            validDataChangedFlags[27] = true;
            validDataChangedFlags[26] = true;
            validDataChangedFlags[33] = true;
            validDataChangedFlags[34] = true;
            validDataChangedFlags[36] = true;
            validDataChangedFlags[6] = true;
        }

        /// <summary>
        /// Initialize the post-constructor portion of this object by setting
        /// device specific items. The network slot configuration items will be
        /// adjusted when the data is fully initialized.
        /// </summary>
        /// <param name="parent"></param>
        public override void Init(IDataStore parent)
        {
            // The base store is initialised before the type id and description are written, and
            // ValidateData later rejects any TypeId other than DEVICE_TYPE_MIC_IN_0.
            base.Init(parent);
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_MIC_IN_0;
            Standard.TypeDescription.CurrentValue = "6416m";

        }//Init()

        /// <summary>
        /// Sets the device specific capabilities
        /// </summary>
        public override void InitComplete()
        {
            // The base InitComplete runs first, and the device values below are written after it.
            base.InitComplete();

            AudioInput.BaseSlotCapableFlag.CurrentValue = true;
            // Sixteen is the bound of the channel loop below and the exact input count that
            // ValidateData requires.
            AudioInput.ChannelCt.CurrentValue = 16;
            AudioInput.BaseSlot.CurrentValue = 0;

            Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_MASTER_CLK_SLAVE_CAPABLE;
            Standard.MicCtrlCapableFlag.CurrentValue = true;
            Standard.MicInputChannelCt.CurrentValue = 16;

            // Setting every sample-rate bit matches SRExpected in ValidateData, which is six bits,
            // all set.
            Clock.SampleRateCapableFlags.SetAll(true);

            // All three functional-port bits are set, matching the three-bit all-set VDCExpected
            // in ValidateData and the three ports that DeviceVDCData.Init creates.
            Vdc.VdcFunctionalPortFlags.SetAll(true);

            // The loop reads the ChannelCt set just above, so it visits channels 0 to 15. Each
            // channel is marked present with a mic preamp, and its A-Net slot equals its index:
            // channel 5 goes to slot 5, which fits BaseSlot 0.
            for(Byte i = 0; i<AudioInput.ChannelCt.CurrentValue; i++)
            {
                AudioInputChanData chan = (AudioInputChanData)AudioInput.Channels[i];
                chan.PresentFlag.CurrentValue = true;
                chan.MicPreFlag.CurrentValue = true;

                chan.AnetSlot.CurrentValue = i;
            }//for

            // PortList positions equal VDCPortId values because DeviceVDCData.Init adds the ports
            // in id order. Port 0 becomes Ethernet IP, port 1 RS-485 serial and port 2 none.
            VDCPortData port = (VDCPortData)Vdc.PortList[2];
            port.PortType.CurrentValue = VDCDataType.UNDEFINED_SERIAL_PORT_TYPE;

            port = (VDCPortData)Vdc.PortList[0];
            port.PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;

            port = (VDCPortData)Vdc.PortList[1];
            port.PortType.CurrentValue = VDCDataType.SERIAL_PORT_TYPE_RSXXX;

        }//InitComplete()

        /// <summary>
        /// Do a quick check to ensure the device capabilities agree with the
        /// expected capabilities for the device
        /// </summary>
        /// <remarks>
        /// The 6416m has the following capabilities
        /// # Inputs - 16
        /// # Outputs - 0
        /// # A-Net Ports - 2
        /// Clock Master Capability - mic control only
        /// </remarks>
        /// <returns>true if valid, false if not</returns>
        public override bool ValidateData()
        {
            // Each check below throws DeviceDataValidationException, carrying the failing item and
            // a message, on the first mismatch. So a call either throws or returns the base result
            // unchanged.
            bool LclSts = base.ValidateData();

            if(Standard.AnetPortCt.CurrentValue != 2)
            {
                LclSts = false;
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_MASTER_CLK_SLAVE_CAPABLE)
            {
                LclSts = false;
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
            {
                LclSts = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }
            if (AudioInput.ChannelCt.CurrentValue != 16)
            {
                LclSts = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }
            if (AudioOutput.ChannelCt.CurrentValue != 0)
            {
                LclSts = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }
            // The clock-source flags must equal a newly constructed 64-bit CustomBitArray.
            // InitComplete never sets these flags.
            CustomBitArray expected = new CustomBitArray(64);
            if (!expected.Equals(Clock.ClkSourceCapableFlags.CurrentValue))
            {
                LclSts = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }
            // The expected sample-rate set is six bits, all true, which is exactly what
            // InitComplete writes with SetAll.
            CustomBitArray SRExpected = new CustomBitArray(6);
            SRExpected.SetAll(true);
            if (!SRExpected.Equals(Clock.SampleRateCapableFlags.CurrentValue))
            {
                LclSts = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
            }
            CustomBitArray VDCExpected = new CustomBitArray(3);
            VDCExpected.SetAll(true);
            if (!VDCExpected.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue))
            {
                LclSts = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
            }

            return LclSts;
        }//ValidateData()
    }
}
