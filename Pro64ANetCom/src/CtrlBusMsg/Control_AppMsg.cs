/*
 * Defines more control bus messages: parent device enum id and port lists, switch flag bitmaps,
 * serial port settings, a connected flag, port status, and a core peer connect message.
 * Constructors set Length from the command id as the 2-byte parameter id plus data starting at
 * byte 5, after the command and length header. Requests write only a selecting key such as a
 * starting enum id or port id. DeSerialize decodes status replies and throws otherwise, except in
 * the core message, which reads both fields for every command. Process forwards each message to
 * its processor's handler.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Parent device enum id
    /// Units use this command message to retrieve parent device enum id
    /// (i.e., which device is this device patched from).
    /// </summary>
    public class AppParentDeviceEnumIdListMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        // parameter data field sizes and offsets
        public const ushort ENUM_ID_START_LENGTH = 2;
        public const ushort ENUM_ID_START_OFFSET = 5;

        public const ushort PARENT_ENUM_ID_LENGTH = 2;
        public const ushort PARENT_ENUM_ID_OFFSET = 7;

        /// <summary>
        /// 124 two-byte entries plus the 2-byte start id and 2-byte parameter id make a Length of
        /// 252.
        /// </summary>
        public const ushort MAX_STATUS_REP_ENTRIES = 124;
        #endregion Public constants and enums

        #region Public properties
        public ushort EnumIdStart
        {
            get { return enumIdStart; }
            set { enumIdStart = value; }
        }

        public ushort[] ParentEnumIdList
        {
            get { return parentEnumIdList; }
            set { parentEnumIdList = value; }
        }

        public override ushort StartingNetworkId
        {
            get { return EnumIdStart; }
        }
        #endregion Public properties

        #region Private fields
        private ushort enumIdStart;
        private ushort[] parentEnumIdList;
        #endregion Private fields

        #region Public methods
        public AppParentDeviceEnumIdListMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_ENUM_ID_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH;
                    break;
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:

                    // A reply is given room for one entry here, 5 - 3 + 2 + 2 = 6. Commands not in
                    // the switch keep the base Length.
                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH + PARENT_ENUM_ID_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessParentDeviceEnumIdListMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

			// Only a request writes the starting enum id; this class never serializes the list
			// itself.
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

                // The entry count is (Length - 4) / 2. Length 10 gives 3 entries, and an odd
                // trailing byte is dropped. The count depends on Length matching the received
                // message.
                ParentEnumIdList = new ushort[(Length - (ENUM_ID_START_LENGTH + 2)) / PARENT_ENUM_ID_LENGTH];

                for (int i =0; i<ParentEnumIdList.Length; i++)
                {
                    // Entry i sits at byte 7 + 2i, so entry 2 is read from bytes 11 and 12.
                    ParentEnumIdList[i] = ByteArrayUtil.Get2ByteInt(data, 
                        (offset + PARENT_ENUM_ID_OFFSET + i * PARENT_ENUM_ID_LENGTH));
                }
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Y2 switch positions
    /// </summary>
    public class AppDeviceY2SwitchPositionsMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// Each bit in the 8-byte field represents an operating mode
        /// setting (poise bypass, PEQ bypass, etc).
        /// </summary>
		public const ushort Y2_SWITCH_FLAGS_LENGTH = 8;
		public const ushort Y2_SWITCH_FLAGS_OFFSET = 5;	// from start of msgparam data
        #endregion Public constants and enums

        #region Public properties
        public CustomBitArray Y2SwitchFlags
        {
            get { return y2SwitchFlags; }
            set { y2SwitchFlags = value; }
        }
        #endregion Public properties

        #region Private fields
        CustomBitArray y2SwitchFlags;
        #endregion Private fields

        #region Public methods
		public AppDeviceY2SwitchPositionsMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_Y2_SWITCH_POSITIONS)
		{
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = 2;
                    break;

                default:

                    // Replies and writes both get Length 2 + 8 = 10. A request sends only the
                    // parameter id.
                    Length = 2 + Y2_SWITCH_FLAGS_LENGTH;
                    break;
            }
		}

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceY2SwitchPositionsMsg(this);
        }

		/// <summary>
		/// Only status replies are decoded; every other command throws after the base has read its
		/// header.
		/// </summary>
		public override void DeSerialize(Byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                byte[] flags = new byte[Y2_SWITCH_FLAGS_LENGTH];

				// Copies exactly 8 bytes from byte 5, regardless of the length passed in, into a
				// new array.
				Array.Copy(data, Y2_SWITCH_FLAGS_OFFSET + offset, flags, 0, Y2_SWITCH_FLAGS_LENGTH);

                y2SwitchFlags = new CustomBitArray(flags);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// UART configuration settings
    /// </summary>
    public class AppDeviceUartConfigMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        /// <summary>
        /// Parameter data field sizes and offsets
        /// </summary>
        public const ushort PORT_ID_LENGTH = 1;
        public const ushort PORT_ID_OFFSET = 5;

        public const ushort PORT_TYPE_LENGTH = 1;
        public const ushort PORT_TYPE_OFFSET = 6;

        public const ushort BAUD_RATE_LENGTH = 1;
        public const ushort BAUD_RATE_OFFSET = 7;

        public const ushort STOP_BITS_LENGTH = 1;
        public const ushort STOP_BITS_OFFSET = 8;

        public const ushort PARITY_LENGTH = 1;
        public const ushort PARITY_OFFSET = 9;

        public const ushort DATA_BITS_LENGTH = 1;
        public const ushort DATA_BITS_OFFSET = 10;

        public const ushort SIGNAL_INVERT_LENGTH = 1;
        public const ushort SIGNAL_INVERT_OFFSET = 11;

        public const ushort MANAGED_APP_CAPABLE_LENGTH = 1;
        public const ushort MANAGED_APP_CAPABLE_OFFSET = 12;
        #endregion Public constants and enums

        #region Public properties

        public VDCPortId PortId
        {
            get { return portId; }
            set { portId = value; }
        }

        public VDCDataType PortType
        {
            get { return portType; }
            set { portType = value; }
        }

        public UartBaudRateId BaudRateId
        {
            get { return baudRateId; }
            set { baudRateId = value; }
        }

        public byte NumStopBits
        {
            get { return numStopBits; }
            set { numStopBits = value; }
        }

        public UartParityId ParityId
        {
            get { return parityId; }
            set { parityId = value; }
        }

        public byte NumDataBits
        {
            get { return numDataBits; }
            set { numDataBits = value; }
        }

        public UartSignalInvertId SignalInvertId
        {
            get { return signalInvertId; }
            set { signalInvertId = value; }
        }

        public bool ManagedAppCapableFlag
        {
            get { return managedAppCapableFlag; }
            set { managedAppCapableFlag = value; }
        }

        /// <summary>
        /// After the base match, a reply must also name the same port, so a reply for another port
        /// does not answer this request. The direct cast throws InvalidCastException if the base
        /// ever matches a different message type.
        /// </summary>
        public override bool IsMatchingResponse(CtrlBusMsgBase respCandidate)
        {
            bool isMatch = base.IsMatchingResponse(respCandidate);

            if (isMatch)
            {
                AppDeviceUartConfigMsg n = (AppDeviceUartConfigMsg)respCandidate;

                if (PortId != n.PortId)
                {
                    isMatch = false;
                }
            }

            return isMatch;
        }

        #endregion Public properties

        #region Private fields
        private VDCPortId portId;
        private VDCDataType portType;
        private UartBaudRateId baudRateId;
        private byte numStopBits;
        private UartParityId parityId;
        private byte numDataBits;
        private UartSignalInvertId signalInvertId;
        private bool managedAppCapableFlag;
        #endregion Private fields

        #region Public methods
        public AppDeviceUartConfigMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_UART_CONFIGURATION_SETTINGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // A request carries only the port id: 5 - 3 + 1 = 3.
                    Length = PORT_ID_OFFSET - 3 + PORT_ID_LENGTH;
                    break;

                default:
                    // Replies and writes span eight 1-byte fields at bytes 5 to 12: 12 - 3 + 1 =
                    // 10.
                    Length = MANAGED_APP_CAPABLE_OFFSET - 3 + MANAGED_APP_CAPABLE_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceUartConfigMsg(this);
        }

		public override void Serialize(Byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);

			// Only a request writes anything past the base header, and then only the port id.
			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
			{
				buffer[PORT_ID_OFFSET + offset] = (Byte) PortId;
			}
		}

		public override void DeSerialize(Byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                // The fields are read in fixed order from bytes 5 to 12, each cast to its type
                // without a range check.
                PortId = (VDCPortId) ByteArrayUtil.Get1ByteInt(data, PORT_ID_OFFSET + offset);
                PortType = (VDCDataType)ByteArrayUtil.Get1ByteInt(data, PORT_TYPE_OFFSET + offset);
                BaudRateId = (UartBaudRateId)ByteArrayUtil.Get1ByteInt(data, BAUD_RATE_OFFSET + offset);
                NumStopBits = ByteArrayUtil.Get1ByteInt(data, STOP_BITS_OFFSET + offset);
                ParityId = (UartParityId)ByteArrayUtil.Get1ByteInt(data, PARITY_OFFSET + offset);
                NumDataBits = ByteArrayUtil.Get1ByteInt(data, DATA_BITS_OFFSET + offset);
                SignalInvertId = (UartSignalInvertId)ByteArrayUtil.Get1ByteInt(data, SIGNAL_INVERT_OFFSET + offset);
                // Unlike the other fields, which are taken as whole bytes, the capable flag is
                // byte 12 tested at bit 0.
                ManagedAppCapableFlag = ByteArrayUtil.GetFlag(data, MANAGED_APP_CAPABLE_OFFSET + offset, 0);
            }
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Carries a 1-byte connected flag at byte 5. Requests send only the parameter id, and only
    /// status replies are decoded.
    /// </summary>
    public class AppDeviceManagedAppConnectedFlagMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        public const ushort CONNECTED_FLAG_LENGTH = 1;
        public const ushort CONNECTED_FLAG_OFFSET = 5;

        #endregion Public constants and enums

        #region Public properties

        public bool ConnectedFlag
        {
            get { return connectedFlag; }
            set { connectedFlag = value; }
        }
        #endregion Public properties

        #region Private fields
        bool connectedFlag;
        #endregion Private fields

        #region Public methods
        public AppDeviceManagedAppConnectedFlagMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_MANAGED_APP_CONNECTED_FLAG)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = 2;
                    break;

                default:

                    Length = 2 + CONNECTED_FLAG_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceManagedAppConnectedFlagMsg(this);
        }

		public override void DeSerialize(Byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
                // Tests bit 0 of byte 5, so other bits of that byte are ignored.
                connectedFlag = ByteArrayUtil.GetFlag(data, CONNECTED_FLAG_OFFSET + offset, 0);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Physical port status at ANET (i.e., each physical port is connected, i.e., link is up or not)
    /// Units use this command message to retrieve port status at ANET
    /// </summary>
    public class AppDeviceAnetPortStatusMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        // parameter data field sizes and offsets
        public const ushort CONTROL_MASTER_FACING_PORT_LENGTH = 1;
        public const ushort CONTROL_MASTER_FACING_PORT_OFFSET = 5;

        public const ushort CLOCK_MASTER_FACING_PORT_LENGTH = 1;
        public const ushort CLOCK_MASTER_FACING_PORT_OFFSET = 6;

        public const ushort DATA_RX_PORT_LENGTH = 1;
        public const ushort DATA_RX_PORT_OFFSET = 7;

        public const ushort PRIMARY_REDUNDANT_PORT_LENGTH = 1;
        public const ushort PRIMARY_REDUNDANT_PORT_OFFSET = 8;

        public const ushort CONNECTED_PORT_FLAGS_LENGTH = 2;
        public const ushort CONNECTED_PORT_FLAGS_OFFSET = 9;
        #endregion Public constants and enums

        #region Public properties
        public byte ControlMasterFacingPort
        {
            get { return controlMasterFacingPort; }
            set { controlMasterFacingPort = value; }
        }
        public byte ClockMasterFacingPort
        {
            get { return clockMasterFacingPort; }
            set { clockMasterFacingPort = value; }
        }
        public byte DataRxPort
        {
            get { return dataRxPort; }
            set { dataRxPort = value; }
        }
        public byte PrimaryRedundantPort
        {
            get { return primaryRedundantPort; }
            set { primaryRedundantPort = value; }
        }
        public CustomBitArray ConnectedPortFlags
        {
            get { return connectedPortFlags; }
            set { connectedPortFlags = value; }
        }
        #endregion Public properties

        #region Private fields
        private byte controlMasterFacingPort;
        private byte clockMasterFacingPort;
        private byte dataRxPort;
        private byte primaryRedundantPort;
        private CustomBitArray connectedPortFlags;
        #endregion Private fields

        #region Public methods
        public AppDeviceAnetPortStatusMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_ANET_PORT_STATUS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = 2;
                    break;

                default:

                    // Four 1-byte port fields at bytes 5 to 8 and the 2-byte flag field at bytes 9
                    // and 10 give 9 - 3 + 2 = 8. Requests carry only the parameter id.
                    Length = CONNECTED_PORT_FLAGS_OFFSET - 3 + CONNECTED_PORT_FLAGS_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceAnetPortStatusMsg(this);
        }

		public override void DeSerialize(Byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);

			if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
			{
				// Each port number is kept as a raw byte, with no range check.
				ControlMasterFacingPort = ByteArrayUtil.Get1ByteInt(data, CONTROL_MASTER_FACING_PORT_OFFSET + offset);
				ClockMasterFacingPort = ByteArrayUtil.Get1ByteInt(data, CLOCK_MASTER_FACING_PORT_OFFSET + offset);
				DataRxPort = ByteArrayUtil.Get1ByteInt(data, DATA_RX_PORT_OFFSET + offset);
				PrimaryRedundantPort = ByteArrayUtil.Get1ByteInt(data, PRIMARY_REDUNDANT_PORT_OFFSET + offset);

                // The 2 connected port flag bytes are copied into their own array, so the bitmap
                // does not share the receive buffer.
                byte[] flags = new byte[CONNECTED_PORT_FLAGS_LENGTH];

				Array.Copy(data, CONNECTED_PORT_FLAGS_OFFSET + offset, flags, 0, CONNECTED_PORT_FLAGS_LENGTH);

                connectedPortFlags = new CustomBitArray(flags);
			}
			else
			{
				throw new System.Exception("App msg cmd is not valid");
			}
        }
        #endregion Public methods
    }

    /// <summary>
    /// Used to establish a peer relationship between VSRs and
    /// other broadcast networking devices.
    /// </summary>
    public class CorePeerConnectMsg : CoreCtrlBusMsg
    {
        #region Public constants and enums
        public const ushort PORT_ID_LENGTH = 1;
        public const ushort PORT_ID_OFFSET = 5;

        public const ushort LOCAL_TX_CLK_LENGTH = 1;
        public const ushort LOCAL_TX_CLK_OFFSET = 6;

        #endregion Public constants and enums

        #region Public properties

        public byte PortId
        {
            get { return portId; }
            set { portId = value; }
        }

        public byte LocalTxClk
        {
            get { return localTxClk; }
            set { localTxClk = value; }
        }

        #endregion Public properties

        #region Private fields
        private byte portId;
        private byte localTxClk;

        #endregion Private fields

        #region Public methods
        public CorePeerConnectMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_PEER_CONNECT)
        {
            // Length is fixed at 4 for every command id.
            Length = 4;
        }

        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            processor.ProcessCorePeerConnectMsg(this);
        }

        /// <summary>
        /// Unlike the app messages, both fields are written whatever the command id.
        /// </summary>
        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Port id
            ByteArrayUtil.Set1ByteInt(buffer, PORT_ID_OFFSET + offset, portId);

            // Local tx clk
            ByteArrayUtil.Set1ByteInt(buffer, LOCAL_TX_CLK_OFFSET + offset, localTxClk);
        }

        public override void DeSerialize(Byte[] data, int length, int offset)
        {
            // Both fields are decoded for every command id; this class never rejects a command.
            base.DeSerialize(data, length, offset);

            // Port id
            PortId = ByteArrayUtil.Get1ByteInt(data, PORT_ID_OFFSET + offset);

            // Local tx clk
            LocalTxClk = ByteArrayUtil.Get1ByteInt(data, LOCAL_TX_CLK_OFFSET + offset);
        }
        
        #endregion Public methods
    }

    /// <summary>
    /// Parent device port
    /// Units use this command message to retrieve the port on which a 
    /// device is patched to its parent.
    /// </summary>
    public class AppParentDevicePortListMsg : AppCtrlBusMsg
    {
        #region Public constants and enums
        // parameter data field sizes and offsets
        public const ushort ENUM_ID_START_LENGTH = 2;
        public const ushort ENUM_ID_START_OFFSET = 5;

        public const ushort PORT_LENGTH = 1;
        public const ushort PORT_OFFSET = 7;

        /// <summary>
        /// 128 one-byte ports plus the 2-byte start id and 2-byte parameter id give Length 132.
        /// </summary>
        public const ushort MAX_STATUS_REP_ENTRIES = 128;
        #endregion Public constants and enums

        #region Public properties
        public ushort EnumIdStart 
        { 
            get { return enumIdStart; }
            set { enumIdStart = value; }
        }

        public byte[] PortList
        {
            get { return portList; }
            set { portList = value; }
        }

        public override ushort StartingNetworkId
        {
            get { return EnumIdStart; }
        }
        #endregion Public properties

        #region Private fields
        private ushort enumIdStart;
        private byte[] portList;
        #endregion Private fields

        #region Public methods
        public AppParentDevicePortListMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_PORT_LIST)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:

                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:

                    // A reply is given room for one port here: 5 - 3 + 2 + 1 = 5. Commands not in
                    // the switch keep the base Length.
                    Length = ENUM_ID_START_OFFSET - 3 + ENUM_ID_START_LENGTH + PORT_LENGTH;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessParentDevicePortListMsg(this);
        }

        public override void Serialize(Byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            // Only the request writes the starting enum id; the port list is never serialized by
            // this class.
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

                // The port count is Length - 4, one byte each starting at byte 7, so Length 8
                // gives 4 ports. It relies on Length matching the received message.
                portList = new Byte[Length - (ENUM_ID_START_LENGTH + 2)];

                Array.Copy(data, PORT_OFFSET + offset, portList, 0, portList.Length);
            }
            else
            {
                throw new System.Exception("App msg cmd is not valid");
            }
        }
        #endregion Public methods
    }
}
