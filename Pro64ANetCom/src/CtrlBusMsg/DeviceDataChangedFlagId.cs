/*
 * Numbers the device data change flags as byte values that run without gaps from 0 to 42. Because
 * there are no gaps, each id can index an array or bit set of MAX_DEVICE_DATA_FLAG, 43, entries.
 * The existing group comments only label ranges, and the numbers alone fix each id.
 */
namespace Pro64ANetCom.CtrlBusMsg
{
    /// <summary>
    /// Inserting a member in the middle would change the byte value of every later id, so new flags
    /// belong just before MAX_DEVICE_DATA_FLAG, which must then be raised.
    /// </summary>
    public enum DeviceDataChangedFlagId : byte
    {
        // AUDIO
        // x_DEVICE_SERVICE_MGMT
        DEVICE_DATA_FLAG_DEVICE_TYPE                              = 0,
        DEVICE_DATA_FLAG_DEVICE_CAPABILITIES                      = 1,
        DEVICE_DATA_FLAG_APP_DEVICE_ID                            = 2,
        DEVICE_DATA_FLAG_MANUAL_MODE_RX_TX                        = 3,

        //x_AUDIO_SERVICE_MGMT 
        DEVICE_DATA_FLAG_BASE_AUDIO_SLOT                          = 4,
        DEVICE_DATA_FLAG_BEACON                                   = 5,
        DEVICE_DATA_FLAG_CLK_SRC                                  = 6,
        
        //BOTH INPUTS AND OUTPUTS
        DEVICE_DATA_FLAG_MANUAL_MODE_MERGER_PORT_CFG              = 7,

        /// <summary>
        /// DEVICE_DATA_FLAG_UNIQUE_ID, 8, sits under the inputs-and-outputs comment, but nothing in
        /// the code ties it to that group; its position only fixes its number.
        /// </summary>
        DEVICE_DATA_FLAG_UNIQUE_ID                                = 8,

        //AUDIO INPUTS
        DEVICE_DATA_FLAG_CLK_MASTER_FLAG                          = 9,
        DEVICE_DATA_FLAG_ACTIVE_AUDIO_INPUT_CHANNELS              = 10,
        DEVICE_DATA_FLAG_AUDIO_INPUT_SLOT_MAP                     = 11,
        DEVICE_DATA_FLAG_AUDIO_INPUT_CHANNEL_MUTES                = 12,
        DEVICE_DATA_FLAG_AUDIO_INPUT_STEREO_LINKS                 = 13,

        //AUDIO OUTPUTS
        DEVICE_DATA_FLAG_ACTIVE_AUDIO_OUTPUT_CHANNELS             = 14,
        DEVICE_DATA_FLAG_AUDIO_OUTPUT_CHANNEL_MAP                 = 15,
        DEVICE_DATA_FLAG_AUDIO_OUTPUT_STEREO_LINKS                = 16,

        //VDC
        //VDC INPUTS AND OUTPUTS
        DEVICE_DATA_FLAG_ACTIVE_VDC_PORTS                         = 17,
        DEVICE_DATA_FLAG_VDC_PORT_SETTINGS                        = 18,
        DEVICE_DATA_FLAG_UART_CFG_SETTINGS                        = 19,



        //Device Labels
        DEVICE_DATA_FLAG_DEVICE_DESCRIPTION_LABELS                = 20,
        DEVICE_DATA_FLAG_DEVICE_INPUT_CHANNEL_LABELS              = 21, 
        DEVICE_DATA_FLAG_DEVICE_SERIAL_PORT_LABELS                = 22,
        DEVICE_DATA_FLAG_DEVICE_ANET_PORT_LABELS                  = 23,
        DEVICE_DATA_FLAG_DEVICE_ASI_G1_PORT_LABELS                = 24,

        DEVICE_DATA_FLAG_NETWORK_ID                               = 25,

        //Mic Pre Audio Control Settings
        DEVICE_DATA_FLAG_MIC_PRE_REMOTE_CTRL_GROUP                = 26,
        DEVICE_DATA_FLAG_MIC_PRE_AUDIO_SETTINGS                   = 27,

        DEVICE_DATA_FLAG_EDIT_LOCK                                = 28,

        DEVICE_DATA_FLAG_RCI_MONITOR_OUTPUT_SLOT                  = 29,

        DEVICE_DATA_FLAG_ANET_PORT_STATUS                         = 30,

        DEVICE_DATA_FLAG_Y2_SETTINGS                              = 31,
        DEVICE_DATA_FLAG_Y2_SWITCH_POSITIONS                      = 32,

        DEVICE_DATA_FLAG_MANAGED_MODE_FLAG                        = 33,

        /// <summary>
        /// This member lacks the FLAG_ part of its siblings' names, so a search for
        /// DEVICE_DATA_FLAG_ will not find it.
        /// </summary>
        DEVICE_DATA_MANAGED_APP_CONNECTED                         = 34,
        DEVICE_DATA_FLAG_METER_FLAGS                              = 35,

        DEVICE_DATA_FLAG_SIGNAL_LEVEL_CFG                         = 36,

        DEVICE_DATA_FLAG_OUTPUT_GAIN_CFG                          = 37,

        DEVICE_DATA_FLAG_ALLFRAME_DEVICE_MODE                     = 38,
        DEVICE_DATA_FLAG_ALLFRAME_MODULE_TYPES                    = 39,
        DEVICE_DATA_FLAG_ALLFRAME_MODULE_ROUTING                  = 40,
        DEVICE_DATA_FLAG_AUDIO_INPUT_SAMPLE_RATE_CONVERTERS       = 41,
        DEVICE_DATA_FLAG_AES_CLOCK_SLIP_ERROR_STATUS              = 42,
        /// <summary>
        /// MAX_DEVICE_DATA_FLAG is one past the last id, 42, so valid ids lie below 43. C# does not
        /// check a byte cast into an enum, so test against this bound before indexing.
        /// </summary>
        MAX_DEVICE_DATA_FLAG                                      = 43
    }
}
