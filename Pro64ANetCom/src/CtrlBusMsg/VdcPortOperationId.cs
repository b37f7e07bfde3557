/*
 * Indexes receive 0 and transmit 1 operations, and MAX_OPERATION, 2, gives their count.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public enum VdcPortOperationId : byte
    {
        RX_OPERATION  = 0,
        TX_OPERATION  = 1,

        MAX_OPERATION = 2
    }
}
