/*
 * Reads and writes fixed-width integers, nibbles and bit flags at given offsets in protocol byte
 * buffers. It also formats version fields, converts between ASCII bytes and .NET strings, parses
 * ASCII hex, and appends or checks a two-byte additive checksum. The plain get and set methods are
 * little-endian, low byte first; the Swapped getters read big-endian. Most accessors wrap the
 * array access in a catch-all, so a bad index does not throw: getters return a fixed fallback (0,
 * false, 0xcd or ""), and setters return silently. The two version formatters read the array
 * outside any try, so they do throw on a bad index.
 */
using System;
using System.Text;

namespace Pro64ANetUtil
{
    /// <summary>
    /// Provides various static methods for operating on byte arrays.
    /// </summary>
    public static class ByteArrayUtil
    {

        #region Implementation

        /// <summary>
        /// Flag bits are counted from bit 0 of array[baseIndex], least significant bit first, eight
        /// per byte. Example: flagOffset 10 reads array[baseIndex + 1] with mask 1 &lt;&lt; 2 =
        /// 0x04.
        /// </summary>
        public static bool GetFlag(byte[] array, Int32 baseIndex, Int32 flagOffset)
        {
            bool flag = false;

            try
            {
                Byte element = array[baseIndex + (flagOffset / 8)];
                Byte mask = (Byte)(1 << (flagOffset % 8));

                Byte maskedValue = (Byte)(element & mask);

                if (maskedValue != 0)
                {
                    flag = true;
                } 
            }
            catch
            {}

            return (flag);
        }

        public static Byte GetUpper4BitInt(Byte[] array, Int32 index)
        {
            // 0xcd is returned when the index is out of range. A successful read can never produce
            // it, since a byte shifted right by 4 is at most 0x0F.
            Byte val = 0xcd;
            try
            {
                // Excess bits are removed when the Byte is assigned to "val."
                val = (Byte)(array[index] >> 4);
            }
            catch
            { }

            return (val);
        }

        /// <summary>
        /// Replaces the high nibble and keeps the low one. Example: array[index] = 0xAB with value
        /// 0x15 masks the value to 0x05, shifts it to 0x50, adds 0x0B, and stores 0x5B.
        /// </summary>
        public static void SetUpper4BitInt(Byte[] array, Int32 index, Byte value)
        {
            try
            {
                Byte maskedValue = (Byte) (value & 0x0F);

                // This will remove any bits that were too high
                maskedValue <<= 4;

                maskedValue = (Byte)(maskedValue + (array[index] & 0x0F));

                array[index] = maskedValue;
            }
            catch {}
        }

        public static Byte GetLower4BitInt(Byte[] array, Int32 index)
        {
            // As in GetUpper4BitInt, the 0xcd fallback lies above the 0x0F that a real nibble can
            // reach.
            Byte val = 0xcd;
            try
            {
                // Excess bits are removed when the Byte is assigned to "val."
                val = (Byte)(array[index] & 0x0F);

            }
            catch
            { }

            return (val);
        }

        /// <summary>
        /// Keeps the high nibble and replaces the low one. Example: 0xAB with value 0x03 gives 0xA0
        /// + 0x03 = 0xA3; any bits of value above 0x0F are dropped.
        /// </summary>
        public static void SetLower4BitInt(Byte[] array, Int32 index, Byte value)
        {
            try
            {
                Byte maskedValue = (Byte)(array[index] & 0xF0);

                maskedValue = (Byte)(maskedValue + (value & 0x0F));
                
                array[index] = maskedValue;
            }
            catch { }
        }

        /// <summary>
        /// The major version is in the high nibble and the minor version in the low nibble; the
        /// minor is printed as two digits. Example: 0x53 gives "5.03" and 0x1A gives "1.10". A byte
        /// of 0x00 or 0xFF gives the STRING_FIRMWARE_REV_INVALID text. The index must be valid,
        /// because array[index] is read here outside any try.
        /// </summary>
        public static string Get1ByteVersionString(Byte[] array, Int32 index)
        {
            string version;

            if ((array[index] == 0) || (array[index] == 0xff))
            {
                version = StringTable.GetString(StringId.STRING_FIRMWARE_REV_INVALID);
            }
            else
            {
                Byte verDigit = GetUpper4BitInt(array, index);

                version = verDigit.ToString();
                version += ".";
                version += GetLower4BitInt(array, index).ToString("D2"); // Decimal, 2 digits
            }

            return (version);
        }

        public static Byte Get1ByteInt(Byte[] array, Int32 index)
        {
            Byte val = 0xcd;
            try
            {
                // Excess bits are removed when the Byte is assigned to "val."
                val = array[index];
            }
            catch
            {}

            return (val);
        }

