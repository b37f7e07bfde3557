/*
 * Control bus message that prepares a device for a firmware update. It names the serial transmit
 * slot, the serial receive slot and the update path. The body is three single bytes right after
 * the command and parameter ids, in that order, and every command uses the same layout. Serialize
 * writes all three fields and DeSerialize reads them, each after the base handles the ids.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class CoreCodeUpdatePrepareMsg : CoreCtrlBusMsg
    {
        //
        // Core Code Update Prepare message offsets and fieldsizes
        //
        public const ushort SERIAL_SLOT_ID_LENGTH = 1;

        /// <summary>
        /// Offsets count from the start of the message: tx slot first, then rx slot, then update
        /// path, one byte each.
        /// </summary>
        public const ushort TX_SERIAL_SLOT_OFFSET = CORE_PARAM_DATA_OFFSET;
        public const ushort RX_SERIAL_SLOT_OFFSET = CORE_PARAM_DATA_OFFSET + SERIAL_SLOT_ID_LENGTH;

        public const ushort UPDATE_PATH_LENGTH = 1;

        public const ushort UPDATE_PATH_OFFSET = CORE_PARAM_DATA_OFFSET + SERIAL_SLOT_ID_LENGTH + SERIAL_SLOT_ID_LENGTH;

        //
        // Instance variables
        //
        private byte serialTxSlot;
        private byte serialRxSlot;
        /// <summary>
        /// Held as a raw byte, so any received value is kept; UpdatePath casts it to
        /// CodeUpdatePath, which can give a value the enum does not name.
        /// </summary>
        private byte updatePath;

        //
        // Constructor(s)
        //
        public CoreCodeUpdatePrepareMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_CODE_UPDATE_PREPARE)
        {
            // Fixed at the ids plus three bytes whatever the command, so even a status request
            // carries the three fields.
            Length = CORE_PARAM_ID_LENGTH + SERIAL_SLOT_ID_LENGTH + SERIAL_SLOT_ID_LENGTH + UPDATE_PATH_LENGTH;
        }

        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            processor.ProcessCoreCodeUpdatePrepareMsg(this);
        }

        public override void Serialize(Byte[] buffer, int offset)
        {
            // There is no command check, so all three bytes are written for every command.
            base.Serialize(buffer, offset);

            ByteArrayUtil.Set1ByteInt(buffer, TX_SERIAL_SLOT_OFFSET + offset, serialTxSlot);
            ByteArrayUtil.Set1ByteInt(buffer, RX_SERIAL_SLOT_OFFSET + offset, serialRxSlot);
            ByteArrayUtil.Set1ByteInt(buffer, UPDATE_PATH_OFFSET + offset, updatePath);
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            serialTxSlot = ByteArrayUtil.Get1ByteInt(data, TX_SERIAL_SLOT_OFFSET + offset);
            serialRxSlot = ByteArrayUtil.Get1ByteInt(data, RX_SERIAL_SLOT_OFFSET + offset);
            updatePath = ByteArrayUtil.Get1ByteInt(data, UPDATE_PATH_OFFSET + offset);
        }

        //
        // Instance variable accessor functions
        //
        public byte SerialTxSlot
        {
            get { return serialTxSlot; }
            set { serialTxSlot = value; }
        }
        public byte SerialRxSlot
        {
            get { return serialRxSlot; }
            set { serialRxSlot = value; }
        }
        
        public CodeUpdatePath UpdatePath
        {
            get { return (CodeUpdatePath)updatePath; }
            set { updatePath = (byte)value; }
        }
    }
}
