/*
 * Parses signal meter replies in which each channel's level is a four-bit value, two channels per
 * byte. A reply holds a meter flag at offset 5, a channel count at offset 6, and then (count + 1)
 * / 2 level bytes from offset 7. DeSerialize unpacks these into SignalLevelCnt, taking the low
 * nibble for even channels and the high nibble for odd ones. The NumChans setter keeps the level
 * array and Length in step with the count. Serialize throws for every command, so this type is
 * filled only from received data.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceSignalLevelDataMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 METER_FLAG_LENGTH = 1;                               // Length of Meter Flag
        public const UInt16 METER_FLAG_OFFSET = 5;                               // Offset in message of Meter Flag
        public const UInt16 NUM_CHANS_LENGTH = 1;                                // Length of number of channels field
        public const UInt16 NUM_CHANS_OFFSET = 6;                                // Offset in message of num channels field
        public const UInt16 SIGNAL_LEVEL_LENGTH = 1;                             // Length of signal level field
        public const UInt16 SIGNAL_LEVEL_OFFSET = 7;                             // Offset in message of signal level field
        /// <summary>
        /// Also bounds DeSerialize: a reply whose count is 0 or above 64 leaves the level values
        /// untouched.
        /// </summary>
        public const byte MAX_CHANS = 64;                                        // Maximum number of channels
        #endregion

        #region Private Vars
        private bool meterFlag;

        private byte numChans;

        private byte[] signalLevelCnt;
        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceSignalLevelDataMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceSignalLevelDataMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_DATA)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH + METER_FLAG_LENGTH +
                                NUM_CHANS_LENGTH;
                    break;
                default:
                    // The setter allocates a 64-entry level array and sets Length. The next line
                    // gives the same value, since (64 + 1) / 2 is 32 in integer division, making
                    // Length the parameter ID part plus 1 + 1 + 32.
                    NumChans = MAX_CHANS;
                    Length = (ushort)(APP_PARAM_ID_LENGTH + METER_FLAG_LENGTH +
                                    NUM_CHANS_LENGTH + (MAX_CHANS + 1)/2);
                    break;
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// This is the process method
        /// </summary>
        /// <param name="processor">Processor to use</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        { 
            processor.ProcessAppDeviceSignalLevelDataMsg(this);        
        }
        #endregion

        #region Serialization/DeSerialization Methods

        /// <summary>
        /// This is the serialize method
        /// </summary>
        /// <param name="buffer">Array buffer to serialize</param>
        /// <param name="offset">Offset into the buffer</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // Throws for every command, whatever its type.
            throw new Exception("App msg cmd is not valid");
        }

        /// <summary>
        /// This is the DeSerialize method
        /// </summary>
        /// <param name="data">Data from which to deserialize</param>
        /// <param name="length">Length of data</param>
        /// <param name="offset">Offset of data</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if(CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                this.meterFlag = ByteArrayUtil.GetFlag(data, METER_FLAG_OFFSET + offset, 0);
                // The count goes into the field, not the property, so signalLevelCnt keeps its
                // earlier size. A reply built by the constructor already has 64 entries, covering
                // every count the range check admits.
                this.numChans = ByteArrayUtil.Get1ByteInt(data, NUM_CHANS_OFFSET + offset);

                // Length follows the count read: 5 channels need (5 + 1) / 2 = 3 level bytes, so
                // Length becomes the parameter ID part plus 1 + 1 + 3.
                int receivedLength = Length;
                Length = (ushort)(APP_PARAM_ID_LENGTH + METER_FLAG_LENGTH +
                                    NUM_CHANS_LENGTH + (ushort)((numChans + 1)/ 2));

                if((numChans >= 1) && (numChans <= MAX_CHANS))
                {
                    // Each pass handles one byte and two channels. Because i stays even, (i + 1) /
                    // 2 equals i / 2 and picks the byte: with 5 channels, i = 0, 2, 4 read offsets
                    // 7, 8 and 9.
                    for(byte i = 0; i < numChans; i += 2)
                    {
                        byte data_reg = 0;
                        // Stops before reading a byte that Length does not cover; pair i needs i /
                        // 2 + 1 level bytes, for example 3 when i is 4.
                        if(receivedLength < (APP_PARAM_ID_LENGTH + METER_FLAG_LENGTH +
                                    NUM_CHANS_LENGTH + (ushort)((i+1)/2 + 1)))
                        {
                            break;
                        }
                          
                        // Deserialize bottom four bits.
                        data_reg = ByteArrayUtil.Get1ByteInt(data, 
                                    (SIGNAL_LEVEL_OFFSET + offset + (ushort)((i+1)/2)));
                        // The low nibble holds the even channel, so a byte 0x5A gives channel i
                        // the level 10.
                        signalLevelCnt[i] = (byte)(data_reg & 0x0f);

                        // Deserialize top four bits
                        if(numChans > (i + 1))
                        {
                            // The high nibble belongs to channel i + 1 and is read only if that
                            // channel exists. With 5 channels, the upper four bits of the last
                            // byte are ignored; 0x5A would give 5 here.
                            signalLevelCnt[i + 1] = (byte)((data_reg & 0xf0) >> 4);
                        }
                    }
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        #endregion

        #region Properties
        
        /// <summary>
        /// This is the MeterFlag accessor
        /// </summary>
        public bool MeterFlag
        {
            get
            {
                return this.meterFlag;
            }
            set
            {
                this.meterFlag = value;
            }
        }
        
        /// <summary>
        /// This is the NumChans accessor
        /// </summary>
        public byte NumChans
        {
            get
            {
                return this.numChans;
            }
            set
            {
                this.numChans = value;
                // Each count change replaces the level array with a zeroed one of that size and
                // resizes Length. A count of 0 gives an empty array and no level bytes.
                this.signalLevelCnt = new byte[this.numChans];
                Length = (ushort)(APP_PARAM_ID_LENGTH + METER_FLAG_LENGTH +
                                    NUM_CHANS_LENGTH + (ushort)((numChans + 1)/2));

            }
        }

        /// <summary>
        /// This is the SignalLevelCnt accessor
        /// </summary>
        public byte[] SignalLevelCnt
        {
            get
            {
                return this.signalLevelCnt;
            }
            set
            {
                this.signalLevelCnt = value;
            }
        }

        #endregion
    }
}
