/*
 * Fixed-size bit array stored LSB first in a byte array, offering per-bit access, whole-array
 * copies, bitwise combination and comparison. Count is the logical number of bits, while storage
 * is rounded up to whole bytes. SetAll, IsAnySet and the copy methods work on whole bytes, so they
 * also touch padding bits past Count. And, Or, Not, Xor, Equals and ToString work bit by bit and
 * stop at Count.
 */
using System;

namespace Pro64ANetUtil
{
    public class CustomBitArray
    {
        #region Fields

        /// <summary>
        /// Bit i is kept in byte i/8 at bit position i%8.
        /// </summary>
        private Byte[] _bitArray;
        /// <summary>
        /// Logical bit count; it is less than _bitArray.Length * 8 when the requested length is not
        /// a multiple of 8.
        /// </summary>
        private int _count;

        #endregion
        #region Constructors

        /// <summary>
        /// Constructs a bit array holding the specified number of bits, all cleared.
        /// </summary>
        /// <param name="length">Number of bits.</param>
        public CustomBitArray(int length)
        {
            _count = length;
            // Rounds up to whole bytes: length 10 gives 9/8+1 = 2 bytes, which hold 16 bits, so
            // the top six bits are padding.
            _bitArray = new Byte[(length - 1) / 8 + 1];
        }

        /// <summary>
        /// Constructs a bit array from a copy of the given bytes.
        /// </summary>
        /// <param name="flags">Bytes holding the bits, ordered from LSB to MSB.</param>
        public CustomBitArray(Byte[] flags)
        {
            _bitArray = (Byte[])flags.Clone();
            // Every byte of the copy counts as eight bits, so Count is always a multiple of 8 with
            // this constructor.
            _count = flags.Length * 8;
        }

        #endregion
        #region Properties

        /// <summary>
        /// Gets the number of bits in the bit array.
        /// </summary>
        public int Count
        {
            get { return _count; }
        }
      
        /// <summary>
        /// Gets or sets the bit at the specified index.
        /// </summary>
        public bool this[int i]
        {
            get
            {
                return Get(i);
            }

            set
            {
                Set(i, value);
            }
        }
        #endregion
        #region Bit Access Methods
        /// <summary>
        /// Gets the bit at the specified bit index.
        /// </summary>
        /// <param name="index">Bit index.</param>
        /// <returns>true if bit is set, otherwise false.</returns>
        public bool Get(int index)
        {
            // Only the storage bounds limit the index: index 11 reads byte 1 with mask 1 << 3 =
            // 0x08, and an index inside the padding of the last byte is accepted.
            Byte b = _bitArray[index / 8];
            bool retVal = (((1 << (index % 8)) & b) != 0);
            return retVal;
        }

        /// <summary>
        /// Sets the bit value at the specified bit index.
        /// </summary>
        /// <param name="index">Bit index.</param>
        /// <param name="value">Bit value.</param>
        public void Set(int index, bool value)
        {
            // The byte is read, changed and written back so the other seven bits keep their
            // values; clearing index 11 ANDs byte 1 with ~0x08, which is 0xF7.
            Byte b = _bitArray[index / 8];

            if (value)
            {
                b |= (Byte)((1 << (index % 8)));
            }
            else
            {
                b &= (Byte)(~(1 << (index % 8)));
            }

            _bitArray[index / 8] = b;
        }

        /// <summary>
        /// Sets all bits to the specified state.
        /// </summary>
        /// <param name="value">State to set all bits to.</param>
        public void SetAll(bool value)
        {
            for (int i = 0; i < _bitArray.Length; i++)
            {
                // Works on whole bytes, so setting true also sets the padding bits past Count, and
                // IsAnySet and CopyToBitArray then see them.
                _bitArray[i] = value ? (Byte)255 : (Byte)0;
            }
        }

        #endregion
        #region Public Methods

        /// <summary>
        /// Copies a byte array to the _bitArray member.
        /// 
        /// Assumes the byte array bits are arranged from LSB to MSB just
        /// like our internal _bitArray member.
        /// </summary>
        /// <param name="srcArray">Source byte array.</param>
        /// <param name="offset">Offset in the source array
        /// where we should start collecting the bits.</param>
        /// <param name="byteCount">Number of bytes to transfer.</param>
        public void CopyFromBitArray(Byte[] srcArray, int offset, int byteCount)
        {
            // Copies byteCount bytes starting at srcArray[offset] into the start of storage; if
            // either array is too short an IndexOutOfRangeException is thrown, and the bytes
            // copied before it stay in place.
            for (int i = 0; i < byteCount; i++)
            {
                _bitArray[i] = srcArray[i + offset];
            }
        }

