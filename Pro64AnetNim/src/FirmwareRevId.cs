/*
 * Indexes the application and boot firmware revision and checksum values and the revisions of five
 * ANET chips; MAX_FIRMWARE_REV_ID gives their count.
 */
namespace Pro64AnetNim {
    // These repesent the versions of firmware information we know about and can extract
    public enum FirmwareRevId : int
    {
        APP_FIRMWARE_REV = 0,
        APP_FIRMWARE_CRC = 1,
        BOOT_FIRMWARE_REV = 2,
        BOOT_FIRMWARE_CRC = 3,
        ANET_CHIP_0_REV = 4,
        ANET_CHIP_1_REV = 5,
        ANET_CHIP_2_REV = 6,
        ANET_CHIP_3_REV = 7,
        ANET_CHIP_4_REV = 8,
        MAX_FIRMWARE_REV_ID = 9
    }
}
