/*
 * VDC port status codes, plus the numbering of 16 serial slots: slots 0 to 13 are user selectable
 * and the last two are reserved physical slots.
 */
namespace Pro64ANetUtil
{
    public enum VdcPortStatusType : byte
    {
        VDC_STATUS_INACTIVE = 0,
        VDC_STATUS_ACTIVE,
        VDC_STATUS_ACTIVE_WITH_MATE,
        VDC_STATUS_ERROR,

        UNDEFINED_VDC_STATUS = byte.MaxValue
    }

    public static class SerialSlotDataConst
    {
        public const byte MAX_SERIAL_SLOTS = 16;

        /// <summary>
        /// Indices 0 to 13; the reserved slots take the next two indices, 14 and 15, which fill
        /// MAX_SERIAL_SLOTS.
        /// </summary>
        public const byte MAX_USER_SELECTABLE_SERIAL_SLOTS = 14;

        // physical slot 14: used to configure simulator or secondary MCU gateway port
        public const byte SERIAL_SLOT_TO_BOOTLOADER = MAX_USER_SELECTABLE_SERIAL_SLOTS;

        // physical slot 15: used to configure pc connection if no primary MCU device present
        public const byte SERIAL_SLOT_FROM_BOOTLOADER = (MAX_USER_SELECTABLE_SERIAL_SLOTS + 1);

        /// <summary>
        /// 255 lies outside the slot range 0 to 15.
        /// </summary>
        public const byte INVALID_SERIAL_SLOT = byte.MaxValue;
    }
}
