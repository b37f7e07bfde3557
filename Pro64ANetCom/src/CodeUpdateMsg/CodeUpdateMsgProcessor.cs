/*
 * Visitor interface for code-update messages. ImageDataCodeUpdateMsg.Process, for instance, calls
 * its matching method here with itself, so a handler gets the concrete type without casting. Each
 * new message class needs a method here that every implementer must then supply.
 */
namespace Pro64ANetCom.CodeUpdateMsg
{
    public interface CodeUpdateMsgProcessor
    {
        void ProcessCodeUpdateMsg(CodeUpdateMsgBase msg);
        void ProcessAppContinueCodeUpdateMsg(AppContinueCodeUpdateMsg msg);
        void ProcessBeginUpdateCodeUpdateMsg(BeginUpdateCodeUpdateMsg msg);
        void ProcessDeviceInfoRequestCodeUpdateMsg(DeviceInfoRequestCodeUpdateMsg msg);
        void ProcessDeviceInfoStatusCodeUpdateMsg(DeviceInfoStatusCodeUpdateMsg msg);
        void ProcessErrorCRCCodeUpdateMsg(ErrorCRCCodeUpdateMsg msg);
        void ProcessErrorOKCodeUpdateMsg(ErrorOKCodeUpdateMsg msg);
        void ProcessImageDataCodeUpdateMsg(ImageDataCodeUpdateMsg msg);
    }
}
