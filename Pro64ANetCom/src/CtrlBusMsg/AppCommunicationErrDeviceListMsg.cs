/*
 * Requests and parses a list of devices with communication errors, paged by a starting enumerated
 * ID. A request carries the two-byte start ID at offset 5. A status reply carries the start ID at
 * the same offset, followed by a list running to the end of the message, which DeSerialize wraps
 * in a CustomBitArray. StartingNetworkId returns the start ID, and Process forwards the message to
 * the processor's matching handler.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppCommunicationErrDeviceListMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 ENUM_ID_START_LENGTH = 2;                           // Length of Enumerated ID start field
        public const UInt16 ENUM_ID_START_OFFSET = 5;                           // Offset in message of Enumerated ID start field
        /// <summary>
        /// The list begins right after the start ID, at 5 + 2 = 7.
        /// </summary>
        public const UInt16 COMMUNICATION_ERR_DEVICE_OFFSET = 
            ENUM_ID_START_OFFSET + ENUM_ID_START_LENGTH;                        // Offset in message of Communication Err Device List field
        /// <summary>
        /// 1984 is 248 × 8, so 1984 one-bit entries fill 248 bytes of list.
        /// </summary>
        public const UInt16 MAX_STATUS_REP_ENTRIES = 1984;                      // Maximum number of Device List entries
        #endregion

        #region Private Vars
        
        private UInt16 enumIdStart;
        private CustomBitArray communicationErrDeviceList;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppCommunicationErrDeviceListMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppCommunicationErrDeviceListMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_COMMUNICATION_ERR_DEVICE_LIST)
        {
            // Request and reply both start at the parameter ID part plus the two-byte start ID.
            // The reply's list length is not known until DeSerialize. Writes and other commands
            // leave Length as the base set it.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH + 
                                    ENUM_ID_START_LENGTH;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    Length = APP_PARAM_ID_LENGTH + 
                                    ENUM_ID_START_LENGTH;
                    break;
                default:
                    break;
            }
        }
        #endregion

        #region Properties
        public UInt16 EnumIdStart
        {
            get { return this.enumIdStart; }
            set { this.enumIdStart = value; }
        }

        public CustomBitArray CommunicationErrDeviceList
        {
            get { return this.communicationErrDeviceList; }
            set { this.communicationErrDeviceList = value; }
        }

        /// <summary>
        /// Overrides the base property to return the start ID, so a reader of StartingNetworkId
        /// gets the first enumerated ID of this page.
        /// </summary>
        public override UInt16 StartingNetworkId
        {
            get { return this.enumIdStart; }
        }

        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">AppCtrlBusMsgProcessor object</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppCommunicationErrDeviceListMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Add enumerated ID start field
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                ByteArrayUtil.Set2ByteInt(buffer, 
                                ENUM_ID_START_OFFSET + offset, this.enumIdStart);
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
                // Deserialize enumerated ID start field
                this.enumIdStart = ByteArrayUtil.Get2ByteInt(data, ENUM_ID_START_OFFSET + offset);

                // Deserialize Communication Err Device list
                byte[] devList = new byte[Length - (APP_PARAM_ID_LENGTH + ENUM_ID_START_LENGTH)];
                Array.Copy(data, COMMUNICATION_ERR_DEVICE_OFFSET + offset, devList, 0,
                            devList.Length);
                this.communicationErrDeviceList = new CustomBitArray(devList);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }
    }
}
