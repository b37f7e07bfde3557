/*
 * Firmware-update message that starts an update; its serialized form is one byte long and it
 * dispatches to its processor handler.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    public class BeginUpdateCodeUpdateMsg : CodeUpdateMsgBase
    {
        public BeginUpdateCodeUpdateMsg(): base(CodeUpdateMsgId.BEGIN_UPDATE)
        {
            SerialMsgLength = 1;
        }

        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessBeginUpdateCodeUpdateMsg(this);
        }
    }
}
