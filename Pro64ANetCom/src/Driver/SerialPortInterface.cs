/*
 * Defines the serial port contract the driver relies on: open a port by name, poll the count of
 * waiting received bytes, read or write a counted byte buffer, purge either buffer and close. The
 * last failure is kept in LastError, and log text goes out through the set-only LogWriter
 * callback.
 */
namespace Pro64ANetCom.Driver
{
    internal delegate void  PostLoggingEventDelegate (
        LogInfoSeverity   logInfoSeverity,
        string                    p
    );

    internal enum Pro64DeviceComErrorType
    {
        ERR_NONE,
        ERR_PORT_NOT_AVAILABLE,
        ERR_CABLE_UNPLUGGED,

        /// <summary>
        /// ERR_MAX follows the real codes, so its value 3 equals their count.
        /// </summary>
        ERR_MAX
    }

    internal interface SerialPortInterface
    {
        string                    PortName                  { get; }
        bool                      IsPortOpen                { get; }
        Pro64DeviceComErrorType   LastError                 { get; }
        PostLoggingEventDelegate  LogWriter                 { set; }

        void OpenPort(string portName);
        void ClosePort();
        int PortBytesAvailable();
        int PortRead(byte[] data, int count);
        void PortWrite(byte[] data, int count);
        void PortPurgeRxBuffer();
        void PortPurgeTxBuffer();
    }
}
