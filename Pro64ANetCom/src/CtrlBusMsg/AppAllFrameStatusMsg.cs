/*
 * Handles the application-layer all-frame status message. It carries a soft standby flag and a
 * byte of read-only flags, and the newer reply form adds a module count followed by one
 * switch-setting byte per module. Requests and writes are built here, and a write carries only the
 * soft standby byte, while replies are only parsed. DeSerialize tells the older reply form from
 * the newer one by its Length. The ModuleCount setter keeps the switch array and Length in step
 * with the count, so the count must be set before any switch bytes are stored.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Added to the communications library to get and set the A-Net control bus soft standby flags and read-only flags.
    /// </summary>
    public class AppAllFrameStatusMsg : AppCtrlBusMsg
    {
        /// <summary>
        /// Constants associated with the soft standby flag transaction. Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort SOFT_STANDBY_FLAG_LENGTH = 1;
        public const ushort SOFT_STANDBY_FLAG_OFFSET = 5;

        /// <summary>
        /// Constants associated with the read-only flag transaction. Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort READ_ONLY_FLAG_LENGTH = 1;
        public const ushort READ_ONLY_FLAG_OFFSET = 6;

        /// <summary>
        /// Constants associated with the frame module count.  Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// </summary>
        public const ushort MODULE_COUNT_LENGTH = 1;
        public const ushort MODULE_COUNT_OFFSET = 7;

        /// <summary>
        /// Constants associated with the frame switches.  Defined offsets are from the start of the message
        /// (i.e. zero offest is the start of the message).
        /// The module switch length is the maximum possible length.  Actual frame may have fewer switches.
        /// </summary>
        public const ushort MODULE_SWITCH_SETTING_LENGTH = 1;
        public const ushort MODULE_SWITCH_SETTING_OFFSET = 8;

        /// <summary>
        /// Class attributes for the message fields
        /// Keep track of whether the message is a newer message
        /// </summary>
        public bool oldMessage;
        byte moduleCount;
        bool softStandbyFlag;
        CustomBitArray readOnlyFlags;
        byte[] moduleSwitchSetting;

        public AppAllFrameStatusMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_STATUS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    OldMessage = false;
                    Length = 2;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    OldMessage = false;
                    // A write carries only the soft standby byte: Length 3, that is 5 + 1 - 3.
                    Length = 3;
                    break;

                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                default:
                    OldMessage = false;
                    // OldMessage is already false and the command is a reply, so the ModuleCount
                    // setter allocates an empty switch array and sets Length to 8 - 3 + 0 = 5. The
                    // next line assigns the same value.
                    ModuleCount = 0;
                    Length = MODULE_SWITCH_SETTING_OFFSET - 3;
                    break;
            }

        }

        /// <summary>
        /// Process a message and set the data fields.
        /// </summary>
        /// <param name="processor">Processor that will process this message.</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAllFrameStatusMsg(this);
        }

        /// <summary>
        /// Serialize the byte array with content in this object
        /// </summary>
        /// <param name="buffer">The buffer to write into, will always be at least as big as the size of this message</param>
        /// <param name="offset">The amount to offset the byte array by for serialization</param>
        public override void Serialize(byte[] buffer, int offset)
        {
            // Serialize supports only writes and requests. A reply object, or any other command,
            // throws instead of being encoded.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
            {
                base.Serialize(buffer, offset);
                // Soft standby is written as 1 or 0 at offset+5; read-only flags and switch
                // settings are never sent.
                ByteArrayUtil.Set1ByteInt(buffer, SOFT_STANDBY_FLAG_OFFSET + offset, (byte)(softStandbyFlag ? 1 : 0));
 
            }
            else if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                // Length is reset to 2 before the header is written, so a request carries no
                // payload even if Length was changed on the object earlier.
                Length = 2;
                base.Serialize(buffer, offset);
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }                      
        }

        /// <summary>
        /// De-serialize the msg 
        /// </summary>
        /// <param name="buffer">buffer to de-serialize from</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);  // does all the boring stuff

            // Only replies are decoded. A Length below 5 marks the older form, which ends after
            // the read-only byte.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Old message doesn't have this field
                if (Length < 5)
                    OldMessage = true;

                // Both reply forms carry soft standby at offset+5 and one read-only flag byte at
                // offset+6.
                softStandbyFlag = ByteArrayUtil.GetFlag(data, SOFT_STANDBY_FLAG_OFFSET + offset, 0);
                byte[] aByteArray = new byte[READ_ONLY_FLAG_LENGTH];
                Array.Copy(data, READ_ONLY_FLAG_OFFSET + offset, aByteArray, 0, READ_ONLY_FLAG_LENGTH);
                readOnlyFlags = new CustomBitArray(aByteArray);

                // Old message doesn't have this field
                if (oldMessage)
                {
                    // The older form is recorded as Length 4 and parsing stops here, leaving
                    // ModuleCount and the switch array as they were.
                    Length = 4;
                    return;
                }
                // Setting the count through the property replaces the switch array with one of
                // that size and sets Length. For a count of 3, Length becomes 8 and the switch
                // bytes are read from offset+8 to offset+10.
                this.ModuleCount = ByteArrayUtil.Get1ByteInt(data, MODULE_COUNT_OFFSET + offset);
                // Get the switch settings
                this.Length = (ushort)(MODULE_SWITCH_SETTING_OFFSET - 3 + moduleCount);
                // At most 16 modules are accepted. A larger count throws, but only after the
                // setter has already resized the array and changed Length.
                if (moduleCount <= 16)
                {
                    for (byte n = 0; n < moduleCount; n++)
                    { moduleSwitchSetting[n] = ByteArrayUtil.Get1ByteInt(data, offset + MODULE_SWITCH_SETTING_OFFSET + n); }
                }
                else
                {
                    throw new Exception("App msg cmd is not valid: moduleCount is not valid");
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
           
        }

        /// <summary>
        /// Set/Get the soft standby flag
        /// </summary>
        public bool SoftStandbyFlag
        {
            get { return softStandbyFlag; }
            set { softStandbyFlag = value; }
        }

        /// <summary>
        /// Get/Set the bit flags indicating which dynamic states are read-only
        /// </summary>
        public CustomBitArray ReadOnlyFlags
        {
            get { return readOnlyFlags; }
            set { readOnlyFlags = value; }
        }

        /// <summary>
        /// Holds the number of switches within the frame
        /// </summary>
        public byte ModuleCount
        {
            get { return moduleCount; }
            set 
            {
                moduleCount = value;
                // Every assignment allocates a new zeroed array, so earlier switch settings are
                // discarded even when the count is unchanged.
                moduleSwitchSetting = new byte[moduleCount];

                //Adjust the length of this message to account for this value
                if (!oldMessage && CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
                {
                    // Length follows the count only for new-form replies; requests, writes and
                    // old-form replies keep their fixed lengths.
                    Length = (ushort)(MODULE_SWITCH_SETTING_OFFSET - 3 + moduleCount);
                }
            }

        }

        /// <summary>
        /// Byte field for holding frame ports DIP switch settings (lowest bit reflects DIP switch lowest position)
        /// </summary>
        public byte[] ModuleSwitchSetting
        {
            // Assigning an array here changes neither ModuleCount nor Length, so its size can
            // differ from the count.
            get { return moduleSwitchSetting; }
            set { moduleSwitchSetting = value; }
        }

      
        /// <summary>
        /// Backed by the public field oldMessage, so the field and the property are
        /// interchangeable. True marks a reply in the older form, which ends before the module
        /// count.
        /// </summary>
        public bool OldMessage
        {
            get { return oldMessage; }
            set { oldMessage = value; }
        }
    }
}
