/*
 * Decodes the device information status reply of the code update protocol into readable firmware
 * fields. These are the device type, bootloader and application versions with their CRCs as four
 * hex digits, the application device id, five chip versions, and one status byte of health flags.
 * The status properties test fixed bits of that byte. DeSerialize reads the byte first because
 * IsAppGood decides whether the application version and CRC are taken from the reply. Fields that
 * are not read keep the VERSION_NOT_RUNNING text from the string table, and Serialize adds no
 * fields of its own.
 */
using System.Diagnostics;
using Pro64ANetUtil;

namespace Pro64ANetCom.CodeUpdateMsg
{
	public class DeviceInfoStatusCodeUpdateMsg : CodeUpdateMsgBase
	{
		private const int OVERALL_STATUS_BIT = 0;
		private const int APP_IMAGE_ERROR_BIT = 1;
		private const int CHIP0_IMAGE_ERROR_BIT = 2;
		private const int CHIP1_IMAGE_ERROR_BIT = 3;
		private const int CHIP2_IMAGE_ERROR_BIT = 4;
		private const int CHIP3_IMAGE_ERROR_BIT = 5;
		private const int CHIP4_IMAGE_ERROR_BIT = 6;

        private DeviceTypeId deviceType;
        private ushort appDeviceId;
		private byte appCRCStatus;

		/// <summary>
		/// Every version and CRC starts as the not-running text; appVer and appCrc keep it whenever
		/// the reply marks the application image bad.
		/// </summary>
		private string bootLoaderVer = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string bootLoaderCrc = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string appVer = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string appCrc = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string chip0Ver = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string chip1Ver = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string chip2Ver = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string chip3Ver = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);
		private string chip4Ver = StringTable.GetString(StringId.STRING_VERSION_NOT_RUNNING);

		public DeviceInfoStatusCodeUpdateMsg()
			: base(CodeUpdateMsgId.DEVICE_INFO_STATUS)
		{
			// The reply is 18 bytes, which covers the highest offset read, 17.
			SerialMsgLength = 18;
		}

		#region Accessors
        public string BootLoaderVer
        {
            get { return bootLoaderVer; }
        }

        public string BootLoaderCrc
        {
            get { return bootLoaderCrc; }
        }

        public string AppVer
        {
            get { return appVer; }
        }

        public string AppCrc
        {
            get { return appCrc; }
        }

        public string Chip0Ver
        {
            get { return chip0Ver; }
        }

        public string Chip1Ver
        {
            get { return chip1Ver; }
        }

        public string Chip2Ver
        {
            get { return chip2Ver; }
        }

        public string Chip3Ver
        {
            get { return chip3Ver; }
        }

        public string Chip4Ver
        {
            get { return chip4Ver; }
        }

		public DeviceTypeId DeviceType
		{
			get { return deviceType; }
		}

        public ushort AppDeviceId
        {
            get { return appDeviceId; }
        }

		public byte AppCRCStatus
		{
			get { return appCRCStatus; }
		}

		public bool CanDeviceRun
		{
			// This is true only when the status is exactly 0x01, meaning bit 0 set and every error
			// bit and bit 7 clear; for 0x05 it is false.
			get { return (appCRCStatus == 0x01); }
		}

		public bool IsAppGood
		{
			// Requires bit 1 clear and the byte nonzero: 0x05 gives true, 0x02 gives false, and
			// 0x00 gives false even though every chip property reports good.
			get { return((appCRCStatus & 0x02) == 0)&&(appCRCStatus!=0); }
		}

		public bool IsChip0Good
		{
			// Chip flags use bits 2 to 6 (masks 0x04 to 0x40), the same positions as the
			// CHIPn_IMAGE_ERROR_BIT constants; a set bit makes that chip's property false.
			get { return ((appCRCStatus & 0x04) == 0); }
		}

		public bool IsChip1Good
		{
			get { return ((appCRCStatus & 0x08) == 0); }
		}

		public bool IsChip2Good
		{
			get { return ((appCRCStatus & 0x10) == 0); }
		}

		public bool IsChip3Good
		{
			get { return ((appCRCStatus & 0x20) == 0); }
		}

		public bool IsChip4Good
		{
			get { return ((appCRCStatus & 0x40) == 0); }
		}

		#endregion

		public override void Process(CodeUpdateMsgProcessor processor)
		{
			processor.ProcessDeviceInfoStatusCodeUpdateMsg(this);
		}

		public override void Serialize(byte[] buffer, int offset)
		{
			base.Serialize(buffer, offset);
		}

		public override void DeSerialize(byte[] data, int length, int offset)
		{
			base.DeSerialize(data, length, offset);
			// This read must come before the IsAppGood check below, which reads this field.
			appCRCStatus = ByteArrayUtil.Get1ByteInt(data, 12 + offset);
		    deviceType = (DeviceTypeId)ByteArrayUtil.Get1ByteInt(data, 1 + offset);
		    // Offsets 10 and 11 are read with the swapped two-byte helper, unlike the version and
		    // CRC fields.
		    appDeviceId = ByteArrayUtil.GetSwapped2ByteInt(data, 10 + offset);

			bootLoaderVer = ByteArrayUtil.Get2ByteVersionString(data, 2 + offset);
			Debug.WriteLine(bootLoaderVer);
			// The CRC is kept as text, four uppercase hex digits, so 0x1A2B becomes 1A2B.
			bootLoaderCrc = ByteArrayUtil.Get2ByteInt(data, 4 + offset).ToString("X4");
			Debug.WriteLine(bootLoaderCrc);
			if (IsAppGood)
			{
				appVer = ByteArrayUtil.Get2ByteVersionString(data, 6 + offset);
				Debug.WriteLine(appVer);
				appCrc = ByteArrayUtil.Get2ByteInt(data, 8 + offset).ToString("X4");
				Debug.WriteLine(appCrc);
			}
			// Each chip version is a single byte at offsets 13 to 17, read whatever the status
			// bits say.
			chip0Ver = ByteArrayUtil.Get1ByteVersionString(data, 13 + offset);
			Debug.WriteLine(chip0Ver);
			chip1Ver = ByteArrayUtil.Get1ByteVersionString(data, 14 + offset);
			Debug.WriteLine(chip1Ver);
			chip2Ver = ByteArrayUtil.Get1ByteVersionString(data, 15 + offset);
			Debug.WriteLine(chip2Ver);
			chip3Ver = ByteArrayUtil.Get1ByteVersionString(data, 16 + offset);
			Debug.WriteLine(chip3Ver);
			chip4Ver = ByteArrayUtil.Get1ByteVersionString(data, 17 + offset);
			Debug.WriteLine(chip4Ver);
		}
	}
}
