/*
 * Wraps one ready-made image frame for a code update and writes it out unchanged.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64ANetCom.CodeUpdateMsg
{
    public class ImageDataCodeUpdateMsg : CodeUpdateMsgBase
    {
        private byte[] frame;

        #region Public Methods
        public ImageDataCodeUpdateMsg(byte[] imageFrame, UInt16 srcDestId) 
        {
            // Stored by reference, so later changes to the caller's array appear in the serialized
            // output.
            frame = imageFrame;
            SrcDestId = srcDestId;
            SerialMsgLength = imageFrame.Length;
        }

        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessImageDataCodeUpdateMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            // No header is added; buffer needs frame-length bytes free from offset or CopyTo
            // throws.
            frame.CopyTo(buffer, offset);
        }
        #endregion
	}
}
