/*
 * Encodes and decodes the manual mode port setting message: one transmit port configuration byte
 * followed by one receive port configuration byte, right after the header. A status request
 * carries neither byte and has Length 2. Every other command has Length 4, and Serialize writes
 * both bytes. DeSerialize accepts only a status reply and throws for any other command.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceManualModeRxTxMsg : AppCtrlBusMsg
    {
        public const UInt16 TX_PORT_CFG_LENGTH = 1;
        public const UInt16 TX_PORT_CFG_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 RX_PORT_CFG_LENGTH = 1;
        /// <summary>
        /// RX follows TX by one byte; TX_PORT_CFG_OFFSET sums the same header constants in a
        /// different order.
        /// </summary>
        public const UInt16 RX_PORT_CFG_OFFSET = APP_PARAM_DATA_OFFSET + TX_PORT_CFG_LENGTH;

        private AnetPortConfigId rxPortCfg;
        private AnetPortConfigId txPortCfg;

        #region PROPERTIES
        public AnetPortConfigId RxPortCfg
        {
            get { return rxPortCfg; }
            set { rxPortCfg = value;}
        }

        public AnetPortConfigId TxPortCfg
        {
            get { return txPortCfg; }
            set { txPortCfg = value; }
        }
        #endregion

        #region Constructors
        public AppDeviceManualModeRxTxMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANUAL_MODE_RX_TX)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.Length = 2;
                    break;
                default:
                    this.Length = 4;
                    break;
            }
        }
        #endregion

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceManualModeRxTxMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ByteArrayUtil.Set1ByteInt(buffer, (TX_PORT_CFG_OFFSET + offset), (byte)(this.txPortCfg));
                ByteArrayUtil.Set1ByteInt(buffer, (RX_PORT_CFG_OFFSET + offset), (byte)(this.rxPortCfg));
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // The byte is cast to AnetPortConfigId without checking that it names a defined
                // value, so any byte passes through as is.
                this.txPortCfg = (AnetPortConfigId)ByteArrayUtil.Get1ByteInt(data, TX_PORT_CFG_OFFSET + offset);
                this.rxPortCfg = (AnetPortConfigId)ByteArrayUtil.Get1ByteInt(data, RX_PORT_CFG_OFFSET + offset);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }
    }
}
