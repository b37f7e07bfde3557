/*
 * Holds receive and transmit active flags 0 and 1, and here MAX_VDC_PORT_ACTIVE_FLAG is 2, not 3.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum VdcPortActiveFlagId : byte
    {
        RX_ACTIVE_FLAG              = 0,
        TX_ACTIVE_FLAG              = 1,
        
        MAX_VDC_PORT_ACTIVE_FLAG    = 2
    }
}
