/*
 * Reads and writes the full 64-byte output channel map of a device, stored as a raw byte array at
 * offset 5. A request is only the parameter ID. Replies and writes carry all 64 bytes, which
 * Serialize copies from ChanMap and DeSerialize copies into it from status replies only. Process
 * forwards to the processor's matching handler.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioOutputChanMapMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 CHAN_MAP_LENGTH = 64;                                   // Length of Channel Map field
        public const UInt16 CHAN_MAP_OFFSET = 5;                                    // Offset in message of Channel Map field
        #endregion

        #region Private Vars
        
        /// <summary>
        /// Allocated at construction with 64 zero bytes. A write built without filling it therefore
        /// sends an all-zero map, and DeSerialize has an array to copy into unless the setter
        /// replaces it.
        /// </summary>
        private byte[] chanMap = new byte[CHAN_MAP_LENGTH];

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceAudioOutputChanMapMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceAudioOutputChanMapMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_CHANNEL_MAP)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + CHAN_MAP_LENGTH;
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
            processor.ProcessAppDeviceAudioOutputChanMapMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Add Channel Map field
                ChanMap.CopyTo(buffer, CHAN_MAP_OFFSET + offset);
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
                // Deserialize Channel Map field
                Array.Copy(data, CHAN_MAP_OFFSET + offset, ChanMap, 0, CHAN_MAP_LENGTH);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Properties
        
        /// <summary>
        /// This is the ChanMap accessor
        /// </summary>
        public byte[] ChanMap
        {
            get
            {
                return this.chanMap;
            }

            set
            {
                this.chanMap = value;
            }
        }

        #endregion
    }
}
