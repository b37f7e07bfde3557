/*
 * Device data for the DEVICE_TYPE_MERGER_0 type, with 10 Anet ports and no audio channels. The
 * constructor marks the merger port and A-Net port label flags as valid. Init sets the type,
 * description and port count, and adds one merger port per port. InitComplete sets the clock
 * capabilities. ValidateData checks the same fixed shape and throws on the first mismatch.
 */
using System;
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim
{
    public class DTMh10Data : DeviceData
    {
         public DTMh10Data()
            : base()
        {
            // validDataChangedFlags is indexed by DeviceDataChangedFlagId values.
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG] = true;
            validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_ANET_PORT_LABELS] = true;
        }
        /// <summary>
        /// Build Device structure for dev type
        /// </summary>
        /// <param name="parent">The parent.</param>
        public override void Init(IDataStore parent)
        {
            base.Init(parent);
            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_MERGER_0;
            Standard.TypeDescription.CurrentValue = "MH10";

            //ANet ports
            Standard.AnetPortCt.CurrentValue = 10;
            // Merger ports are created with ids 0 to 9, one for each Anet port.
            for (int i = 0; i < Standard.AnetPortCt.CurrentValue; i++)
            {
                Merger.PortList.Add(new MergerPortData(i));
            }
        }

        /// <summary>
        /// Final init step for device where DTM Config and device specific data info is set.
        /// </summary>
        public override void InitComplete()
        {
            base.InitComplete();

            //specific to this device type
            Clock.SampleRateCapableFlags.SetAll(true);
            // This device is set to be clock master only, which ValidateData later requires.
            Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_SLAVE_CLK_MASTER_CAPABLE;
            Clock.SampleRateCapableFlags.SetAll(true);
        }


        /// <summary>
        /// Handles device regeneration of type id data
        /// not referenced in firmware but a step in firing manager data new device event
        /// </summary>
        public override bool ValidateData()
        {
            // Each failed check throws DeviceDataValidationException, naming the offending item
            // and a message string. A normal return means every check passed, and the base result
            // is what is returned.
            bool ret = base.ValidateData();


            // devcie type specifics
            if (Standard.AnetPortCt.CurrentValue != 10)
            {
                ret = false;
                throw new DeviceDataValidationException(Standard.AnetPortCt, StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID));
            }

            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_SLAVE_CLK_MASTER_CAPABLE)
            {
                ret = false;
                throw new DeviceDataValidationException(Standard.CtrlClkMasterCapabilty, StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID));
            }

            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_MERGER_0)
            {
                ret = false;
                throw new DeviceDataValidationException(Standard.TypeId, StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID));
            }

            if (AudioInput.ChannelCt.CurrentValue != 0)
            {
                ret = false;
                throw new DeviceDataValidationException(AudioInput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID));
            }

            if (AudioOutput.ChannelCt.CurrentValue != 0)
            {
                ret = false;
                throw new DeviceDataValidationException(AudioOutput.ChannelCt, StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID));
            }

            // The clock source flags must equal a newly created 64-bit CustomBitArray.
            var objCk1 = new CustomBitArray(64);
            if (!(objCk1.Equals(Clock.ClkSourceCapableFlags.CurrentValue)))
            {
                ret = false;
                throw new DeviceDataValidationException(Clock.ClkSourceCapableFlags, StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID));
            }

            // The sample rate flags must equal 6 bits all set, which matches what InitComplete
            // applies.
            var objCk2 = new CustomBitArray(6);
            objCk2.SetAll(true);
            if (!(objCk2.Equals(Clock.SampleRateCapableFlags.CurrentValue)))
            {
                ret = false;
                throw new DeviceDataValidationException(Clock.SampleRateCapableFlags, StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID));
            }

            // The VDC port flags must equal a newly created 3-bit CustomBitArray.
            var objVdc = new CustomBitArray(3);
            if (!(objVdc.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue)))
            {
                ret = false;
                throw new DeviceDataValidationException(Vdc.VdcFunctionalPortFlags, StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID));
            }

            return ret;
        }
    }
}
