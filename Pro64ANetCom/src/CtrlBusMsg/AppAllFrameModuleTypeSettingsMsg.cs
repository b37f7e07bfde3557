/*
 * Builds and parses the control-bus message that lists the module type in each slot of a frame.
 * The constructor picks a length by command: a status request starts at 3, and any other command
 * gets six empty slots and length 9. The NumModuleSlots setter is the one place that resizes the
 * type array and sets Length to 3 plus the slot count. DeSerialize calls that setter before it
 * fills the array. Serialize accepts only a status request, and DeSerialize accepts only a status
 * reply.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAllFrameModuleTypeSettingsMsg : AppCtrlBusMsg
    {
        public const UInt16 NUM_MODULE_SLOTS_LENGTH = 1;
        /// <summary>
        /// Position of the slot-count byte from the start of the message; Serialize and DeSerialize
        /// both add the caller's offset to it.
        /// </summary>
        public const UInt16 NUM_MODULE_SLOTS_OFFSET = 5;
        
        public const UInt16 MODULE_TYPE_LENGTH = 1;
        /// <summary>
        /// Slot types follow the count directly, one byte each, so slot i is at offset + 6 + i.
        /// </summary>
        public const UInt16 MODULE_TYPE_OFFSET = (NUM_MODULE_SLOTS_OFFSET + NUM_MODULE_SLOTS_LENGTH);

        public const byte MAX_MODULE_SLOTS = 16;
		
        private byte numModuleSlots;
        private byte[] moduleType;

        #region Public Methods

        public AppAllFrameModuleTypeSettingsMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId,AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_MODULE_TYPE_SETTINGS)
        {
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                Length = 3;
                break;
                default:
                NumModuleSlots = 6;
                Length = 9; // includes the 6 module slots in the length for a STATUS_REP
                break; 
            }
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAllFrameModuleTypeSettingsMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    // numModuleSlots is zero after the request constructor, so NumModuleSlots must
                    // be set to a value from 1 to 16 first or this throws.
                    if(numModuleSlots > 0 && numModuleSlots <= MAX_MODULE_SLOTS)
                    {
                        ByteArrayUtil.Set1ByteInt(buffer, (NUM_MODULE_SLOTS_OFFSET + offset), (byte)(numModuleSlots));
                    }
                    else
                    {
                        throw new Exception("App msg cmd is not valid: numModuleSlots is not valid");
                    }
                break;
                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }
    
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);
            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    // The setter runs before the range check, so a rejected count has already
                    // replaced moduleType and Length when the exception is thrown.
                    int receivedLength = Length;
                    NumModuleSlots = ByteArrayUtil.Get1ByteInt(data,(NUM_MODULE_SLOTS_OFFSET + offset));
                    Length = (UInt16)(3 + numModuleSlots);
                    if(numModuleSlots >= 1 && numModuleSlots <= AppAllFrameModuleTypeSettingsMsg.MAX_MODULE_SLOTS)
                    {
                        // Example: a count byte of 4 gives Length 7 and reads types from offset +
                        // 6 through offset + 9.
                        for(UInt16 i = 0; i <  numModuleSlots; i++)
                        {
                            //Only read in the module data if the length says it is sent
                            if(receivedLength < (3 + i + 1))
                            {
                                break;
                            }
                            moduleType[i] = ByteArrayUtil.Get1ByteInt(data,(offset + (int)MODULE_TYPE_OFFSET + (int)i));
                        }
                    }
                    else
                    {
                        throw new Exception("App msg cmd is not valid: numModuleSlots is not valid");
                    }
                break;
                default:
                    throw new Exception("App msg cmd is not valid");
            }
        }

        public byte NumModuleSlots
        {
            // Every assignment discards earlier module types, so set the count before filling
            // ModuleType.
            set 
            {
                numModuleSlots = value;
				moduleType = new byte[numModuleSlots];
                Length = (UInt16)(3 + numModuleSlots);
            }
			
            get { return numModuleSlots; }
        }

        public byte[] ModuleType
        {
            // The array is not checked against numModuleSlots, and Length is left unchanged.
            set { moduleType = value; }
            get { return moduleType; }
        }
        #endregion
    }
}
