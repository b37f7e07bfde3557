/*
 * Defines channel and slot limits, byte sentinels, and output gain and attenuation ranges. Gain
 * runs from -96 to 33 dB, while attenuation runs downward from 0 to -127 dB. Both undefined values
 * are -128, SByte.MinValue, just outside these ranges. Several byte sentinels share 0xFE or 0xFF,
 * so their meaning depends on which field holds them. Four 16-channel banks make up the 64
 * channels.
 */
using System;

namespace Pro64ANetUtil
{

    public static class AudioDataConst
    {

        public const Byte MAX_AUDIO_CHANS = 64; // Includes voice chans, operational exceeds App interface.

        public const Byte MAX_AUDIO_SLOTS = 64; // Includes voice chans, operational exceeds App interface.

        public const Byte RCI_MONITOR_OUTPUT_SLOT_NO_CHANGE = 0xfe;

        public const Byte RCI_MONITOR_OUTPUT_SLOT_MUTE = 0xff;

        public const Byte BASE_SLOT_MATRIX_MODE = 0xfe;

        public const Byte INVALID_AUDIO_CHAN = 0xff;

        public const Byte INVALID_AUDIO_SLOT = 0xff;

        public const Byte OUTPUT_GAIN_NO_CHANGE = 0xFF;

        public const Byte UNDEFINED_OUTPUT_LEVEL = 0xff;

        public const Byte UNDEFINED_OUTPUT_ATTENUATION = 0xff;

        public const SByte MIN_OUTPUT_GAIN_dB = -96;

        public const SByte MAX_OUTPUT_GAIN_dB = 33;

        public const SByte MIC_LEVEL_OUTPUT_GAIN_dB = -17;

        public const SByte UNDEFINED_OUTPUT_GAIN_db = -128;

        public const SByte MIN_OUTPUT_ATTENUATION_dB = 0;

        public const SByte MAX_OUTPUT_ATTENUATION_dB = -127;

        public const SByte UNDEFINED_ATTENUATION_db = -128;

        public const byte ASI_CHANNEL_BANK_SIZE = 16;
    }
}
