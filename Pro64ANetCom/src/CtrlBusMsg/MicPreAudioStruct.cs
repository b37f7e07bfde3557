/*
 * Bundles a slot id, a CustomBitArray of setting flags and a gain byte as one value.
 */
using System;

using Pro64ANetUtil;


namespace Pro64ANetCom.CtrlBusMsg
{
    public struct MicPreAudioStruct
    {
        public UInt16           slotId;
        public CustomBitArray   audioSettingFlags;
        public byte             gain;
    }
}
