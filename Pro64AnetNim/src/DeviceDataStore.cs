/*
 * Defines fixed data for a thermal sensor and for the MH10f device type. ThermalData is a small
 * store with one byte measurement and a sensor id. DTMh10fData fixes its type, description, port
 * count and capability flags during Init and InitComplete, and builds one merger port per A-Net
 * port. Its ValidateData rejects any device data that differs from those fixed values by throwing.
 */
using System;

using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;

using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class ThermalData : DataStore
    {
        int id;
        DataItem<Byte> thermalMeasurement;

        public int Id
        {
            get { return id; }
        }

        public DataItem<byte> ThermalMeasurement
        {
            get { return thermalMeasurement; }
        }

        /// <summary>
        /// The sensor id is kept for Id and also passed to the base constructor.
        /// </summary>
        public ThermalData(int sensorId) : base("ThermalData", sensorId)
        {
            id = sensorId;
        }

        public override void Init(IDataStore parent)
        {
            // The measurement item starts at 0 and is created before base.Init is called.
            thermalMeasurement = new DataItem<byte>("ThermalMeasurement", this, 0 );
			base.Init(parent);
        }

        public override void InitComplete()
        {
        	base.InitComplete();
        }
    }

    public class DTMh10fData : DeviceData
    {
		public DTMh10fData() : base()
		{
			// Marks the audio input and output entries in the base class's validDataChangedFlags
			// table for this device type.
			base.validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG] = true;
			base.validDataChangedFlags[(int)DeviceDataChangedFlagId.DEVICE_DATA_FLAG_DEVICE_ANET_PORT_LABELS] = true;
		}

        public override void Init(IDataStore parent)
        {
            base.Init(parent);

            Standard.TypeId.CurrentValue = DeviceTypeId.DEVICE_TYPE_MERGER_1;
            Standard.TypeDescription.CurrentValue = "MH10f";
            Standard.AnetPortCt.CurrentValue = 10;
            // there are no audio channels on the DTM
			

			for (int i = 0; i < Standard.AnetPortCt.CurrentValue; i++)
			{
				// Ports are added in order with ids 0 to 9.
				Merger.PortList.Add(new MergerPortData(i));
			}
        }

        public override void InitComplete()
        {
			base.InitComplete();
			
			// These fixed values are written after base.InitComplete, and they are what
			// ValidateData later compares against.
			Clock.SampleRateCapableFlags.SetAll(true);
			Standard.CtrlClkMasterCapabilty.CurrentValue = CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE;
			Clock.SampleRateCapableFlags.SetAll(true);
		}

        public override bool ValidateData()
        {
            // The base result is returned unchanged when every check passes; any mismatch throws
            // DeviceDataValidationException naming the item, and the first failing check ends
            // validation.
            bool retVal = base.ValidateData();

            // DTM defaults are fixed to eliminate reliance on device messaging to get device capabilities
            if (Standard.AnetPortCt.CurrentValue != 10)
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    Standard.AnetPortCt,
                    StringTable.GetString(StringId.STRING_ANET_PORT_CT_INVALID)
                );
            }
            if (Standard.CtrlClkMasterCapabilty.CurrentValue != CtrlClkMasterCapableID.CTRL_SLAVE_CLK_SLAVE_CAPABLE)
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    Standard.CtrlClkMasterCapabilty,
                    StringTable.GetString(StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID)
                );
            }
            if (Standard.TypeId.CurrentValue != DeviceTypeId.DEVICE_TYPE_MERGER_1)
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    Standard.TypeId,
                    StringTable.GetString(StringId.STRING_DEVICE_TYPE_INVALID)
                );
            }
            if (AudioInput.ChannelCt.CurrentValue != 0)
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    AudioInput.ChannelCt,
                    StringTable.GetString(StringId.STRING_AUDIO_IN_CHAN_CT_INVALID)
                );
            }
            if (AudioOutput.ChannelCt.CurrentValue != 0)
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    AudioOutput.ChannelCt,
                    StringTable.GetString(StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID)
                );
            }

            // The clock-source flags must equal a freshly constructed 64-bit CustomBitArray.
            CustomBitArray value = new CustomBitArray(64); 
            if (!(value.Equals ( Clock.ClkSourceCapableFlags.CurrentValue ) ) )
            {
                retVal = false;
                throw new DeviceDataValidationException
                (
                    Clock.ClkSourceCapableFlags,
                    StringTable.GetString(StringId.STRING_CLK_SRC_CAP_INVALID)
                );
            }

			// Six flags, all set, matching the SetAll(true) in InitComplete; a device reporting
			// any cleared rate fails here.
			CustomBitArray sampleRateCapableFlags = new CustomBitArray(6);

			sampleRateCapableFlags.SetAll(true);

			if (!(sampleRateCapableFlags.Equals(Clock.SampleRateCapableFlags.CurrentValue)))
			{
				retVal = false;
				throw new DeviceDataValidationException
				(
					Clock.SampleRateCapableFlags,
					StringTable.GetString(StringId.STRING_SAMPLE_RATE_CAP_INVALID)
				);
			}
            
            // The VDC functional port flags must equal a freshly constructed 3-bit array.
            CustomBitArray value3 = new CustomBitArray(3);
            if (!(value3.Equals(Vdc.VdcFunctionalPortFlags.CurrentValue)))
            {
                retVal = false;
                throw new DeviceDataValidationException
                ( 
                    Vdc.VdcFunctionalPortFlags,
                    StringTable.GetString(StringId.STRING_VDC_PORT_CAP_INVALID)
                );
            }
            return retVal;
        }
    }
}
