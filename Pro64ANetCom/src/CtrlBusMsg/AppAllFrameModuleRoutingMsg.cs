/*
 * Carries the source slots of the UART0, UART1 and GPIO modules, one byte each after the parameter
 * id; an older layout also carries the external clock module. The new layout (Length 5) puts
 * UART0, UART1 and GPIO at header + 2 to 4. The old layout (Length 6) puts the external clock at
 * header + 2 and moves the others to header + 3 to 5. OldMessage picks the layout when writing and
 * records it when a reply is read, and SourceSlotValid checks every sent slot before any byte is
 * written.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppAllFrameModuleRoutingMsg : AppCtrlBusMsg
    {
        // There are two formats for this message

        public const ushort UART0_SRC_SLOT_LENGTH = 1;
        public const ushort UART0_SRC_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;
        public const ushort UART1_SRC_SLOT_LENGTH = 1;
        public const ushort UART1_SRC_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 3;
        public const ushort GPIO_SRC_SLOT_LENGTH = 1;
        public const ushort GPIO_SRC_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 4;
        public const ushort EXT_CLK_SRC_SLOT_LENGTH = 1;
        /// <summary>
        /// EXT_CLK_SRC_SLOT_OFFSET and UART0_SRC_SLOT_OFFSET are both header + 2, so each layout
        /// uses that byte for a different module.
        /// </summary>
        public const ushort EXT_CLK_SRC_SLOT_OFFSET = CTRL_BUS_MSG_HDR_SIZE + 2;

        /// <summary>
        /// The _OLD offsets are the new ones moved one byte later, which leaves room for the
        /// external clock byte.
        /// </summary>
        public const ushort UART0_SRC_SLOT_OFFSET_OLD = CTRL_BUS_MSG_HDR_SIZE + 3;
        public const ushort UART1_SRC_SLOT_OFFSET_OLD = CTRL_BUS_MSG_HDR_SIZE + 4;
        public const ushort GPIO_SRC_SLOT_OFFSET_OLD = CTRL_BUS_MSG_HDR_SIZE + 5;

        /// <summary>
        /// Besides slot numbers 0 to 16, these two byte values also pass SourceSlotValid.
        /// </summary>
        public const byte MODULE_ROUTING_NO_CHANGE = 0xfe; // meaning: no change
        public const byte MODULE_ROUTING_NO_SOURCE = 0xff; // meaning: EOM specifically does not want to source the module

        /// <summary>
        /// This public field backs the OldMessage property, so both read and write the same flag.
        /// </summary>
        public bool oldMessage = false;
        byte extClkSrcSlot;
        byte uart0SrcSlot;
        byte uart1SrcSlot;
        byte gpioSrcSlot;

        public AppAllFrameModuleRoutingMsg(CtrlBusMsgCmdId cmdId)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_ALLFRAME_MODULE_ROUTING)
        {
            // Both branches clear OldMessage, so a new object starts in the new layout. Length is
            // 2 for a request and 5 otherwise, covering three slot bytes that end at header + 5.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    this.OldMessage = false;
                    this.Length = 2;
                    break;
                default:
                    this.OldMessage = false;
                    this.Length = 0x05;
                    break;
            }
        }

        /// <summary>
        /// Accepts 0 through 16 and the two special values: 16 and 0xfe pass, while 17 and 0x80
        /// fail.
        /// </summary>
        public bool SourceSlotValid(byte value)
        {
            return ((value == MODULE_ROUTING_NO_CHANGE)
                 || (value == MODULE_ROUTING_NO_SOURCE)
                 || (value <= 16));
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppAllFrameModuleRoutingMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_WRITE:
                    if (this.OldMessage)
                    {
                        // The old layout raises Length to 6, one more than the 5 set by the
                        // constructor.
                        this.Length = 0x06; 

                        // The old layout checks all four slots, including the external clock; if
                        // any fails, none of the four bytes is written and an exception is thrown.
                        if ( SourceSlotValid(this.extClkSrcSlot) &&
                            SourceSlotValid(this.uart0SrcSlot) &&
                            SourceSlotValid(this.uart1SrcSlot) &&
                            SourceSlotValid(this.gpioSrcSlot)) 
                        {
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + EXT_CLK_SRC_SLOT_OFFSET, this.extClkSrcSlot);
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + UART0_SRC_SLOT_OFFSET_OLD, this.uart0SrcSlot);
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + UART1_SRC_SLOT_OFFSET_OLD, this.uart1SrcSlot);
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + GPIO_SRC_SLOT_OFFSET_OLD, this.gpioSrcSlot);
                        }
                        else
                        {
                            throw new System.Exception("App msg cmd is not valid: at least one SrcSlot is invalid (oh well, Pat)");
                        }
                    }
                    else
                    {
                        // The new layout ignores ExtClkSrcSlot entirely, so its value is neither
                        // checked nor sent.
                        if (
                            SourceSlotValid(this.uart0SrcSlot) &&
                            SourceSlotValid(this.uart1SrcSlot) &&
                            SourceSlotValid(this.gpioSrcSlot))
                        {
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + UART0_SRC_SLOT_OFFSET, this.uart0SrcSlot);
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + UART1_SRC_SLOT_OFFSET, this.uart1SrcSlot);
                            Pro64ANetUtil.ByteArrayUtil.Set1ByteInt(buffer, offset + GPIO_SRC_SLOT_OFFSET, this.gpioSrcSlot);
                        }
                        else
                        {
                            throw new System.Exception("App msg cmd is not valid: at least one SrcSlot is invalid");
                        }                        
                    }
                    break;
                // A request adds no bytes here.
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    break;                
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            switch (CmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP:
                    {
                        // The layout is told apart by Length alone: 6 means the old four-byte
                        // layout, and any other value, such as 5, is read as the new three-byte
                        // layout.
                        if (this.Length == 6)
                        {
                            this.OldMessage = true;
                            // Reply bytes are stored without going through SourceSlotValid, so an
                            // out-of-range slot is kept as received.
                            extClkSrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + EXT_CLK_SRC_SLOT_OFFSET);
                            uart0SrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + UART0_SRC_SLOT_OFFSET_OLD);
                            uart1SrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + UART1_SRC_SLOT_OFFSET_OLD);
                            gpioSrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + GPIO_SRC_SLOT_OFFSET_OLD);
                        }
                        else
                        {
                            // In the new layout extClkSrcSlot keeps its previous value, because
                            // the reply carries no external clock byte.
                            this.OldMessage = false;
                            uart0SrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + UART0_SRC_SLOT_OFFSET);
                            uart1SrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + UART1_SRC_SLOT_OFFSET);
                            gpioSrcSlot = Pro64ANetUtil.ByteArrayUtil.Get1ByteInt(data, offset + GPIO_SRC_SLOT_OFFSET);                           
                        }
                    }
                    break;                
                default:
                    throw new System.Exception("App msg cmd is not valid");
            }
        }

        /// <summary>
        /// Sent only in the old layout; in the new layout it stays in memory only.
        /// </summary>
        public byte ExtClkSrcSlot
        {
            get { return this.extClkSrcSlot; }
            set { this.extClkSrcSlot = value; }
        }

        public byte Uart0SrcSlot
        {
            get { return this.uart0SrcSlot; }
            set { this.uart0SrcSlot = value; }
        }

        public byte Uart1SrcSlot
        {
            get { return this.uart1SrcSlot; }
            set { this.uart1SrcSlot = value; }
        }

        public byte GpioSrcSlot
        {
            get { return this.gpioSrcSlot; }
            set { this.gpioSrcSlot = value; }
        }

        /// <summary>
        /// Set this to true before Serialize to send the six-byte layout that includes the external
        /// clock byte.
        /// </summary>
        public bool OldMessage
        {
            get { return this.oldMessage; }
            set { this.oldMessage = value; }
        }
    }
}
