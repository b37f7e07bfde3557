/*
 * Builds and reads the control-bus message for the device's Y2 settings. It carries two one-byte
 * bit sets: setting values at payload offset 5, and write flags at offset 6 that mark which values
 * to apply. A status request carries neither. Other commands write both, after forcing two
 * settings out of the write mask. Only a status reply can be deserialized, and that builds both
 * bit sets from the received bytes.
 */
using System;
using Pro64ANetUtil;
using Pro64ANetCom;


namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceY2SettingsMsg : AppCtrlBusMsg
    {
        public const UInt16 Y2_SETTINGS_VALUE_LENGTH = 1;

        public const UInt16 Y2_SETTINGS_VALUE_OFFSET = 5;

        public const UInt16 Y2_SETTINGS_WRITE_LENGTH = 1;

        public const UInt16 Y2_SETTINGS_WRITE_OFFSET = 6;



        public AppDeviceY2SettingsMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_Y2_SETTINGS)
        {
            byte[] temp;
            byte[] temp2;
            // Lengths are 2 for a request, 3 for a reply and 4 for other commands. Only other
            // commands get zeroed flag sets here. For a reply they stay null until DeSerialize
            // fills them, so serializing an unfilled reply would fail.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = 2;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    Length = 3;
                    break;

                default:
                    temp = new byte[] { 0 };
                    y2SettingValueFlags = new CustomBitArray(temp);

                    temp2 = new byte[] { 0 };
                    y2SettingWriteFlags = new CustomBitArray(temp2);
                    Length = 4;
                    break;
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceY2SettingsMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                y2SettingValueFlags.CopyToBitArray(buffer, (int)Y2_SETTINGS_VALUE_OFFSET + offset);
                // The MY_MODE and SWITCH_BYPASS write bits are cleared on the message's own flag
                // set before it is copied out, so those two settings are never requested for
                // writing. The cleared bits also stay cleared on the object afterwards.
                y2SettingWriteFlags.Set((int)Y2SettingFlagID.MY_MODE, false);
                y2SettingWriteFlags.Set((int)Y2SettingFlagID.SWITCH_BYPASS, false);
                y2SettingWriteFlags.CopyToBitArray(buffer, (int)Y2_SETTINGS_WRITE_OFFSET + offset);
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    byte[] temp = new byte[1];
                    // Each flag byte is copied into its own array, so later changes to the bit
                    // sets do not touch the receive buffer.
                    Array.Copy(data, (int)Y2_SETTINGS_VALUE_OFFSET + offset,
                               temp, 0, (int)Y2_SETTINGS_VALUE_LENGTH);

                    y2SettingValueFlags = new CustomBitArray(temp);

                    byte[] temp2 = new byte[1];
                    Array.Copy(data, (int)Y2_SETTINGS_WRITE_OFFSET + offset,
                               temp2, 0, (int)Y2_SETTINGS_WRITE_LENGTH);

                    y2SettingWriteFlags = new CustomBitArray(temp2);
                    break;

                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Each bit's index comes from AppDeviceY2SettingsIndex, and a value bit matters only when
        /// the matching write bit is set.
        /// </summary>
        public CustomBitArray Y2SettingValueFlags
        {
            get { return y2SettingValueFlags; }
            set { y2SettingValueFlags = value; }
        }
        private CustomBitArray y2SettingValueFlags;

        public CustomBitArray Y2SettingWriteFlags
        {
            get { return y2SettingWriteFlags; }
            set { y2SettingWriteFlags = value; }
        }
        private CustomBitArray y2SettingWriteFlags;
    }
}
