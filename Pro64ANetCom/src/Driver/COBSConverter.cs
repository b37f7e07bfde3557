/*
 * Frames data with Consistent Overhead Byte Stuffing, which removes zero bytes so that a lone zero
 * marks a frame boundary. The encoder joins two buffers into one frame with a zero at each end.
 * The decoder takes one complete frame at a time off a receive queue.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Pro64ANetCom.Driver
{
    static class COBSConverter
    {
        public static void COBSEncode(byte[] inBuff1, int inBuff1Length, byte[] inBuff2, int inBuff2Length, byte[] encodedData, out int encodedDataLen)
        {
            // encodedData must be at least this long, because every one of these bytes is zeroed
            // first. That zeroing also supplies the leading and trailing frame zeros.
            int maxOutLen = (inBuff1Length + inBuff2Length) + ((inBuff1Length + inBuff2Length) / 254) + (3); // +3 is just a big hedge to size the array (algorithim is complex way to calc this)
            
            Byte pos = 1;
            // Index 0 holds the leading zero and index 1 the first code byte, so data starts at 2.
            // pos counts the current block's bytes plus its code byte.
            int encodedDataIndex = 2;
            UInt16 decodeDataIndex = 0;
            int allDataLength = inBuff1Length + inBuff2Length;

            byte[] activeBuff = inBuff1;
            int activeBuffLength = inBuff1Length; // Start with 1, the active buff will be set to the secondary once we have finished processing the first

            for (int i = 0; i < maxOutLen; i++)
            {
                encodedData[i] = 0;
            }

            for (int i = 0; i < allDataLength; i++) // Step through the data once
            {
                if (i == activeBuffLength)  // We have processed the first buff, switch to the second
                {
                    activeBuff = inBuff2;
                    decodeDataIndex = 0;
                }

                if (activeBuff[decodeDataIndex] == (byte)0)
                {
                    // A zero ends the block: its length goes into the code slot pos bytes back,
                    // and the next slot is kept for the next code. For example, input 11 00 22
                    // encodes as 00 02 11 02 22 with encodedDataLen 6.
                    encodedData[encodedDataIndex - (int)pos] = pos;
                    ++encodedDataIndex;
                    pos = (byte)1;
                }
                else
                {
                    encodedData[encodedDataIndex] = activeBuff[decodeDataIndex];
                    ++encodedDataIndex;
                    ++pos;

                    // After 254 data bytes the block is closed with code 255 and a new code slot
                    // opens.
                    if (pos == 255)
                    {
                        encodedData[encodedDataIndex - (int)pos] = pos;
                        ++encodedDataIndex;
                        pos = (byte)1;
                    }
                }

                ++decodeDataIndex;
            }

            encodedData[encodedDataIndex - (int)pos] = pos;

            encodedDataLen = encodedDataIndex+1; // Add one for the zero that will follow the encoded bytes
        }

        public static void COBSDecode(Queue<byte> encodedData, byte[] decodedData, out int decodedDataLen)
        {
            int decodedDataIndex = 0;
            bool frameOverflow = false;

            decodedDataLen = 0;

            // Extract the min number of zero bytes from the start of the encodedData array
            while (encodedData.Count > 0 && encodedData.Peek() == 0)
            {
                encodedData.Dequeue();
            }

            // Without a zero in the queue the frame is incomplete, so only leading zeros are
            // removed and decodedDataLen stays 0.
            if (encodedData.Contains((byte)0))  // There is at least one more valid packet 
            {
                byte read1 = encodedData.Dequeue();
                byte buffLen = read1;
                buffLen--;

                while (encodedData.Peek() != 0) // No more valid packets
                {
                    byte curByte = encodedData.Dequeue();

                    if (buffLen > 0)
                    {
                        if (decodedDataIndex < decodedData.Length)
                        {
                            decodedData[decodedDataIndex++] = curByte;
                        }
                        else
                        {
                            frameOverflow = true;
                        }
                        buffLen--;
                    }
                    else
                    {
                        // When a block's count runs out, the current byte is the next code, and a
                        // zero is written unless the code just finished is 255. For example, 02 11
                        // 02 22 00 decodes to 11 00 22, length 3.
                        buffLen = curByte;
                        buffLen--;

                        if (read1 < 255)
                        {
                            if (decodedDataIndex < decodedData.Length)
                            {
                                decodedData[decodedDataIndex++] = (byte)0;
                            }
                            else
                            {
                                frameOverflow = true;
                            }
                        }
                        read1 = curByte;
                    }
                }                

                encodedData.Dequeue(); // These two statements add an extra zerobyte, cut it out of the message

                // If the last block ended short or the output was too small, the frame is still
                // consumed but decodedDataLen stays 0.
                if (buffLen == 0 && !frameOverflow) // Assume we are good.  The encodedData did not shift while demoding the buffer
                {
                    decodedDataLen = decodedDataIndex;
                }
            }            
        }
    }
}
