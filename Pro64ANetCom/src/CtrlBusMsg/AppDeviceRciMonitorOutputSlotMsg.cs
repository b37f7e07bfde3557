/*
 * Builds and reads the application-layer message that carries the local device's RCI monitor
 * output slot byte and an MCS sync mode flag. The constructor sizes the message by command ID.
 * Serialize writes both payload bytes for every command except a status request. DeSerialize
 * accepts only status replies, and Process hands the message to AppCtrlBusMsgProcessor.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// AppDeviceRciMonitorOutputSlotMsg represents a application layer rci monitor output slot configuration message. This 
    /// message is used to set the rci monitor output slot on the local device. rci monitor output slot value of 0 indicates
    /// disabled (default).
    /// </summary>
    public class AppDeviceRciMonitorOutputSlotMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the RCI Monitor Output Slot transaction.
        /// </summary>
        public const ushort RCI_MONITOR_OUTPUT_SLOT_LENGTH = 1;
        public const ushort RCI_MONITOR_OUTPUT_SLOT_OFFSET = 5;   

        /// <summary>
        /// Constants associated with the MCS Sync Mode Flag transaction.
        /// </summary>
        public const ushort MCS_SYNC_MODE_FLAG_LENGTH = 1;
        /// <summary>
        /// The slot sits at absolute byte 5 and the flag directly after it at byte 6, so the two
        /// payload bytes are contiguous.
        /// </summary>
        public const ushort MCS_SYNC_MODE_FLAG_OFFSET = 6;

        byte rciMonitorOutputSlot;
        bool mcsSyncModeFlag;

        /// <summary>
        /// Constructor for AppDeviceRciMonitorOutputSlotMsg
        /// </summary>
        public AppDeviceRciMonitorOutputSlotMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_RCI_MONITOR_OUTPUT_SLOT)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A status request has no payload, so Length is 5 - 3 = 2.
                    Length = RCI_MONITOR_OUTPUT_SLOT_OFFSET - 3;
                    break;
                default:
                    // Other command IDs end after the flag byte: 6 + 1 - 3 = 4.
                    Length = MCS_SYNC_MODE_FLAG_OFFSET + MCS_SYNC_MODE_FLAG_LENGTH - 3;
                    break;
            }
        }

        /// <summary>
        /// Set/Get the RCI monitor output slot valuue
        /// </summary>
        public byte RciMonitorOutputSlot
        {
            get { return rciMonitorOutputSlot; }
            set { rciMonitorOutputSlot = value; }
        }

        /// <summary>
        /// Set/Get the MCS sync mode flag
        /// </summary>
        public bool McsSyncModeFlag
        {
            get { return mcsSyncModeFlag; }
            set { mcsSyncModeFlag = value; }
        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            // Process calls the processor's method for this exact type, letting the processor
            // apply the slot and flag without a type test.
            processor.ProcessAppDeviceRciMonitorOutputSlotMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // It is assumed that buf.Length >= Length
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // No data needed in message
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                default:
                    // Writes, replies and any unlisted command ID share this branch. The slot is
                    // written as-is at offset+5 and the flag as 1 or 0 at offset+6.
                    ByteArrayUtil.Set1ByteInt(buffer, RCI_MONITOR_OUTPUT_SLOT_OFFSET + offset, RciMonitorOutputSlot);
                    ByteArrayUtil.Set1ByteInt(buffer, MCS_SYNC_MODE_FLAG_OFFSET + offset, (byte)(McsSyncModeFlag ? 1 : 0));
                    break;
            }
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        /// <param name="length">length of buffer within message</param>
        /// <param name="offset">offset into buffer</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            // Only a status reply can be decoded. Any other command ID, including a write received
            // from the bus, raises an exception after the base class has already parsed the
            // header.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                RciMonitorOutputSlot = ByteArrayUtil.Get1ByteInt(data, RCI_MONITOR_OUTPUT_SLOT_OFFSET + offset);
                // GetFlag with argument 0 reads the flag byte, the counterpart of the 1 or 0 that
                // Serialize writes.
                McsSyncModeFlag = ByteArrayUtil.GetFlag(data, MCS_SYNC_MODE_FLAG_OFFSET + offset, 0);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }
    }
}
