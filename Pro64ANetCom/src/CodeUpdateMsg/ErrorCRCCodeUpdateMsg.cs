/*
 * Code update message made only of the ERROR_CRC id byte, so its serialized length is the one-byte
 * header; it dispatches to the processor's CRC error handler.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    public class ErrorCRCCodeUpdateMsg : CodeUpdateMsgBase
    {
        public ErrorCRCCodeUpdateMsg() :
            base(CodeUpdateMsgId.ERROR_CRC)
        {
            SerialMsgLength = CODE_UPDATE_MSG_HDR_SIZE;
        }

        // Upcast method
        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessErrorCRCCodeUpdateMsg(this);
        }
    }
}
