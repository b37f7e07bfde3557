/*
 * Defines control bus app messages that query, report or set single device parameters: a stereo
 * link bitmap, a stored value flag, a non-functional device bitmap, a mic pre remote group and a
 * request with no data. Each constructor picks Length from the command id, counting the 2-byte
 * parameter id plus any data. Serialize lets the base write the header first and then adds the
 * parameter data for the commands that carry it. DeSerialize decodes status replies only and
 * throws on any other command. Process hands the message to the processor's matching method, so a
 * new class also needs a handler there.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Audio input stereo link flags
    /// </summary>
    public class AppDeviceAudioInputStereoLinkFlagsMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// Each bit in the 4-byte field represents a stereo link
        /// flag for an audio input channel
        /// </summary>
		public const ushort STEREO_LINK_FLAG_LENGTH = 4;
		/// <summary>
		/// Offset 5 follows the 1-byte command id, 2-byte length and 2-byte parameter id, so the 4
		/// flag bytes fill bytes 5 to 8 and a reply or write has Length 2 + 4 = 6.
		/// </summary>
		public const ushort STEREO_LINK_FLAG_OFFSET = 5;	// from start of msgparam data
        #endregion Public constants and enums

        #region Public properties
        public CustomBitArray StereoLinkFlags
        {
            set { stereoLinkFlags = value; }
            get { return stereoLinkFlags; }
        }
        #endregion Public properties
	
        #region Private fields
        CustomBitArray stereoLinkFlags;
        #endregion Private fields

        #region Public methods
		/// <summary>
		/// Only a write gets a zero-filled bitmap here. A status reply has no flags until
		/// DeSerialize fills them. A command id not in the switch keeps whatever Length the base
		/// set.
		/// </summary>
		public AppDeviceAudioInputStereoLinkFlagsMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_AUDIO_INPUT_STEREO_LINK_SETTINGS)
		{
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    // A request carries only the 2-byte parameter id, with no flag bytes.
                    Length = 2;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:

                    Length = 2 + STEREO_LINK_FLAG_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:

                    byte[] flags = new byte[STEREO_LINK_FLAG_LENGTH];

                    stereoLinkFlags = new CustomBitArray(flags);

                    Length = 2 + STEREO_LINK_FLAG_LENGTH;
                    break;
            }
		}

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAudioInputStereoLinkFlagsMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

			// Replies and writes both copy the bitmap, so StereoLinkFlags must be set first. On a
			// reply built by this constructor it is still null, and the call throws
			// NullReferenceException.
			if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
			{
				StereoLinkFlags.CopyToBitArray(buffer, STEREO_LINK_FLAG_OFFSET + offset);
			}
		}

		public override void DeSerialize(Byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                byte[] flags = new byte[STEREO_LINK_FLAG_LENGTH];

				// Copies exactly 4 bytes from byte 5 whatever length was passed in, into a new
				// array, so the bitmap does not hold the receive buffer.
				Array.Copy(data, STEREO_LINK_FLAG_OFFSET + offset, flags, 0, STEREO_LINK_FLAG_LENGTH);

                stereoLinkFlags = new CustomBitArray(flags);
			}
			else
			{
				// Any command other than a status reply is rejected, after base.DeSerialize has
				// already run.
				throw new System.Exception("App msg cmd is not valid");
			}
		}
        #endregion Public methods
    }

    /// <summary>
    /// Message to read or write the state of the STORED VALUE SELECTION parameter.
    /// </summary>
    public class AppSAValueSelectMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// 1-byte field holding the stored value selection flag
        /// </summary>
		public const ushort SA_VALUE_LENGTH = 1;
		public const ushort SA_VALUE_OFFSET = 5;	// from start of msgparam data
        #endregion Public constants and enums

        #region Public properties
        public bool StoredValueFlag
        {
            set { storedValueFlag = value; }
            get { return storedValueFlag; }
        }
        #endregion Public properties

        #region Private fields
        bool storedValueFlag;
        #endregion Private fields

        #region Public methods
        /// <summary>
        /// Every command except a status request carries the 1-byte flag, so replies and writes get
        /// Length 2 + 1 = 3.
        /// </summary>
        public AppSAValueSelectMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_SA_VALUE_SELECT)

        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = 2;
                    break;

                default:

                    Length = 2 + SA_VALUE_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppSAValueSelectMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

			if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
			{
                // The flag is written as a whole byte: 1 for true, 0 for false.
                ByteArrayUtil.Set1ByteInt(buffer, SA_VALUE_OFFSET + offset, (byte)((storedValueFlag == true) ? 1 :0));
			}
		}

		public override void DeSerialize(Byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                // Decodes by testing the byte at offset 5 at bit 0 only, so other bits
                // in a received byte are ignored.
                storedValueFlag = ByteArrayUtil.GetFlag(data, SA_VALUE_OFFSET + offset, 0);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Non-functional device IDs
    /// </summary>
    public class AppNonFunctionalDeviceListMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// Parameter data field sizes and offsets
        /// </summary>
        public const ushort ENUM_ID_START_LENGTH = 2;
        public const ushort ENUM_ID_START_OFFSET = 5;

        /// <summary>
        /// The bitmap starts right after the 2-byte starting enum id at bytes 5 and 6, and runs to
        /// the end of the message.
        /// </summary>
        public const ushort NON_FUNCTIONAL_DEVICE_OFFSET = 7;   // Variable-length field, determined by number of entries

        /// <summary>
        /// At one bit per entry, 128 entries take 16 bitmap bytes.
        /// </summary>
        public const ushort MAX_STATUS_REP_ENTRIES = 128;
        #endregion Public constants and enums

        #region Public properties
        public ushort EnumIdStart 
        { 
            get { return enumIdStart; }
            set { enumIdStart = value; }
        }
				
		public CustomBitArray NonFunctionalDeviceList
        {
            get { return nonFunctionalDeviceList; }
            set { nonFunctionalDeviceList = value; }
        }

		/// <summary>
		/// The starting enum id doubles as the starting network id for this message.
		/// </summary>
		public override ushort StartingNetworkId
        {
            get { return EnumIdStart; }
        }

        #endregion Public properties

        #region Private fields
        private ushort enumIdStart;
        private CustomBitArray nonFunctionalDeviceList;
        #endregion Private fields

        #region Public methods
        public AppNonFunctionalDeviceListMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_NONFUNCTIONAL_DEVICE_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    // Length = 5 - 3 + 2 = 4: the parameter id plus the 2-byte starting enum id. A
                    // reply is given the same value here, because its bitmap size comes from the
                    // received data.
                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:

                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppNonFunctionalDeviceListMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

			// Only the request writes the starting enum id. Serializing a reply adds nothing past
			// the base header.
			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
			{
                ByteArrayUtil.Set2ByteInt(buffer, (ENUM_ID_START_OFFSET + offset), EnumIdStart);
			}
		}

		public override void DeSerialize(Byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
				EnumIdStart = ByteArrayUtil.Get2ByteInt(data, ENUM_ID_START_OFFSET + offset);

                // The bitmap size is Length minus the 2-byte parameter id and 2-byte enum id, so
                // it relies on Length holding the received message length. Length 20 gives 16
                // bytes and 128 flags, while the constructor's 4 would give an empty list.
                byte[] buffer = new byte[Length - (ENUM_ID_START_LENGTH + 2)];

				Array.Copy(data, NON_FUNCTIONAL_DEVICE_OFFSET + offset, buffer, 0, buffer.Length);

                nonFunctionalDeviceList = new CustomBitArray(buffer);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Read or write Mic Pre control groups for devices using 
    /// a remote controller with 2 different group controls.
    /// Group2 function is determined by the end device.
    /// Most common is PhantomPower for technical,
    /// soprano for clearstream, and gain for crystal.
    /// </summary>
    public class AppMicPreRemoteCtrlGroupMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// Each bit represents a group number for Group2
        /// assignment, 1-8.
        /// </summary>
		public const ushort REMOTE_CTRL_GROUP_LENGTH = 1;
		public const ushort REMOTE_CTRL_GROUP_OFFSET = 5;	// from start of msgparam data
        #endregion Public constants and enums

        #region Public properties
        public RemoteCtrlGroupId RemoteCtrlGroup
        {
            set { remoteCtrlGroup = value; }
            get { return remoteCtrlGroup; }
        }
        #endregion Public properties
	
        #region Private fields
        private RemoteCtrlGroupId remoteCtrlGroup;
        #endregion Private fields

        #region Public methods
		public AppMicPreRemoteCtrlGroupMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_MIC_PRE_REMOTE_GROUP_CFG)
        {
            // Every command gets Length 2 + 1 = 3, so a status request also carries the group
            // byte.
            Length = 2 + REMOTE_CTRL_GROUP_LENGTH;
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppMicPreRemoteCtrlGroupMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

            // Writes and status requests both put the group id in byte 5. Serializing a status
            // reply throws instead.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE ||
                CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
			{
                buffer[REMOTE_CTRL_GROUP_OFFSET + offset] = (byte) remoteCtrlGroup;
			}
            else
            {
                throw new System.Exception("App msg cmd is not valid");
            }
		}

		public override void DeSerialize(Byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                // The reply byte is cast to RemoteCtrlGroupId without a range check, so an unknown
                // byte yields an unnamed enum value rather than an error.
                remoteCtrlGroup = (RemoteCtrlGroupId)ByteArrayUtil.Get1ByteInt(data, REMOTE_CTRL_GROUP_OFFSET + offset);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Calculate SA values for all devices.
    /// </summary>
    public class AppCalcSAValuesMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        #endregion Public constants and enums

        #region Public properties
        #endregion Public properties

        #region Private fields
        #endregion Private fields

        #region Public methods
		public AppCalcSAValuesMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_CALC_SA_VALUES)
        {
            // Only the parameter id is sent, whatever the command, and the class adds no data to
            // serialize or decode.
            Length = 2;
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppCalcSAValuesMsg(this);
        }
        #endregion Public methods
    }

}
