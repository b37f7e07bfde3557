/*
 * Requests, reports and writes a device's application ID, a two-byte value at offset 5 handled by
 * the ByteArrayUtil two-byte helpers. The constructor leaves the ID out of Length for requests,
 * Serialize skips it for requests, and DeSerialize accepts only status replies. Process hands the
 * message to the processor's matching handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAppIdMsg : AppCtrlBusMsg
    {
        #region Constants
        public const ushort APP_ID_LENGTH = 2;                                      // Length of App ID field
        public const ushort APP_ID_OFFSET = 5;                                      // Offset in message of App ID field
        #endregion

        #region Private Vars

        private ushort appId;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceAppIdMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceAppIdMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_APP_DEVICE_ID)
        {
            // A request's Length is the parameter ID part alone. Other commands add two bytes, so
            // the ID fills offsets 5 and 6.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + APP_ID_LENGTH;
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
            processor.ProcessAppDeviceAppIdMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Requests only ask for the ID, so no value is written for them even when AppId was
            // set.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Add App ID field
                ByteArrayUtil.Set2ByteInt(buffer, APP_ID_OFFSET + offset, AppId);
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
                // Deserialize App ID field
                AppId = ByteArrayUtil.Get2ByteInt(data, APP_ID_OFFSET + offset);
            }
            else
                throw new Exception("App msg cmd is not valid");
        }

        #region Properties
        /// <summary>
        /// This is the AppId accessor
        /// </summary>
        public ushort AppId
        {
            get
            {
                return this.appId;
            }

            // Any ushort from 0 to 65535 is accepted; it fills the whole two-byte field.
            set
            {
                this.appId = value;
            }
        }

        #endregion
    }
}
