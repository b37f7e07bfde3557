/*
 * Requests, reports and writes a device's edit lock flag, one byte at offset 5. Requests carry
 * only the parameter ID. For other commands Serialize writes the flag as 1 or 0, and DeSerialize
 * reads it from status replies, throwing for anything else. Process passes the message to the
 * processor's matching handler.
 */
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceEditLockFlagMsg : AppCtrlBusMsg
    {
        #region Constants

        public const ushort EDIT_LOCK_FLAG_LENGTH = 1;                             // Length of edit lock flag field
        public const ushort EDIT_LOCK_FLAG_OFFSET = 5;                             // Offset in message of edit lock flag field

        #endregion

        #region Private Vars

        private bool editLockFlag;

        #endregion

        #region Construction & Destruction
        
        /// <summary>
        /// This is the AppDeviceEditLockFlagMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceEditLockFlagMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_EDIT_LOCK_FLAG)
        {
            // The request is the parameter ID part alone; any other command adds the one flag
            // byte.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + EDIT_LOCK_FLAG_LENGTH;
                    break;
            }
        }
        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">AppCtrlBusMsgProcessor object</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceEditLockFlagMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Requests stop at the header. Other commands write the field itself as 1 for locked
            // and 0 for unlocked.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Serialize Edit Lock flag
                ByteArrayUtil.Set1ByteInt(buffer, EDIT_LOCK_FLAG_OFFSET + offset, (byte) (this.editLockFlag ? 1 : 0));
            }
        }

        /// <summary>
        /// This is the DeSerialize method
        /// </summary>
        /// <param name="data">Data from which to deserialize</param>
        /// <param name="length">Length of data</param>
        /// <param name="offset">Offset of data</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Deserialize Edit Lock field
                this.editLockFlag = ByteArrayUtil.GetFlag(data, EDIT_LOCK_FLAG_OFFSET + offset, 0);
            }
            else
            {
                // Any other command throws after base.DeSerialize, leaving EditLockFlag unchanged.
                throw new System.Exception("App msg cmd is not valid");
            }
        }
        #region Properties

        /// <summary>
        /// This is the EditLockFlag accessor
        /// </summary>
        public bool EditLockFlag
        {
            get
            {
                return editLockFlag;
            }
            set
            {
                this.editLockFlag = value;
            }
        }

        #endregion
    }
}