        /// <summary>
        /// Copies _bitArray to the destination byte array.
        /// 
        /// Assumes the byte array bits are arranged from LSB to MSB just
        /// like our internal _bitArray member.
        /// </summary>
        /// <param name="destArray">Destination array.</param>
        /// <param name="offset">Offset into the destination array.</param>
        public void CopyToBitArray(Byte[] destArray, int offset)
        {
            // Copy the bytes to the destination array where each byte
            // in the bit array is a bit field word to be sent over
			// the packet.
            for (int i = 0; i < _bitArray.Length; i++)
            {
                // Always writes the whole storage, so destArray needs room for offset plus the
                // storage length in bytes.
                destArray[i + offset] = _bitArray[i];
            }
        }

        /// <summary>
        /// Bitwise AND the provided bitmask to the current bitmask.
        /// </summary>
        /// <param name="value">BitMask used to AND current bitMask.</param>
        public void And(CustomBitArray value)
        {
            // Walks this array's Count through the indexer, so value must have storage for at
            // least that many bits or its indexer throws; Or and Xor follow the same rule.
            for (int i = 0; i < Count; i++)
            {
                this[i] &= value[i];
            }
        }

        /// <summary>
        /// Bitwise OR the provided bitmask to the current bitmask.
        /// </summary>
        /// <param name="value">BitMask used to OR current bitMask.</param>
        public void Or(CustomBitArray value)
        {
            for (int i = 0; i < Count; i++)
            {
                this[i] |= value[i];
            }
        }

        /// <summary>
		/// Bit-wise invert the bit array.
        /// </summary>
        public void Not()
        {
            // Only bits below Count are flipped; padding bits in the last byte keep their values.
            for (int i = 0; i < Count; i++)
            {
                this[i] = !this[i];
            }
        }

        /// <summary>
		/// Bit-wise exclusive OR the provided bitmask to the current bitmask.
        /// </summary>
        /// <param name="value">BitMask used to XOR current bitMask.</param>
        public void Xor(CustomBitArray value)
        {
            for (int i = 0; i < Count; i++)
            {
                this[i] ^= value[i];
            }
        }

        /// <summary>
        /// Check if any bits are set in the bit array
        /// </summary>
        /// <returns>
        /// false - no bits are set in the bit array
        /// true - at least one of the bits is set in the bit array
        /// </returns>
        public bool IsAnySet()
        {
            for (int i = 0; i < _bitArray.Length; i++)
            {
                // Checks whole bytes, so a padding bit beyond Count also counts as set.
                if (_bitArray[i] != 0)
                {
                    return true;
                }
            }
            return false;
        }

		/// <summary>
        /// Compares two CustomBitArray for equality.
        /// </summary>
        /// <param name="obj">CustomBitArray object to compare against.</param>
        /// <returns>true if bitmasks are identical; otherwise false.</returns>
        public override bool Equals(object obj)
        {
            // object.Equals is reference equality, so the same instance matches at once; any other
            // CustomBitArray is compared bit by bit, and only when the Counts match.
            bool retVal = base.Equals(obj);

            if (!retVal)
            {
                if (obj is CustomBitArray)
                {
                    CustomBitArray par = (CustomBitArray)obj;
                    if (Count == par.Count)
                    {
                        retVal = true;
                        for (int i = 0; i < Count; i++)
                        {
                            if (this[i] != par[i])
                            {
                                retVal = false;
                                // Moving i to Count ends the loop at the first bit that differs.
                                i = Count;
                            }
                        }
                    }
                }
            }

            return retVal;
        }

		/// <summary>
		/// Returns the hash code for the local bit array.
		/// </summary>
		public override int GetHashCode()
		{
			unchecked
			{
				int hash = Count;
				for (int i = 0; i < Count; i++)
				{
					hash = hash * 31 + (this[i] ? 1 : 0);
				}
				return hash;
			}
		}

        /// <summary>
        /// Converts the current bit array to a string.
        /// </summary>
        /// <returns>The bit array in binary string format (i.e. 001110010...). Each character
        /// is a bit. Ordered from LSB to MSB.</returns>
        public override string ToString()
        {
            string retVal = "";

            // Character i of the result is bit i, so a 4-bit array with bits 0 and 2 set gives
            // "1010".
            for (int i = 0; i < Count; i++)
            {
                if (this[i] == true)
                {
                    retVal += "1";
                }
                else
                {
                    retVal += "0";
                }
            }

            return retVal;
        }
        #endregion
    }
}
