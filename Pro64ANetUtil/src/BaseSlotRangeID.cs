/*
 * Encodes a slot mode and page in one byte. Mode 0 is value 1, mode 1 pages 0-3 are values 2-5,
 * and mode 2 pages 0-7 are values 6-13. Example: mode 1 page 2 is 2 + 2 = 4, which is
 * BASE_SLOT_RANGE_33_48. MAX_BASE_SLOT_RANGE is 14.
 */
namespace Pro64ANetUtil
{
    public enum BaseSlotRangeId : byte
    {
        BASE_SLOT_MATRIX_MODE = 0,
        BASE_SLOT_RANGE_01_64, // Mode = 0; Page = 0
        BASE_SLOT_RANGE_01_16, // Mode = 1; Page = 0
        BASE_SLOT_RANGE_17_32, // Mode = 1; Page = 1
        BASE_SLOT_RANGE_33_48, // Mode = 1; Page = 2
        BASE_SLOT_RANGE_49_64, // Mode = 1; Page = 3
        BASE_SLOT_RANGE_01_08, // Mode = 2; Page = 0
        BASE_SLOT_RANGE_09_16, // Mode = 2; Page = 1
        BASE_SLOT_RANGE_17_24, // Mode = 2; Page = 2
        BASE_SLOT_RANGE_25_32, // Mode = 2; Page = 3
        BASE_SLOT_RANGE_33_40, // Mode = 2; Page = 4
        BASE_SLOT_RANGE_41_48, // Mode = 2; Page = 5
        BASE_SLOT_RANGE_49_56, // Mode = 2; Page = 6
        BASE_SLOT_RANGE_57_64, // Mode = 2; Page = 7

        MAX_BASE_SLOT_RANGE,

        BASE_SLOT_RANGE_INVALID = 0xFF
    }
}
