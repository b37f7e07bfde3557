/*
 * Builds a message that holds only a command and a parameter id, with Length 2 and a Process that
 * does nothing.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppParamIdOnlyMsg : AppCtrlBusMsg
    {
        public AppParamIdOnlyMsg(CtrlBusMsgCmdId cmdId, AppCtrlBusMsgParamId paramId)
            : base(cmdId, paramId)
        {
            this.Length = 2;
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
        }
    }
}
