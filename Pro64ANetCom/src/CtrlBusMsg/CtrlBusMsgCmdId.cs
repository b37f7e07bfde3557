/*
 * Gives control bus command codes in three bands: application from 0x00, core from 0x80 and relay
 * from 0xF1, with 0xFF invalid.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum CtrlBusMsgCmdId
    {
        CMD_ID_APP_BASE = 0x00,
        CMD_ID_APP_STATUS_REQ = 0x01,
        CMD_ID_APP_STATUS_REP = 0x02,
        CMD_ID_APP_WRITE = 0x03,
        CMD_ID_APP_ALLOC_REQ = 0x04,
        CMD_ID_APP_ALLOC_REQ_NACK = 0x05,
        CMD_ID_APP_DEALLOC_REP = 0x06,
        CMD_ID_APP_ALLOC_REQ_ACK = 0x07,
        CMD_ID_APP_MAX = 0x08,
        /// <summary>
        /// Each COUNT is MAX minus the first real code: 0x08 - 0x01 = 7, 0x84 - 0x81 = 3 and 0xF6 -
        /// 0xF1 = 5. These values coincide with other commands, so a switch cannot list both.
        /// </summary>
        CMD_ID_APP_COUNT = 0x07,

        CMD_ID_CORE_BASE = 0x80,
        CMD_ID_CORE_STATUS_REQ = 0x81,
        CMD_ID_CORE_STATUS_REP = 0x82,
        CMD_ID_CORE_WRITE = 0x83,
        CMD_ID_CORE_MAX = 0x84,
        CMD_ID_CORE_COUNT = 0x03,

        CMD_ID_PEER_TO_PEER_RELAY_BASE = 0xF1,
        CMD_ID_PEER_TO_PEER_RELAY = 0xF1,
        CMD_ID_PEER_TO_PEER_RELAY_COMPLETE = 0xF3,
        CMD_ID_PEER_TO_PEER_RELAY_INCOMPLETE = 0xF5,
        CMD_ID_PEER_TO_PEER_RELAY_MAX = 0xF6,
        CMD_ID_PEER_TO_PEER_RELAY_COUNT = 0x05,
        CMD_ID_INVALID = 0xFF
    }
}
