/*
 * Defines the codes that tag managed packet data pipes, and the interface that receives each
 * decoded packet kind through its own method. Codes fall in three bands: plain pipes from 0x00,
 * CRC_ pipes from 0x40 and special codes from 0x80. Each band is closed by a MAX member one past
 * its highest code, so a plain id is valid below 0x18.
 */
namespace Pro64ANetCom.ManagedPkt
{
    internal enum ManagedPktDataPipeId
    {
        DATA_PIPE_START               = 0x00,

        /// <summary>
        /// INVALID and DATA_PIPE_START share 0x00, so a zero byte cast to this enum equals both
        /// names and a switch cannot list both as cases.
        /// </summary>
        INVALID                       = 0x00,
        
        CONNECTED                     = 0x01,
        
        READY_CTS                     = 0x02,

        LOCAL_USE                     = 0x03,

        CTRL_BUS                      = 0x04,
        DEDICATED_SERIAL_FROM_BOOTLOADER = 0x05,

        DEDICATED_SERIAL_TO_BOOTLOADER = 0x06,
      
        CONNECTION_RESET              = 0x07,

        VDC_SESSION_FAILURE           = 0x15,
      
        CTRL_BUS_BUSY                 = 0x16,

        CTRL_BUS_TX_ERROR             = 0x17,

        DATA_PIPE_MAX                 = 0x18,

        /// <summary>
        /// Each CRC_ code is its plain counterpart plus 0x40, for example CONNECTED 0x01 and
        /// CRC_CONNECTED 0x41.
        /// </summary>
        CRC_DATA_PIPE_START           = 0x40,
                                      
        CRC_CONNECTED                 = 0x41,
        
        CRC_READY_CTS                 = 0x42,

        CRC_LOCAL_USE                 = 0x43,

        CRC_CONTROL_BUS               = 0x44,
      
        CRC_SERIAL_SLOT_15            = 0x45,
      
        CRC_SERIAL_SLOT_14            = 0x46,
      
        CRC_CONNECTION_RESET          = 0x47,

        CRC_VDC_SESSION_FAILURE       = 0x55,
      
        CRC_RESERVED_16               = 0x56,
      
        CRC_CTRL_BUS_TX_ERROR         = 0x57,
      
        CRC_DATA_PIPE_MAX             = 0x58,

        DATA_PIPE_SPECIAL_START       = 0x80,

        DATA_PIPE_ID_ACK              = 0x81,  

        COM_PORT_ECHO_REQUEST         = 0x88,
        COM_PORT_ECHO_RESPONSE_REQUEST_GOOD = 0x89,
        COM_PORT_ECHO_RESPONSE_REQUEST_BAD  = 0x8A,

        DATA_PIPE_SPECIAL_MAX         = 0x8B
    }


    internal interface ManagedPktProcessor
    {
        void ProcessCtrlBusManagedPkt(CtrlBusManagedPkt pkt);
        void ProcessDedicatedSerialManagedPkt(DedicatedSerialManagedPkt pkt);
        void ProcessLocalUseManagedPkt(LocalUseManagedPkt pkt);
        void ProcessSpecialManagedPkt(SpecialManagedPkt pkt);
        void ProcessEchoManagedPkt(EchoManagedPkt pkt);
    }
}