        public static void Set1ByteInt(Byte[] array, Int32 index, Byte value)
        {
            try
            {
                array[index] = value;
            }
            catch { }
        }

        /// <summary>
        /// Little-endian. Example: bytes {0x34, 0x12} give 0x1234.
        /// </summary>
        public static UInt16 Get2ByteInt(Byte[] array, Int32 index)
        {
            UInt16 val = 0;
            try
            {
                val = (UInt16)array[index];
                val += (UInt16)(array[index + 1] << 8);
            }
            catch
            {}

            return (val);
        }

        public static string Get2ByteVersionString(Byte[] array, Int32 index)
        {
            string version;

            // The field is accepted only when the major byte is below 100 and the minor byte is 1
            // to 99, so each part prints in at most two digits. Example: {5, 10} gives "5.10" and
            // {5, 6} gives "5.06", while {3, 0} and {120, 1} give the STRING_FIRMWARE_REV_INVALID
            // text. Both indexes are read outside any try and must be valid.
            if ((array[index] < 100) && (array[index + 1] > 0) && (array[index + 1] < 100))
            {
                Byte verDigit = Get1ByteInt(array, index);

                version = verDigit.ToString();
                version += ".";
                version += Get1ByteInt(array, index + 1).ToString("D2"); // Decimal, 2 digits
            }
            else
            {
                version = StringTable.GetString(StringId.STRING_FIRMWARE_REV_INVALID);
            }

            return (version);
        }

        /// <summary>
        /// Big-endian counterpart of Get2ByteInt. Example: {0x12, 0x34} gives 0x1234.
        /// </summary>
        public static UInt16 GetSwapped2ByteInt(Byte[] array, Int32 index)
        {
            UInt16 val = 0;
            try
            {
                val = (UInt16) (array[index] << 8);
                val += array[index + 1];
            }
            catch
            {}

            return (val);
        }

        /// <summary>
        /// Writes the low byte first, so Get2ByteInt reads the value back unchanged.
        /// </summary>
        public static void Set2ByteInt(Byte[] array, Int32 index, UInt16 value)
        {
            try
            {
                array[index] = (Byte)(value & 0xFF);
                array[index + 1] = (Byte)(value >> 8);
            }
            catch { }
        }

        /// <summary>
        /// Example: {0x78, 0x56, 0x34, 0x12} gives 0x12345678. Each byte is widened to UInt32
        /// before shifting, so a top byte of 0x80 or more never passes through a negative int.
        /// </summary>
        public static UInt32 Get4ByteInt(Byte[] array, Int32 index)
        {
            UInt32 val = 0;
            try
            {
                val += array[index];
                val += ((UInt32)array[index + 1]) << 8;
                val += ((UInt32)array[index + 2]) << 16;
                val += ((UInt32)array[index + 3]) << 24;
            }
            catch
            { }

            return (val);
        }

        /// <summary>
        /// Big-endian. Example: {0x12, 0x34, 0x56, 0x78} gives 0x12345678.
        /// </summary>
        public static UInt32 GetSwapped4ByteInt(Byte[] array, Int32 index)
        {
            UInt32 val = 0;
            try
            {
                val += ((UInt32)array[index]) << 24;
                val += ((UInt32)array[index + 1]) << 16;
                val += ((UInt32)array[index + 2]) << 8;
                val += array[index + 3];
            }
            catch
            { }

            return (val);
        }

        public static void Set4ByteInt(Byte[] array, Int32 index, UInt32 value)
        {
            try
            {
                array[index] = (Byte)(value & 0xFF);
                array[index + 1] = (Byte)(value >> 8);
                array[index + 2] = (Byte)(value >> 16);
                array[index + 3] = (Byte)(value >> 24);
            }
            catch { }
        }

        /// <summary>
        /// Widening to UInt64 before shifting is required. Shifting an int by 32 or more uses only
        /// the low five bits of the shift count, so byte 4 would land back on bit 0.
        /// </summary>
        public static UInt64 Get8ByteInt(Byte[] array, Int32 index)
        {
            UInt64 val = 0;
            try
            {
                val  = array[index];
                val += ((UInt64)array[index + 1]) << 8;
                val += ((UInt64)array[index + 2]) << 16;
                val += ((UInt64)array[index + 3]) << 24;
                val += ((UInt64)array[index + 4]) << 32;
                val += ((UInt64)array[index + 5]) << 40;
                val += ((UInt64)array[index + 6]) << 48;
                val += ((UInt64)array[index + 7]) << 56;
            }
            catch
            { }

            return (val);
        }

