/*
 * Requests, reports and writes the device's managed-mode flag, a single byte at offset 5. A
 * request is only the parameter ID. Replies and writes add the flag byte, which Serialize sends as
 * 1 or 0. DeSerialize reads it back from status replies only and throws for any other command.
 * Process forwards to the processor's matching handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceManagedModeFlagMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 MANAGED_MODE_FLAG_LENGTH = 1;                       // Length of managed mode flag field
        public const UInt16 MANAGED_MODE_FLAG_OFFSET = 5;                       // Offset in message of managed mode flag field
        #endregion

        #region Private Vars
        private bool managedModeFlag;
        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceManagedModeFlagMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceManagedModeFlagMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANAGED_MODE_FLAG)
        {
            // Length grows by one byte for every command except the request, so the flag byte is
            // counted in replies and writes alike.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + MANAGED_MODE_FLAG_LENGTH;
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
            processor.ProcessAppDeviceManagedModeFlagMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Requests have no flag byte, so nothing is written past the base header for them.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Serialize managed mode flag
                ByteArrayUtil.Set1ByteInt(buffer, MANAGED_MODE_FLAG_OFFSET + offset,
                                                (byte)(ManagedModeFlag ? 1 : 0));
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
                // Deserialize managed mode flag field
                ManagedModeFlag = ByteArrayUtil.GetFlag(data, MANAGED_MODE_FLAG_OFFSET + offset, 0);
            }
            else
            {
                // The exception comes after base.DeSerialize has already run, and ManagedModeFlag
                // keeps its previous value.
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Properties
        /// <summary>
        /// This is the ManagedModeFlag accessor
        /// </summary>
        public bool ManagedModeFlag
        {
            get
            {
                return this.managedModeFlag;
            }

            set
            {
                this.managedModeFlag = value;
            }
        }

        #endregion
    }
}
