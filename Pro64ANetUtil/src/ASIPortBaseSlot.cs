/*
 * Maps an ASI port's base slot to a byte code, and the code is not the slot number:
 * ASI_PORT_BASE_SLOT_16 is 2 and ASI_PORT_BASE_SLOT_48 is 4. Codes 5 to 14 are unused, and INVALID
 * is 15.
 */
namespace Pro64ANetUtil
{
    public enum AsiPortBaseSlot : byte
    {
        ASI_PORT_BASE_SLOT_MATRIX = 0,
        ASI_PORT_BASE_SLOT_0,
        ASI_PORT_BASE_SLOT_16,
        ASI_PORT_BASE_SLOT_32,
        ASI_PORT_BASE_SLOT_48,

        ASI_PORT_BASE_SLOT_UNUSED_1,
        ASI_PORT_BASE_SLOT_UNUSED_2,
        ASI_PORT_BASE_SLOT_UNUSED_3,
        ASI_PORT_BASE_SLOT_UNUSED_4,
        ASI_PORT_BASE_SLOT_UNUSED_5,
        ASI_PORT_BASE_SLOT_UNUSED_6,
        ASI_PORT_BASE_SLOT_UNUSED_7,
        ASI_PORT_BASE_SLOT_UNUSED_8,
        ASI_PORT_BASE_SLOT_UNUSED_9,
        ASI_PORT_BASE_SLOT_UNUSED_A,

        ASI_PORT_BASE_SLOT_INVALID
    }
}