        public static UInt64 GetSwapped8ByteInt(Byte[] array, Int32 index)
        {
            UInt64 val = 0;
            try
            {
                val  = ((UInt64)array[index]) << 56;
                val += ((UInt64)array[index + 1]) << 48;
                val += ((UInt64)array[index + 2]) << 40;
                val += ((UInt64)array[index + 3]) << 32;
                val += ((UInt64)array[index + 4]) << 24;
                val += ((UInt64)array[index + 5]) << 16;
                val += ((UInt64)array[index + 6]) << 8;
                val += array[index + 7];
            }
            catch
            { }

            return (val);
        }

        /// <summary>
        /// Uses the same little-endian layout as Get8ByteInt, so a value written here reads back
        /// unchanged.
        /// </summary>
        public static void Set8ByteInt(Byte[] array, Int32 index, UInt64 value)
        {
            try
            {
                array[index] = (Byte)(value & 0xFF);
                array[index + 1] = (Byte)(value >> 8);
                array[index + 2] = (Byte)(value >> 16);
                array[index + 3] = (Byte)(value >> 24);
                array[index + 4] = (Byte)(value >> 32);
                array[index + 5] = (Byte)(value >> 40);
                array[index + 6] = (Byte)(value >> 48);
                array[index + 7] = (Byte)(value >> 56);
            }
            catch { }
        }

        /// <summary>
        /// asciiBytes must not be null, because its Length is read here, before the overload's
        /// catch.
        /// </summary>
        public static string ByteArrayToUnicode(Byte[] asciiBytes)
        {
            return (ByteArrayToUnicode(asciiBytes, 0, asciiBytes.Length));
        }

        /// <summary>
        /// Converts the ASCII bytes to UTF-16 bytes and then decodes those into a string. Any
        /// failure, such as an offset plus length past the end of the array, yields "" instead of
        /// null. Bytes above 0x7F are not ASCII and come out as the ASCII decoder's '?'
        /// replacement.
        /// </summary>
        public static string ByteArrayToUnicode(Byte[] asciiBytes, Int32 offset, Int32 length)
        {
            String unicodeStr = null;

            try
            {
                System.Text.Encoding unicode = System.Text.Encoding.Unicode;
                System.Text.Encoding ascii = System.Text.Encoding.ASCII;

                byte[] unicodeBytes =
                    System.Text.Encoding.Convert(ascii, unicode, asciiBytes, offset, length);

                // Generate a character array for conversion of data to a .Net string.
                char[] unicodeChars =
                    new char[unicode.GetCharCount(unicodeBytes, 0, unicodeBytes.Length)];

                // Convert byte data to character data.
                unicode.GetChars(unicodeBytes, 0, unicodeBytes.Length, unicodeChars, 0);

                // Convert character data to a .Net string
                unicodeStr = new String(unicodeChars);
            }
            catch { }

            if (unicodeStr == null)
            {
                unicodeStr = "";
            }

            return (unicodeStr);
        }

        /// <summary>
        /// A null input gives an empty array. Characters outside ASCII each become '?' (0x3F)
        /// through the ASCII encoder's default replacement.
        /// </summary>
        public static Byte[] UnicodeToByteArray(string unicodeString)
        {
            if (unicodeString != null)
            {
                System.Text.Encoding unicode = System.Text.Encoding.Unicode;
                System.Text.Encoding ascii = System.Text.Encoding.ASCII;

                byte[] unicodeBytes = unicode.GetBytes(unicodeString);

                return (System.Text.Encoding.Convert(unicode, ascii, unicodeBytes));
            }

            return (new byte[0]); // empty array
        }

        /// <summary>
        /// Uses the supplied string to initialize a float itemValue. The input
        /// is not precisely a float or double; the fractional part is read as
        /// hundredths.
        /// </summary>
        public static float UnicodeToFloat(String unicodeString)
        {
            // Parts that do not parse as integers count as 0. Example: "abc" gives 0 and "x.50"
            // gives 0.5.
            float currentValue = 0.0f;

            if ((unicodeString != null) && (unicodeString.Length > 0))
            {
                if (unicodeString.Contains("."))
                {
                    char[] periodSeparator = { '.' };
                    String[] fractionalParts = unicodeString.Split(periodSeparator);

                    if (fractionalParts.Length > 1)
                    {
                        int fraction = 0;

                        int.TryParse(fractionalParts[1], out fraction);

                        currentValue = fraction;
                        // The fraction is always read as hundredths, whatever its digit count.
                        // Example: "5.10" gives 5.1, "5.1" gives 5.01, and "5.123" gives 6.23.
                        // With several dots only the first two parts count, so "1.2.3" gives 1.02.
                        currentValue = fraction / 100.0f;
                    }

                    int intVal = 0;
                    int.TryParse(fractionalParts[0], out intVal);
                    if (fractionalParts[0].TrimStart().StartsWith("-"))
                    {
                        currentValue = -currentValue;
                    }
                    currentValue += intVal;
                }
                else
                {
                    int intVal = 0;
                    int.TryParse(unicodeString, out intVal);

                    currentValue = intVal;
                }

            }

            return (currentValue);
        }

