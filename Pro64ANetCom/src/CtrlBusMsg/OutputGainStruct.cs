/*
 * Pairs two byte values, levelVal and attenVal, as one output gain setting.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public struct OutputGainStruct
    {
        public byte levelVal;
        public byte attenVal;
    }
}
