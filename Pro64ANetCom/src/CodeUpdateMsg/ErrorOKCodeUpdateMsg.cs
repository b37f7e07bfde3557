/*
 * Defines the ERROR_OK code update message: a one-byte serial message with no fields of its own,
 * which Process hands to the processor's handler for that message type.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    public class ErrorOKCodeUpdateMsg : CodeUpdateMsgBase
    {
        #region Constructors
        public ErrorOKCodeUpdateMsg()
            :base(CodeUpdateMsgId.ERROR_OK)
        {
            SerialMsgLength = 1;
        }
        #endregion

        #region Abstract methods

        /// <summary>
        /// To be implemented by specific message types
        /// </summary>
        /// <param name="processor">Processor that will process this message</param>
        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessErrorOKCodeUpdateMsg(this);
        }

        #endregion        
    }
}
