/*
 * Builds and reads the control-bus message that carries the device's 64-byte audio input slot map.
 * A status request carries no slot map, and every other command carries the full map written from
 * payload offset 5. Only a status reply can be deserialized; any other command throws. The
 * processor is dispatched through Process, which calls back the matching handler with this
 * message.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioInputSlotMapMsg : AppCtrlBusMsg
    {
        public const UInt16 SLOT_MAP_LENGTH = 64;

        public const UInt16 SLOT_MAP_OFFSET = 5;

        public AppDeviceAudioInputSlotMapMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_SLOT_MAP)
        {
            // Length follows the payload size: 2 for a bare request, and 66 (64 slot bytes + 2)
            // for a message that carries the map.
            switch(cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 2;
                    break;

                default:
                    Length = 66;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputSlotMapMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if(CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // CopyTo writes the whole SlotMap array, whatever its length, so SlotMap must be
                // set and the buffer must have room past offset + 5.
                SlotMap.CopyTo(buffer, (int)SLOT_MAP_OFFSET + offset);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch(CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // A new 64-byte array is allocated for each reply, so a map read from an
                    // earlier reply is never overwritten.
                    slotMap = new byte[SLOT_MAP_LENGTH];
                    Array.Copy(data, (int)SLOT_MAP_OFFSET + offset,
                               slotMap, 0, (int)SLOT_MAP_LENGTH);
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        private byte[] slotMap;
        public byte[] SlotMap
        {
            get { return slotMap; }
            set { slotMap = value; }
        }
    }
}
