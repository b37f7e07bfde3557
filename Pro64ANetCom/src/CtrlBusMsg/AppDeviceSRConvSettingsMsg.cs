/*
 * Reads or writes a device's sample-rate conversion settings as two 4-byte bit sets, a mask set
 * and a value set. The constructor gives requests a Length of 2. Replies and writes get a Length
 * of 10, with both bit sets zeroed. Serialize appends the mask and then the values, only for a
 * write. DeSerialize accepts only replies and rebuilds both sets from copies of the received
 * bytes.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceSRConvSettingsMsg : AppCtrlBusMsg
    {

        /// <summary>
        /// Flags
        /// </summary>
        public const UInt16 FLAG_MASK_LENGTH = 4;
        public const UInt16 FLAG_MASK_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 FLAG_VALUE_LENGTH = 4;
        /// <summary>
        /// The mask takes payload bytes 0–3 and the values take bytes 4–7.
        /// </summary>
        public const UInt16 FLAG_VALUE_OFFSET = FLAG_MASK_OFFSET + FLAG_MASK_LENGTH;

        CustomBitArray maskFlags;
        public CustomBitArray MaskFlags
        {
            get { return maskFlags; }
            set { maskFlags = value; }
        }

        CustomBitArray valueFlags;
        public CustomBitArray ValueFlags
        {
            get { return valueFlags; }
            set { valueFlags = value; }
        }

        public AppDeviceSRConvSettingsMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_SR_CONV_SETTINGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.Length = 2;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                // A reply and a write share this setup through case fall-through.
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    byte[] maskFlagBytes = new byte[FLAG_MASK_LENGTH];
                    maskFlags = new CustomBitArray(maskFlagBytes);

                    byte[] valueFlagBytes = new byte[FLAG_VALUE_LENGTH];
                    valueFlags = new CustomBitArray(valueFlagBytes);

                    // 2 command bytes + 4 mask bytes + 4 value bytes = 10.
                    Length = 10; //Sub-command, command, mask flags and value flags
                    break;
                // Any other command gets no Length here and keeps null bit sets.
                default:
                    break;
            }

        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceSRConvSettingsMsg(this);
        }

        /// <summary>
        /// Writes message instance data into a buffer
        /// </summary>
        /// <param name="buffer">buffer into which to write message data</param>
        /// <param name="offset">offset at which to begin</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Only a write sends the flags. A reply built locally serializes the base fields only.
            if (this.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
            {
                MaskFlags.CopyToBitArray(buffer, FLAG_MASK_OFFSET + offset);
                ValueFlags.CopyToBitArray(buffer, FLAG_VALUE_OFFSET + offset);
            }
        }

        /// <summary>
        /// Update object from buffer
        /// </summary>
        /// <param name="data">byte buffer containing data to update this object instance</param>
        /// <param name="offset">offset at which to begin</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // These locals share the fields' names. The fields are replaced through the
                    // properties below, not through these arrays.
                    byte[] maskFlags = new byte[FLAG_MASK_LENGTH];
                    byte[] valueFlags = new byte[FLAG_VALUE_LENGTH];

                    // Copying into new arrays keeps the bit sets apart from the packet buffer.
                    System.Array.Copy(data, FLAG_MASK_OFFSET + offset, maskFlags, 0, FLAG_MASK_LENGTH);
                    System.Array.Copy(data, FLAG_VALUE_OFFSET + offset, valueFlags, 0, FLAG_VALUE_LENGTH);

                    this.MaskFlags = new Pro64ANetUtil.CustomBitArray(maskFlags);
                    this.ValueFlags = new Pro64ANetUtil.CustomBitArray(valueFlags);
                    break;
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }
    }
}
