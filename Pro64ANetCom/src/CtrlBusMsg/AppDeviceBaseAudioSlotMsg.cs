/*
 * Base audio slot message carrying an input slot byte, an output slot byte and two 64-bit slot
 * extensions. Outgoing status requests have no body, and other commands write all 18 body bytes.
 * Replies always supply the two slot bytes. The extensions are read only when the 2-byte value at
 * offset 1 says the message is long enough; otherwise they fall back to all-ones.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceBaseAudioSlotMsg : AppCtrlBusMsg
    {
        //
        // App Device Base Audio Slot Message offsets and fieldsizes
        //

        public const ushort INPUT_SLOT_LENGTH = 1;
        public const ushort INPUT_SLOT_OFFSET = APP_PARAM_DATA_OFFSET;

        public const ushort OUTPUT_SLOT_LENGTH = 1;
        public const ushort OUTPUT_SLOT_OFFSET = APP_PARAM_DATA_OFFSET + INPUT_SLOT_LENGTH;

        public const ushort INPUT_SLOT_EXTENSION_LENGTH = 8;
        /// <summary>
        /// Layout after the ids: input slot (1), output slot (1), input extension (8), output
        /// extension (8), so the output extension starts 10 bytes after the ids.
        /// </summary>
        public const ushort INPUT_SLOT_EXTENSION_OFFSET = APP_PARAM_DATA_OFFSET + INPUT_SLOT_LENGTH + OUTPUT_SLOT_LENGTH;

        public const ushort OUTPUT_SLOT_EXTENSION_LENGTH = 8;
        public const ushort OUTPUT_SLOT_EXTENSION_OFFSET = APP_PARAM_DATA_OFFSET + INPUT_SLOT_LENGTH + OUTPUT_SLOT_LENGTH + INPUT_SLOT_EXTENSION_LENGTH;

        //
        // Instance variables
        //
        private byte inputSlot = 0xFF;
        /// <summary>
        /// Fields start as 0xFF and all-ones extensions, so a write sent before any assignment
        /// carries those values.
        /// </summary>
        private byte outputSlot = 0xFF;
        private ulong inputSlotExtension = 0xFFFFFFFFFFFFFFFF;
        private ulong outputSlotExtension = 0xFFFFFFFFFFFFFFFF;

        //
        // Constructor(s)
        //
        public AppDeviceBaseAudioSlotMsg(CtrlBusMsgCmdId cmdId) :
            base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_BASE_AUDIO_SLOT)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                default:
                    // Body of 1 + 1 + 8 + 8 = 18 bytes after the ids.
                    Length = APP_PARAM_ID_LENGTH + INPUT_SLOT_LENGTH + OUTPUT_SLOT_LENGTH + INPUT_SLOT_EXTENSION_LENGTH + OUTPUT_SLOT_EXTENSION_LENGTH;
                    break;
            }
        }

        //
        // CtrlBusMsgBase virtual method overrides
        //
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceBaseAudioSlotMsg(this);
        }

        // Method to Serialize message.
        public override void Serialize(Byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ByteArrayUtil.Set1ByteInt(buffer, INPUT_SLOT_OFFSET + offset, InputSlot);
                ByteArrayUtil.Set1ByteInt(buffer, OUTPUT_SLOT_OFFSET + offset, OutputSlot);
                // Extensions are written as 8-byte values through ByteArrayUtil, after the two
                // single slot bytes.
                ByteArrayUtil.Set8ByteInt(buffer, INPUT_SLOT_EXTENSION_OFFSET + offset, InputSlotExtension);
                ByteArrayUtil.Set8ByteInt(buffer, OUTPUT_SLOT_EXTENSION_OFFSET + offset, OutputSlotExtenstion);
            }
        }

        //Method to deserialize message
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // The slot bytes are read in every reply, before the length check decides on the
                // extensions.
                InputSlot = ByteArrayUtil.Get1ByteInt(data, INPUT_SLOT_OFFSET + offset);
                OutputSlot = ByteArrayUtil.Get1ByteInt(data, OUTPUT_SLOT_OFFSET + offset);

                // if the Next Message Length (from offset 1) is greater than 4, then the Extensions are there
                if (ByteArrayUtil.Get2ByteInt(data, 1 + offset) > 4)
                {
                    // A value of 20 takes this branch and reads both extensions; a value of 4 or
                    // less skips them.
                    inputSlotExtension = ByteArrayUtil.Get8ByteInt(data, INPUT_SLOT_EXTENSION_OFFSET + offset);
                    outputSlotExtension = ByteArrayUtil.Get8ByteInt(data, OUTPUT_SLOT_EXTENSION_OFFSET + offset);
                }
                else
                {
                    // if next message length <= (2 * 2 = 4), then the extensions are NOT there
                    inputSlotExtension = 0xFFFFFFFFFFFFFFFF;
                    outputSlotExtension = 0xFFFFFFFFFFFFFFFF;
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        //
        // Instance variable accessor functions
        //
        public byte InputSlot
        {
            get { return inputSlot; }
            set { inputSlot = value; }
        }

        public byte OutputSlot
        {
            get { return outputSlot; }
            set { outputSlot = value; }
        }

        public ulong InputSlotExtension
        {
            get { return inputSlotExtension; }
            set { inputSlotExtension = value; }
        }

        public ulong OutputSlotExtenstion
        {
            get { return outputSlotExtension; }
            set { outputSlotExtension = value; }
        }
    }
}
