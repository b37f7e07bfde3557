/*
 * Lists the 16-bit core parameter codes, numbered without gaps from 0x0001 to 0x0011, with 0xFFFF,
 * the largest ushort, marking an invalid code.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum CoreCtrlBusMsgParamId : ushort
    {
        /// <summary>
        /// PARAM_ID_CORE_BASE and PARAM_ID_CORE_ENUM_DEVICE_ID share 0x0001, so they are one enum
        /// value and cannot both appear as switch cases.
        /// </summary>
        PARAM_ID_CORE_BASE                    = 0x0001,
        PARAM_ID_CORE_ENUM_DEVICE_ID          = 0x0001,
        PARAM_ID_CORE_ENUM_DEVICE_COUNT       = 0x0002,
        PARAM_ID_CORE_PEER_CONNECT            = 0x0003,
        PARAM_ID_CORE_PEER_DISCONNECT         = 0x0004,
        PARAM_ID_CORE_GO                      = 0x0005,
        PARAM_ID_CORE_LATENCY_COMP            = 0x0006,
        PARAM_ID_CORE_CTRL_BUS_TIMERS         = 0x0007,
        PARAM_ID_CORE_CTRL_BUS_RETRY_COUNT    = 0x0008,
        PARAM_ID_CORE_LOCAL_RESET             = 0x0009,
        PARAM_ID_CORE_CODE_UPDATE_PREPARE     = 0x000A,
        PARAM_ID_CORE_FPGA_MEM                = 0x000B,
        PARAM_ID_CORE_MICRO_MEM               = 0x000C,
        PARAM_ID_CORE_MICRO_EEPROM_MEM        = 0x000D,
        PARAM_ID_CORE_P64_BAU_ENABLE          = 0x000E,
        PARAM_ID_CORE_P64_BAU_CALC_N_LATCH    = 0x000F,
        PARAM_ID_CORE_HEALTH_CHECK            = 0x0010,
        PARAM_ID_CORE_LARGEST_ASSIGNED_DEVICE_ID  = 0x0011,


        PARAM_ID_CORE_MAX                     = 0x0012,
        /// <summary>
        /// COUNT is MAX minus BASE, 0x0012 - 0x0001 = 0x0011. That equals
        /// PARAM_ID_CORE_LARGEST_ASSIGNED_DEVICE_ID, so both names denote one value.
        /// </summary>
        PARAM_ID_CORE_COUNT                   = 0x0011,
        PARAM_ID_CORE_INVALID                 = 0xFFFF
    }
}
