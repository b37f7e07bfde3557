/*
 * Reads and packs flags stored LSB first, eight to a byte, so flag i lives in byte i/8 at bit
 * position i%8.
 */
using System.Collections.Generic;

namespace Pro64ANetUtil
{
    public static class BitArrayUtil
    {
        public static bool GetFlag(byte[] bitArray, int index)
        {
            bool returnVal = false;
            // Any exception, for example from an index past the end of the array, is swallowed and
            // reported as false.
            try
            {
                int byteIndex = index / 8; // offset base 0
                int bitIndex = index & 7;
                returnVal = ((bitArray[byteIndex] & (1 << bitIndex)) == 0) ? false : true;
            }
            catch { }

            return returnVal;
        }

        public static byte[] GetBitArray(List<bool> flags)
        {
            byte[] bitArray = null;
            try
            {
                // Rounds up to whole bytes: 9 flags give 8/8+1 = 2 bytes, and an empty list gives
                // -1/8+1 = 1 byte because integer division truncates toward zero.
                bitArray = new byte[(flags.Count - 1) / 8 + 1];
                for (int i = 0; i < flags.Count; i++)
                { // may need to pad to fit shift alignment with maxlen = max BT pkt/ snd val
                    bitArray[i / 8] |= (byte)(flags[i] == false ? 0 : 1 << (i % 8));
                }
            }
            catch { }

            return bitArray;
        }
    }
}
