/*
 * Code-update message with id APP_CONTINUE whose serial form is one byte; Process passes it to the
 * processor's matching handler.
 */
using Pro64ANetUtil;

namespace Pro64ANetCom.CodeUpdateMsg
{
    public class AppContinueCodeUpdateMsg : CodeUpdateMsgBase
    {
        public AppContinueCodeUpdateMsg() : base(CodeUpdateMsgId.APP_CONTINUE)
        {
            SerialMsgLength = 1;
        }

        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessAppContinueCodeUpdateMsg(this);
        }
    }
}
