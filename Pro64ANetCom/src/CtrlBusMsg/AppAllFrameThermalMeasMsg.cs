/*
 * Requests thermistor readings and decodes the reply, which holds a count byte followed by one
 * byte per measurement. Setting NumMeas reallocates MeasVals to that size and resets Length to the
 * param id and count lengths plus the count, so the count, array and length stay tied together.
 * The constructor sets the count to 1 and then overrides Length to 2 for the outgoing request. No
 * Serialize override exists in this class. DeSerialize accepts only status replies, reads the
 * count, refuses counts above MAX_MEAS and fills the array.
 */
using System;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAllFrameThermalMeasMsg : AppCtrlBusMsg
    {
        public const UInt16 NUM_MEAS_LENGTH = 1;
        public const UInt16 NUM_MEAS_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 MEAS_VAL_LENGTH = 1;
        public const UInt16 MEAS_VAL_OFFSET = NUM_MEAS_OFFSET + NUM_MEAS_LENGTH;

        /// <summary>
        /// This is the upper bound on measurements accepted from a reply.
        /// </summary>
        public const byte MAX_MEAS = 20;

        byte numMeas;
        /// <summary>
        /// Number of measurements in the response, and length of meas array below.
        /// </summary>
        public byte NumMeas
        {
            get { return numMeas; }
            set 
            { 
                numMeas = value;
                // Assigning NumMeas throws away any earlier values, so set the count before
                // filling MeasVals.
                this.measVals = new byte[(int)numMeas];
                this.Length = (UInt16)(APP_PARAM_ID_LENGTH + NUM_MEAS_LENGTH + (UInt16)numMeas);
            }
        }

        /// <summary>
        /// Thermistor measurement values in the response.
        /// </summary>
        byte[] measVals;
        public byte[] MeasVals
        {
            get { return measVals; }
            set { measVals = value; }
        }

        public AppAllFrameThermalMeasMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_THERMAL_MEAS)
        {
            // Set to 1 so only one measurement is returned.
            NumMeas = 1;
            // This must come after NumMeas = 1, because that setter overwrites Length.
            Length = 2;
        }

        /// <summary>
        /// Process this instance in the same procedure as any other instance.
        /// </summary>
        /// <param name="processor">object which may be called back to handle this message</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAllFrameThermalMeasMsg(this);
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Verify it's the proper command
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Going through the setter allocates measVals at the new size before the loop
                // writes into it.
                NumMeas = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, NUM_MEAS_OFFSET + offset);
                this.Length = (UInt16)(APP_PARAM_ID_LENGTH + NUM_MEAS_LENGTH + numMeas);

                // The count is checked after the array is allocated. A count of 25 throws. A count
                // of 3 reads the bytes at MEAS_VAL_OFFSET + 0, 1 and 2. A count of 0 leaves an
                // empty array.
                if (numMeas <= MAX_MEAS)
                {
                    for (byte i = 0; i < numMeas; i++)
                    {
                        this.measVals[i] = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + MEAS_VAL_OFFSET + i);
                    }
                }
                else
                {
                    throw new System.Exception("App msg cmd is not valid: numMeas too large");
                }
            }
            else
            {
                // Any command other than a status reply is refused.
                throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
