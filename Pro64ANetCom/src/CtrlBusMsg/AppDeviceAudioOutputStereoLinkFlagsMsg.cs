/*
 * Requests and parses the stereo link state of a device's audio outputs, held as four bytes at
 * offset 5 and wrapped in a CustomBitArray. A request is only the parameter ID, while every other
 * command reserves the four flag bytes in Length. No Serialize override appears here, so Serialize
 * writes only the base's fields. DeSerialize fills the flags from status replies and throws for
 * anything else.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceAudioOutputStereoLinkFlagsMsg : AppCtrlBusMsg
    {
        #region Constants
        public const UInt16 STEREO_LINK_FLAGS_LENGTH = 4;                       // Length of stereo link flags field
        public const UInt16 STEREO_LINK_FLAGS_OFFSET = 5;                       // Offset in message of stereo link flags field
        #endregion

        #region Private Vars

        private CustomBitArray stereoLinkFlags;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppDeviceAudioOutputStereoLinkFlagsMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppDeviceAudioOutputStereoLinkFlagsMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_OUTPUT_STEREO_LINK_STATUS)
        {
            // Four flag bytes for replies and any other command; the request carries no flag data.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + STEREO_LINK_FLAGS_LENGTH;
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
            processor.ProcessAppDeviceAudioOutputStereoLinkFlagsMsg(this);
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
                // Deserialize stereo link flags field
                byte[] flags = new byte[STEREO_LINK_FLAGS_LENGTH];
                Array.Copy(data, STEREO_LINK_FLAGS_OFFSET + offset, flags, 0,
                            STEREO_LINK_FLAGS_LENGTH);
                this.stereoLinkFlags = new CustomBitArray(flags);
            }
            else
            {
                // Any command other than a status reply throws, leaving StereoLinkFlags unchanged.
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Properties
        /// <summary>
        /// This is the StereoLinkFlags accessor
        /// </summary>
        public CustomBitArray StereoLinkFlags
        {
            get
            {
                return this.stereoLinkFlags;
            }

            // The setter replaces the held object; nothing in this class writes the flags into a
            // buffer.
            set
            {
                this.stereoLinkFlags = value;
            }
        }

        #endregion
    }
}
