/*
 * Adapts the framework SerialPort to SerialPortInterface. OpenPort fixes the rate at 57600 baud,
 * opens the named port and only then hooks DataReceived. The DataReceived handler just tells
 * ComInterface which port has data. Bytes are pulled with PortRead, and ClosePort removes the
 * hook, closes the port and drops the log writer.
 */
using System;

using System.IO.Ports;

namespace Pro64ANetCom.Driver
{
    class CustomDotNetSerialPort : SerialPort, SerialPortInterface
    {
        // The last error that was detected.
        private Pro64DeviceComErrorType _lastError = Pro64DeviceComErrorType.ERR_NO_ERROR;
        // The log writing delegate.
        private PostLoggingEventDelegate _logWriterDelegate;

        #region Public Methods

        public CustomDotNetSerialPort()
        {
        }

        public bool IsPortOpen
        {
            get
            {
                return IsOpen;
            }
        }

        public Pro64DeviceComErrorType LastError
        {
            get
            {
                return _lastError;
            }
        }

        public PostLoggingEventDelegate LogWriter
        {
            set
            {
                _logWriterDelegate = value;
            }
        }

        public void OpenPort(string portName)
        {
            this.BaudRate = 57600;
            this.PortName = portName;
            try
            {
                // Open the SerialPort that .NET controls.
                Open();

                // Hook up the data received event with the private method of this object.
                DataReceived += new SerialDataReceivedEventHandler(Port_DataReceived);
            }
            catch
            {
                // Any open failure is recorded as ERR_PORT_NOT_AVAILABLE and rethrown unchanged;
                // nothing here clears it after a later success.
                _lastError = Pro64DeviceComErrorType.ERR_PORT_NOT_AVAILABLE;
                throw;
            }
        }

        /// <summary>
        /// Unhooking with a new delegate instance works because the handler is static, and
        /// delegates for the same static method compare equal.
        /// </summary>
        public void ClosePort()
        {
            // Dispose off any objects.
            DataReceived -= new SerialDataReceivedEventHandler(Port_DataReceived);
            Close();
            _logWriterDelegate = null;
        }

        public int PortBytesAvailable()
        {
			return BytesToRead;
        }

        public int PortRead(byte[] data, int count)
        {
            int bytesRead = 0;
            // Example: count 64 with 10 bytes buffered reads at most 10, and with none buffered it
            // returns 0 without blocking; data always lands from index 0.
            int bytesToRead = Math.Min(count, PortBytesAvailable());
            if (bytesToRead > 0)
            {
                bytesRead = Read(data, 0, bytesToRead);
            }

			return bytesRead;
        }

        public void PortWrite(byte[] data, int count)
        {
            Write(data, 0, count);
        }

        public void PortPurgeRxBuffer()
        {
            DiscardInBuffer();
        }

        public void PortPurgeTxBuffer()
        {
            DiscardOutBuffer();
        }

        #endregion

        #region Event Handlers

        // Handle the 'DataReceived' event of the SerialPort object.
        private static void Port_DataReceived(object sender, SerialDataReceivedEventArgs e)
        {
            // SerialPort raises this event on a worker thread, so RxDataReceived runs there; it
            // receives only the port name, and no bytes are read here.
            ComInterface.RxDataReceived(((CustomDotNetSerialPort)sender).PortName);
        }

        #endregion

        #region SerialPortInterface Members


        /// <summary>
        /// Implemented explicitly because SerialPort already has a settable PortName; this
        /// read-only view returns the same value.
        /// </summary>
        string SerialPortInterface.PortName
        {
            get { return this.PortName; }
        }

        #endregion
    }
}