        /// <summary>
        /// asciiHex must not be null, because its Length is read here, outside the overload's
        /// catch.
        /// </summary>
        public static Byte[] AsciiHexToByteArray(Byte[] asciiHex)
        {
            return (AsciiHexToByteArray(asciiHex, 0, asciiHex.Length));
        }

        public static Byte[] AsciiHexToByteArray(Byte[] asciiHex, Int32 offset, Int32 length)
        {
            Byte[] outByte;

            try
            {
                // Two characters make one byte, so an odd trailing character is ignored. Example:
                // "ABC" yields one byte.
                outByte = new byte[length / 2]; // ASCII to Hex, 2 chars per byte

                for (Int32 index = 0; index < outByte.Length; ++index)
                {
                    // The first character of each pair gives the high nibble. The codes '0'-'9'
                    // (0x30-0x39), 'a'-'f' and 'A'-'F' map to 0-15. Any other character leaves
                    // that nibble 0 instead of failing. Example: "1F" gives 0x10 + 0x0F = 0x1F.
                    Byte hexValue = asciiHex[(index * 2) + offset];

                    if ((hexValue >= 0x30) && (hexValue <= 0x39))
                    {
                        outByte[index] = (Byte)((hexValue - 0x30) << 4);
                    }
                    else if ((hexValue >= 0x61) && (hexValue <= 0x66))
                    {
                        outByte[index] = (Byte)((hexValue - 0x61 + 0x0a) << 4);
                    }
                    else if ((hexValue >= 0x41) && (hexValue <= 0x46))
                    {
                        outByte[index] = (Byte)((hexValue - 0x41 + 0x0A) << 4);
                    }

                    hexValue = asciiHex[(index * 2) + 1 + offset];

                    if ((hexValue >= 0x30) && (hexValue <= 0x39))
                    {
                        outByte[index] += (Byte)(hexValue - 0x30);
                    }
                    else if ((hexValue >= 0x61) && (hexValue <= 0x66))
                    {
                        outByte[index] += (Byte)(hexValue - 0x61 + 0x0a);
                    }
                    else if ((hexValue >= 0x41) && (hexValue <= 0x46))
                    {
                        outByte[index] += (Byte)(hexValue - 0x41 + 0x0A);
                    }
                }
            }
            catch 
            {
                // Any exception, for example reading past the end of asciiHex or a negative
                // length, makes the whole result null rather than a partial array.
                outByte = null;
            }

            return (outByte);
        }

        /// <summary>
        /// Returns a string with the specified maximum length.
        /// </summary>
        public static String Truncate(String str, int length)
        {
            String truncatedString = str;
            try
            {
                // A string shorter than length, or null, comes back as given. A negative length
                // makes Substring throw, and the catch then returns the original string.
                if ((str != null) && (str.Length >= length))
                {
                    truncatedString = str.Substring(0, length);
                }
            }
            catch {}

            return (truncatedString);
        }

        /// <summary>
        /// length is the packet length, including the two checksum bytes at its end. The checksum
        /// is the sum of the first length - 2 bytes, wrapping modulo 65536 in the default unchecked
        /// context, and is stored little-endian. Example: length 5 with data {0x01, 0x02, 0xFF}
        /// sums to 0x0102, which is stored as 0x02 in data[3] and 0x01 in data[4].
        /// </summary>
        public static void Append2ByteChecksum(byte[] data, int length)
        {
            UInt16 checksum = 0;
            for (int i = 0; i < (length - 2); ++i)
            {
                checksum += data[i];
            }

            ByteArrayUtil.Set2ByteInt(data, length - 2, checksum);
        }

        /// <summary>
        /// Recomputes the same sum and compares it with the stored value. It must be called with
        /// the same length as the matching Append2ByteChecksum call.
        /// </summary>
        public static bool Verify2ByteChecksum(byte[] data, int length)
        {
            UInt16 checksum = 0;
            UInt16 commChecksum = ByteArrayUtil.Get2ByteInt(data, length - 2);
            for (int i = 0; i < (length - 2); ++i)
            {
                checksum += data[i];
            }

            return (checksum == commChecksum);
        }

        #endregion
    }
}
