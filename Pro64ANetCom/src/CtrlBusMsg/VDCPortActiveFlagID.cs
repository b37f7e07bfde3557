/*
 * Numbers three port active flags 0 to 2. It is a separate type from VdcPortActiveFlagId, whose
 * name differs only by letter case.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum VDCPortActiveFlagID : byte
    {
        UART0_PORT_ACTIVE                = 0,
        UART1_PORT_ACTIVE                = 1,
        GPIO_PORT_ACTIVE                 = 2,
        
        MAX_VDC_PORT_ACTIVE_FLAG = 3
    }
}
