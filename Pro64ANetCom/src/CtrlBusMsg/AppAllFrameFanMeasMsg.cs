/*
 * Parses the control-bus status reply that carries a frame's fan measurements: a count byte at
 * position 5, then one byte per measurement. DeSerialize sets NumMeas first, which allocates
 * measVals and sets Length to 3 plus the count, and then copies the bytes in.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAllFrameFanMeasMsg : AppCtrlBusMsg
    {
        public const UInt16 NUM_MEAS_LENGTH = 1;
        public const UInt16 NUM_MEAS_OFFSET = 5;
        
        public const UInt16 MEAS_VAL_LENGTH = 1;
        public const UInt16 MEAS_VAL_OFFSET = (NUM_MEAS_OFFSET + NUM_MEAS_LENGTH);

        public const byte MAX_MEAS = 8;
		
        private byte numMeas;
        private byte[] measVals;

        public AppAllFrameFanMeasMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_FAN_MEAS)
        {
            // NumMeas leaves one empty slot and sets Length to 4, which the next line replaces
            // with 2.
            NumMeas = 1;
            Length = 2;
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAllFrameFanMeasMsg(this);
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    NumMeas = ByteArrayUtil.Get1ByteInt(data,(NUM_MEAS_OFFSET + offset));
                    Length = (UInt16)(3 + numMeas);
                    // Unlike the module-type message, a count of zero passes here and leaves an
                    // empty array.
                    if(numMeas <= MAX_MEAS)
                    {
                        // Example: a count of 3 gives Length 6 and reads offset + 6 through offset
                        // + 8.
                        for(UInt16 i = 0; i <  numMeas; i++)
                        {
                            measVals[i] = ByteArrayUtil.Get1ByteInt(data,(offset + MEAS_VAL_OFFSET + i));
                        }
                    }
                    else
                    {
                        throw new Exception("App msg cmd is not valid: numMeas is too large");
                    }
                break;
                default:
                throw new Exception("App msg cmd is not valid");
            }
        }
		
        public byte NumMeas
        {
            set 
            {
                // Replaces measVals with a zeroed array, so values set earlier are lost.
                numMeas = value;
				measVals = new byte[numMeas];
                Length = (UInt16)(3 + numMeas);
            }
			
            get { return numMeas; }
        }

        public byte[] MeasVals
        {
            set { measVals = value; }
            get { return measVals; }
        }

    }
}
