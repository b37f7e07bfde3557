/*
 * Parses the application-layer reply that describes a device's transmit capabilities. These are
 * the channel counts, the A-Net port count, per-port redundancy bits, and bit arrays of clock
 * source, sample rate, VDC port and miscellaneous capabilities. The constructor sizes the message
 * by command ID. DeSerialize slices each field out of the reply at fixed offsets and throws for
 * any other command, and Process passes the result to AppCtrlBusMsgProcessor. The control clock
 * master capability is not a separate field; it is taken from the low two bits of the
 * miscellaneous byte.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppDeviceCapabilitiesMsg represents a application layer device capabilities message. This message describes this
    /// device's (TX) capabilities.
    /// </summary>
    public class AppDeviceCapabilitiesMsg : AppCtrlBusMsg
    {
        public const ushort INPUT_CHANNEL_CT_LENGTH = 1;
        /// <summary>
        /// The payload runs from absolute byte 5 to byte 21 with no gaps. It holds three
        /// single-byte counts, the port count at 8, two redundancy bytes at 9 and 10, and eight
        /// clock source bytes at 11 through 18, then one byte each at 19, 20 and 21.
        /// </summary>
        public const ushort INPUT_CHANNEL_CT_OFFSET = 5;

        public const ushort OUTPUT_CHANNEL_CT_LENGTH = 1;
        public const ushort OUTPUT_CHANNEL_CT_OFFSET = 6;

        public const ushort MIC_INPUT_CHANNEL_CT_LENGTH = 1;
        public const ushort MIC_INPUT_CHANNEL_CT_OFFSET = 7;

        public const ushort ANET_PORT_CT_LENGTH = 1;
        public const ushort ANET_PORT_CT_OFFSET = 8;

        public const ushort ANET_PORT_REDUNDANCY_CAPABLE_LENGTH = 2;
        public const ushort ANET_PORT_REDUNDANCY_CAPABLE_OFFSET = 9;

        public const ushort CLK_SOURCE_CAPABLE_FLAG_LENGTH = 8;
        public const ushort CLK_SOURCE_CAPABLE_FLAG_OFFSET = 11;

        public const ushort SAMPLE_RATE_CAPABLE_FLAG_LENGTH = 1;
        public const ushort SAMPLE_RATE_CAPABLE_FLAG_OFFSET = 19;

        public const ushort VDC_PORT_CAPABLE_FLAG_LENGTH = 1;
        public const ushort VDC_PORT_CAPABLE_FLAG_OFFSET = 20;

        public const ushort MISC_CAPABLE_FLAG_LENGTH = 1;
        public const ushort MISC_CAPABLE_FLAG_OFFSET = 21;

        /// <summary>
        /// Masks, useful for tracking down flag settings with the debugger.
        /// </summary>
        public const int MASK0 = (-1);
        public const int MASK1 = (3);

        /// <summary>
        /// Mask for the control clock master capable ID.
        /// </summary>
        public const byte CTRL_CLKM_CAPABLE_ID_MASK = 0x03;

        /// <summary>
        /// Class attributes for the message fields
        /// </summary>
        byte inputChannelCt, outputChannelCt;
        /// <summary>
        /// Set only as a by-product of DeSerialize, from the same byte that also fills
        /// miscPortCapableFlags.
        /// </summary>
        CtrlClkMasterCapableID ctrlClkMasterCapableStatus;
        CustomBitArray clkSourceCapableFlags;
        CustomBitArray sampleRateCapableFlags;
        CustomBitArray vdcPortCapableFlags;
        CustomBitArray miscPortCapableFlags;
        byte anetPortCt;
        /// <summary>
        /// Two bytes of per-port redundancy bits, taken verbatim from the reply.
        /// </summary>
        CustomBitArray anetPortRedundancyCapable;

        /// <summary>
        /// Number of microphone input channels
        /// </summary>
        byte micInputChannelCt;

        /// <summary>
        /// Constructor - just determines the length of a request/response
        /// </summary>
        public AppDeviceCapabilitiesMsg(CtrlBusMsgCmdId cmdId) 
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_CAPABILITIES)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request has no payload: 5 - 3 = 2.
                    Length = (INPUT_CHANNEL_CT_OFFSET) - (3);
                    break;
            
                default:
                    // Everything else ends after the miscellaneous byte: 21 + 1 - 3 = 19.
                    Length = (MISC_CAPABLE_FLAG_OFFSET) + 
                        (MISC_CAPABLE_FLAG_LENGTH) - 3;
                    break;
            }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceCapabilitiesMsg(this);
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            // Only a status reply is parsed; a write or request reaching here throws after the
            // base has read the header.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Single-byte counts are read by direct indexing, so a buffer shorter than
                // offset+9 throws IndexOutOfRangeException.
                InputChannelCt = data[INPUT_CHANNEL_CT_OFFSET + offset];
                OutputChannelCt = data[OUTPUT_CHANNEL_CT_OFFSET + offset];
                MicInputChannelCt = data[MIC_INPUT_CHANNEL_CT_OFFSET + offset];

                AnetPortCt = data[ANET_PORT_CT_OFFSET + offset];

                // Each multi-byte field is copied into its own new array before wrapping, so the
                // bit arrays do not share storage with the receive buffer. A buffer ending before
                // offset+22 makes Array.Copy throw ArgumentException.
                byte[] tempPortRedundancyCapable = new byte[ANET_PORT_REDUNDANCY_CAPABLE_LENGTH];
                Array.Copy(data, ANET_PORT_REDUNDANCY_CAPABLE_OFFSET + offset, tempPortRedundancyCapable, 0, ANET_PORT_REDUNDANCY_CAPABLE_LENGTH);
                AnetPortRedundancyCapable = new CustomBitArray(tempPortRedundancyCapable);

                byte[] newArray = new byte[CLK_SOURCE_CAPABLE_FLAG_LENGTH];
                Array.Copy(data, CLK_SOURCE_CAPABLE_FLAG_OFFSET + offset, newArray, 0, CLK_SOURCE_CAPABLE_FLAG_LENGTH);
                ClkSourceCapableFlags = new CustomBitArray(newArray);

                byte[] newArray1 = new byte[SAMPLE_RATE_CAPABLE_FLAG_LENGTH];
                Array.Copy(data, SAMPLE_RATE_CAPABLE_FLAG_OFFSET + offset, newArray1, 0, SAMPLE_RATE_CAPABLE_FLAG_LENGTH);
                SampleRateCapableFlags = new CustomBitArray(newArray1);

                byte[] newArray2 = new byte[VDC_PORT_CAPABLE_FLAG_LENGTH];
                Array.Copy( data, VDC_PORT_CAPABLE_FLAG_OFFSET + offset, newArray2, 0, VDC_PORT_CAPABLE_FLAG_LENGTH);
                VdcPortCapableFlags = new CustomBitArray(newArray2);

                byte[] newArray3 = new byte[MISC_CAPABLE_FLAG_LENGTH];
                Array.Copy(data, MISC_CAPABLE_FLAG_OFFSET + offset, newArray3, 0, MISC_CAPABLE_FLAG_LENGTH);
                MiscPortCapableFlags = new CustomBitArray(newArray3);

                // The low two bits of the miscellaneous byte select the clock master capability.
                // For example, a byte of 0x06 masks to 0x02, which is then cast to
                // CtrlClkMasterCapableID. The whole byte also stays in MiscPortCapableFlags.
                CtrlClkMasterCapableStatus = (CtrlClkMasterCapableID)(byte)(data[MISC_CAPABLE_FLAG_OFFSET + offset] & CTRL_CLKM_CAPABLE_ID_MASK);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }
        /// <summary>
        /// Get/Set the number of input channels supported on the device
        /// </summary>
        public byte InputChannelCt
        {
            get { return inputChannelCt; }
            set { inputChannelCt = value;  }
        }

        /// <summary>
        /// Get/Set the number of output channels supported on the device
        /// </summary>
        public byte OutputChannelCt
        {
            get { return outputChannelCt; }
            set { outputChannelCt = value;  }
        }

    	/// <summary>
    	/// Filled by DeSerialize from the low two bits of byte 21; setting it changes nothing else
    	/// in the message.
    	/// </summary>
    	public CtrlClkMasterCapableID CtrlClkMasterCapableStatus
        {
            get { return ctrlClkMasterCapableStatus; }
            set { ctrlClkMasterCapableStatus = value;  }
        }

        /// <summary>
        /// One bit array spanning the eight bytes read from offset+11.
        /// </summary>
        public CustomBitArray ClkSourceCapableFlags
        {
            get { return clkSourceCapableFlags; }
            set { clkSourceCapableFlags = value;  }
        }

        /// <summary>
        /// Built from the single byte at offset+19.
        /// </summary>
        public CustomBitArray SampleRateCapableFlags
        {
            get { return sampleRateCapableFlags; }
            set { sampleRateCapableFlags = value;  }
        }

        /// <summary>
        /// Built from the single byte at offset+20.
        /// </summary>
        public CustomBitArray VdcPortCapableFlags
        {
            get { return vdcPortCapableFlags; }
            set { vdcPortCapableFlags = value;  }
        }

        /// <summary>
        /// Built from the byte at offset+21, whose low two bits also yield
        /// CtrlClkMasterCapableStatus.
        /// </summary>
        public CustomBitArray MiscPortCapableFlags
        {
            get { return miscPortCapableFlags; }
            set { miscPortCapableFlags = value;  }
        }
        /// <summary>
        /// Get/Set the number of ANET ports supported on the device
        /// </summary>
        public byte AnetPortCt
        {
            get { return anetPortCt; }
            set { anetPortCt = value;  }
        }
        
        /// <summary>
        /// Decides if a given ANET port is redundancy capable or not
        /// </summary>
        public CustomBitArray AnetPortRedundancyCapable
        {
            get { return anetPortRedundancyCapable; }
            set { anetPortRedundancyCapable = value;  }
        }

        /// <summary>
        /// Get/Set the number of microphone input channels supported on the device
        /// </summary>
        public byte MicInputChannelCt
        {
            get { return micInputChannelCt; }
            set { micInputChannelCt = value; }
        }
    }
}
