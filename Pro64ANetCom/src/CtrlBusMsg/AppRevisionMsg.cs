/*
 * Requests a device's revision data and decodes the reply into display strings. A request is only
 * the parameter ID. A reply carries 13 bytes from offset 5: boot loader version and CRC,
 * application version and CRC, and one version byte for each of five chips. DeSerialize turns
 * versions into strings with the ByteArrayUtil version helpers and CRCs into four hex digits, and
 * read-only properties return those strings. No Serialize override appears here, so a request is
 * written by the base alone.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppRevisionMsg : AppCtrlBusMsg
    {
        #region Constants
        /// <summary>
        /// Each version and each CRC takes two bytes, placing them at 5, 7, 9 and 11. The chip
        /// versions follow one byte each at 13 through 17, ending the 13-byte block.
        /// </summary>
        public const UInt16 BOOT_LOADER_VER_MAJOR_OFFSET = 5;
        public const UInt16 BOOT_LOADER_VER_MINOR_OFFSET = 6;
        public const UInt16 BOOT_LOADER_CRC_OFFSET = 7;
        public const UInt16 APP_VER_MAJOR_OFFSET = 9;
        public const UInt16 APP_VER_MINOR_OFFSET = 10;
        public const UInt16 APP_CRC_OFFSET = 11;
        public const UInt16 CHIP0_VER_OFFSET = 13;
        public const UInt16 CHIP1_VER_OFFSET = 14;
        public const UInt16 CHIP2_VER_OFFSET = 15;
        public const UInt16 CHIP3_VER_OFFSET = 16;
        public const UInt16 CHIP4_VER_OFFSET = 17;
        public const UInt16 PARAM_DATA_LEN = 13;                                // Boot loader version (2) + Boot loader CRC (2) + 
                                                                                //App version(2) + App CRC(2) + Chip 0 Version(1) +
                                                                                // Chip 1 Version(1) + Chip 2 Version(1) + 
                                                                                // Chip 3 Version(1) + Chip 4 Version(1) = 13
        #endregion

        #region Private Vars

        private string bootLoaderVer;

        /// <summary>
        /// Hex text of the boot loader CRC. Like every string here, it stays null until a status
        /// reply has been deserialized.
        /// </summary>
        private string bootLoaderCrc;

        private string appVer;

        private string appCrc;

        private string chip0Ver;

        private string chip1Ver;

        private string chip2Ver;

        private string chip3Ver;

        private string chip4Ver;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the AppRevisionMsg constructor
        /// </summary>
        /// <param name="cmdId">App command ID</param>
        public AppRevisionMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_REVISION)
        {
            // A request asks for no specific data, so its Length is just the parameter ID part.
            // Replies and any other command reserve the 13 revision bytes.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ:
                    Length = APP_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = APP_PARAM_ID_LENGTH + PARAM_DATA_LEN;
                    break;
            }
        }

        #endregion

        #region Process
        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">AppCtrlBusMsgProcessor object</param>
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppRevisionMsg(this);
        }

        #endregion

        #region Serialize/DeSerialization

    
        /// <summary>
        /// This is the DeSerialize method
        /// </summary>
        /// <param name="data">Data from which to deserialize</param>
        /// <param name="length">Length of data</param>
        /// <param name="offset">Offset of data</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            // The base parses the header before the revision fields are read relative to the same
            // offset.
            base.DeSerialize(data, length, offset);

            if(CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                // Both version bytes, at offsets 5 and 6 from the start, are turned into one
                // version string by the helper.
                bootLoaderVer = ByteArrayUtil.Get2ByteVersionString(data, 
                                    BOOT_LOADER_VER_MAJOR_OFFSET + offset);
                
                // The CRC word is formatted as four uppercase hex digits with leading zeros, so
                // 0x00AF becomes "00AF" and 0x1A2B becomes "1A2B".
                bootLoaderCrc = ByteArrayUtil.Get2ByteInt(data, 
                                BOOT_LOADER_CRC_OFFSET + offset).ToString("X4");

                appVer = ByteArrayUtil.Get2ByteVersionString(data, 
                                    APP_VER_MAJOR_OFFSET + offset);

                // The application CRC uses the same four-digit format, read from offsets 11 and
                // 12.
                appCrc = ByteArrayUtil.Get2ByteInt(data, 
                            APP_CRC_OFFSET + offset).ToString("X4");

                // Each chip has one version byte, turned into a string by the one-byte helper.
                // Chips 0 to 4 sit at offsets 13 to 17.
                chip0Ver = ByteArrayUtil.Get1ByteVersionString(data, 
                                            CHIP0_VER_OFFSET + offset);

                chip1Ver = ByteArrayUtil.Get1ByteVersionString(data, 
                                            CHIP1_VER_OFFSET + offset);

                chip2Ver = ByteArrayUtil.Get1ByteVersionString(data, 
                                            CHIP2_VER_OFFSET + offset);

                chip3Ver = ByteArrayUtil.Get1ByteVersionString(data, 
                                            CHIP3_VER_OFFSET + offset);

                chip4Ver = ByteArrayUtil.Get1ByteVersionString(data, 
                                            CHIP4_VER_OFFSET + offset);
            }

            else
            {
                // Any command other than a status reply throws before a field is assigned, so
                // every string keeps its earlier value.
                throw new Exception("App msg cmd id is not valid");
            }
        }
        #endregion

        #region Properties

        /// <summary>
        /// This is the BootLoaderVer accessor
        /// </summary>
        public string BootLoaderVer
        {
            // Read-only: these strings change only when another reply is deserialized.
            get 
            { 
                return this.bootLoaderVer; 
            }
        }

        /// <summary>
        /// This is the BootLoaderCrc accessor
        /// </summary>
        public string BootLoaderCrc
        {
            get 
            { 
                return this.bootLoaderCrc; 
            }
        }

        /// <summary>
        /// This is the AppVer accessor
        /// </summary>
        public string AppVer
        {
            get 
            { 
                return this.appVer; 
            }
        }

        /// <summary>
        /// This is the AppCrc accessor
        /// </summary>
        public string AppCrc
        {
            get 
            { 
                return this.appCrc; 
            }
        }

        /// <summary>
        /// This is the Chip0Ver accessor
        /// </summary>
        public string Chip0Ver
        {
            get 
            { 
                return this.chip0Ver; 
            }
        }

        /// <summary>
        /// This is the Chip1Ver accessor
        /// </summary>
        public string Chip1Ver
        {
            get 
            { 
                return this.chip1Ver; 
            }
        }

        /// <summary>
        /// This is the Chip2Ver accessor
        /// </summary>
        public string Chip2Ver
        {
            get 
            { 
                return this.chip2Ver; 
            }
        }

        /// <summary>
        /// This is the Chip3Ver accessor
        /// </summary>
        public string Chip3Ver
        {
            get 
            { 
                return this.chip3Ver; 
            }
        }

        /// <summary>
        /// This is the Chip4Ver accessor
        /// </summary>
        public string Chip4Ver
        {
            get 
            { 
                return this.chip4Ver; 
            }
        }

        #endregion
    }
}
