/*
 * Tags the kind of message data carries in one byte; 0xFF marks an invalid type.
 */
namespace Pro64ANetCom
{
    public enum DataType : byte
    {
        DATA_TYPE_LOCAL_USE_MSG = 0x00,
        DATA_TYPE_CTRL_BUS_MSG = 0x01,
        DATA_TYPE_CODE_UPDATE_MSG = 0x02,
        DATA_TYPE_INVALID = 0xFF,
    }
}
