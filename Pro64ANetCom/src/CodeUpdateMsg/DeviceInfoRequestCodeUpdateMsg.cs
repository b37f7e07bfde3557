/*
 * Code-update message that asks a device for its info and carries one baud-rate byte after the
 * base data. SerialMsgLength is 2. Both Serialize and DeSerialize use the byte at offset + 1 for
 * the baud rate, after calling the base method. BaudRate is UNDEFINED until it is set.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    public class DeviceInfoRequestCodeUpdateMsg : CodeUpdateMsgBase
    {
        CodeUpdateBaudRateId baudRate = CodeUpdateBaudRateId.UNDEFINED;
        public CodeUpdateBaudRateId BaudRate
        {
            get { return baudRate; }
            set { baudRate = value; }
        }

        public DeviceInfoRequestCodeUpdateMsg()
            : base(CodeUpdateMsgId.DEVICE_INFO_REQ)
        {
            SerialMsgLength = 2;
        }

        public override void Process(CodeUpdateMsgProcessor processor)
        {
            processor.ProcessDeviceInfoRequestCodeUpdateMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            base.Serialize(buffer, offset);

            buffer[1 + offset] = (byte)baudRate;
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            baudRate = (CodeUpdateBaudRateId)data[1 + offset];
        }
    }
}
