/*
 * Represents a core message that carries only its command and parameter ID, with Length fixed at
 * the parameter ID part whatever the command.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class CoreParamIdOnlyMsg : CoreCtrlBusMsg
    {
         #region Construction & Destruction

        /// <summary>
        /// This is the CoreParamIdOnlyMsg constructor
        /// </summary>
        /// <param name="cmdId">Core command ID</param>
        /// <param name="paramId">Core parameter ID</param>
        public CoreParamIdOnlyMsg(CtrlBusMsgCmdId cmdId, CoreCtrlBusMsgParamId paramId)
            :base(cmdId, paramId)
        {
            // The same size holds for every command and parameter. Process has an empty body, so
            // passing this message to a processor does nothing.
            this.Length = CORE_PARAM_ID_LENGTH;
        }
        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">CoreCtrlBusMsgProcessor object</param>
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
        }
    }
}
