/*
 * Carries the device's active output channel flags as an eight-byte field at offset 5, wrapped in
 * a CustomBitArray. The constructor sets Length per command and, for writes only, creates an
 * all-zero flag set for the caller to fill. DeSerialize copies the eight bytes out of a status
 * reply into a new CustomBitArray. Serialize writes the flags back for every command except the
 * request. Process forwards to the processor's matching handler.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceActiveAudioOutputChansMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 ACTIVE_FLAGS_LENGTH = 8;                            // Length of active flags field
        public const UInt16 ACTIVE_FLAGS_OFFSET = 5;                            // Offset in message of active flags field
        #endregion

        #region Private Vars
        
        private CustomBitArray activeFlags;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceActiveAudioOutputChansMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceActiveAudioOutputChansMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ACTIVE_AUDIO_OUTPUT_CHANNELS)
        {
            // Requests carry nothing beyond the parameter ID, while replies and writes carry eight
            // flag bytes. Any other command leaves Length as the base set it.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
					Length = APP_PARAM_ID_LENGTH + ACTIVE_FLAGS_LENGTH;
                    break;

                // Only writes start with a flag set, built from eight zero bytes, so a new write
                // sends every flag clear unless the caller changes it. Request and reply objects
                // have no flags until DeSerialize or the setter supplies them.
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    byte[] flags = new byte[ACTIVE_FLAGS_LENGTH];
                    activeFlags = new CustomBitArray(flags);
					Length = APP_PARAM_ID_LENGTH + ACTIVE_FLAGS_LENGTH;
                    break;

                default:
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
            processor.ProcessAppDeviceActiveAudioOutputChansMsg(this);
        }

        /// <summary>
        /// This is the Serialize method
        /// </summary>
        /// <param name="buffer">Byte array</param>
        /// <param name="offset">Offset</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Every command other than the request writes the flags, so ActiveFlags must be set
            // before a reply or write is serialized.
            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Serialize active flags
                ActiveFlags.CopyToBitArray(buffer, ACTIVE_FLAGS_OFFSET + offset);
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
                // Deserialize active flags
                byte[] flags = new byte[ACTIVE_FLAGS_LENGTH];
                Array.Copy(data, ACTIVE_FLAGS_OFFSET + offset, flags, 0,
                            ACTIVE_FLAGS_LENGTH);
                ActiveFlags = new CustomBitArray(flags);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Properties
        /// <summary>
        /// This is the ActiveFlags accessor
        /// </summary>
        public CustomBitArray ActiveFlags
        {
            get
            {
                return this.activeFlags;
            }

            set
            {
                this.activeFlags = value;
            }
        }

        #endregion
    }
}
