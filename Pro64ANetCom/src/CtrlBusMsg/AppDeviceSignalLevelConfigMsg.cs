/*
 * Builds and reads the control-bus message for signal-level metering. A request sends a one-byte
 * meter on/off flag at payload offset 5. A reply carries the flag, a level count at offset 6 and
 * up to 15 one-byte levels from offset 7. Only requests can be serialized and only replies
 * deserialized. NumLevels ties the level array size and Length together.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceSignalLevelConfigMsg : AppCtrlBusMsg
    {
        public const UInt16 METER_FLAG_LENGTH = 1;

        public const UInt16 METER_FLAG_OFFSET = 5;

        public const UInt16 NUM_LEVELS_LENGTH = 1;

        public const UInt16 NUM_LEVELS_OFFSET = 6;

        public const UInt16 SIGNAL_LEVEL_LENGTH = 1;

        public const UInt16 SIGNAL_LEVEL_OFFSET = 7;

        //must match app value - max number of level entries 
        public const Byte MAX_LEVELS = 15;

        private Boolean meterFlag;

        private Byte numLevels;

        private Byte[] signalLevel;

        public AppDeviceSignalLevelConfigMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SIGNAL_LEVEL_CONFIG)
        {
            switch (cmdId)
            {
                // Length 3 is 2 plus the meter flag byte.
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 3;
                    break;

                default:
                    // Goes through the setter, so this allocates a 15-byte level array and sets
                    // Length to 4 + 15 = 19.
                    NumLevels = MAX_LEVELS;
                    Length = 19;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceSignalLevelConfigMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // The flag is sent as 1 or 0 in a full byte.
                    ByteArrayUtil.Set1ByteInt(buffer, (int)METER_FLAG_OFFSET + offset, (byte)(meterFlag ? 1 : 0));
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    meterFlag = ByteArrayUtil.GetFlag(data, (int)METER_FLAG_OFFSET + offset, 0);
                    // The count is written straight to the field, not through NumLevels, so the
                    // level array keeps the size it was given at construction.
                    numLevels = ByteArrayUtil.Get1ByteInt(data, (int)NUM_LEVELS_OFFSET + offset);

                    // Length tracks the received count. For example, 3 levels give Length 7 and
                    // levels read from payload bytes 7, 8 and 9.
                    int receivedLength = Length;
                    Length = (UInt16)(4 + numLevels);

                    // A count of 0 or above 15 reads no levels, yet still sets NumLevels and
                    // Length from the received value.
                    if (numLevels >= 1 && numLevels <= MAX_LEVELS)
                    {
                        for (Byte k = 0; k < numLevels; k++)
                        {
                            if (receivedLength < (4 + (k + 1)))
                                return;

                            signalLevel[k] = ByteArrayUtil.Get1ByteInt(data, offset + (int)SIGNAL_LEVEL_OFFSET + (int)k);
                        }
                    }
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        public Boolean MeterFlag
        {
            get { return meterFlag; }

            set { meterFlag = value; }
        }

        public Byte NumLevels
        {
            get { return numLevels; }

            set
            {
                numLevels = value;
                // Every assignment allocates a fresh zeroed array, so any levels set earlier are
                // lost, and Length is updated to match.
                signalLevel = new Byte[numLevels];
                Length = (UInt16)(4 + numLevels);
            }
        }

        public Byte[] SignalLevel
        {
            get { return signalLevel; }

            set { signalLevel = value; }
        }
    }
}
