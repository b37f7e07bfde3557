/*
 * Adapts the framework SerialPort to SerialPortInterface. OpenPort fixes the rate at 57600 baud,
 * opens the named port and only then hooks DataReceived. The DataReceived handler just tells
 * ComInterface which port has data. Bytes are pulled with PortRead, and ClosePort removes the
 * hook, closes the port and drops the log writer. Under Mono, which never raises DataReceived and
 * cannot open a pseudo terminal as a SerialPort, a receive thread does that work instead.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Ports;
using System.Runtime.InteropServices;
using System.Threading;

namespace Pro64ANetCom.Driver
{
    class CustomDotNetSerialPort : SerialPort, SerialPortInterface
    {
        // The last error that was detected.
        private Pro64DeviceComErrorType _lastError = Pro64DeviceComErrorType.ERR_NONE;
        // The log writing delegate.
        private PostLoggingEventDelegate _logWriterDelegate;
        // Mono's SerialPort never raises DataReceived, and its Open fails on a pseudo terminal
        // because it sets the DTR and RTS lines, which a pseudo terminal lacks. There the device
        // file is opened directly, and a receive thread queues the bytes and signals ComInterface.
        private static readonly bool onMono = Type.GetType("Mono.Runtime") != null;
        private Stream _monoStream;
        private int _monoFd = -1;
        private bool _monoRxFailed;
        private readonly Queue<byte> _monoRxQueue = new Queue<byte>();

        [StructLayout(LayoutKind.Sequential)]
        private struct PollFd { public int fd; public short events; public short revents; }

        [DllImport("libc", SetLastError = true)]
        private static extern int poll(ref PollFd fds, uint nfds, int timeout);

        #region Public Methods

        public CustomDotNetSerialPort()
        {
        }

        public bool IsPortOpen
        {
            get
            {
                return IsOpen || _monoStream != null;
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
                if (onMono)
                {
                    openMono();
                    return;
                }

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
            Stream monoStream = _monoStream;
            _monoStream = null;
            if (monoStream != null && !IsOpen)
            {
                monoStream.Close();
            }
            Close();
            _logWriterDelegate = null;
        }

        public int PortBytesAvailable()
        {
            if (_monoStream != null)
            {
                lock (_monoRxQueue)
                {
                    // A failed receive is reported like a pulled cable, through the reader.
                    if (_monoRxFailed)
                    {
                        throw new IOException("Port '" + PortName + "' stopped receiving.");
                    }
                    return _monoRxQueue.Count;
                }
            }
			return BytesToRead;
        }

        public int PortRead(byte[] data, int count)
        {
            int bytesRead = 0;
            // Example: count 64 with 10 bytes buffered reads at most 10, and with none buffered it
            // returns 0 without blocking; data always lands from index 0.
            int bytesToRead = Math.Min(count, PortBytesAvailable());
            if (bytesToRead > 0 && _monoStream != null)
            {
                lock (_monoRxQueue)
                {
                    for (; bytesRead < bytesToRead; bytesRead++)
                    {
                        data[bytesRead] = _monoRxQueue.Dequeue();
                    }
                }
            }
            else if (bytesToRead > 0)
            {
                bytesRead = Read(data, 0, bytesToRead);
            }

			return bytesRead;
        }

        public void PortWrite(byte[] data, int count)
        {
            if (_monoStream != null)
            {
                _monoStream.Write(data, 0, count);
                _monoStream.Flush();
                return;
            }
            Write(data, 0, count);
        }

        public void PortPurgeRxBuffer()
        {
            if (_monoStream != null)
            {
                lock (_monoRxQueue)
                {
                    _monoRxQueue.Clear();
                }
                if (!IsOpen)
                {
                    return;
                }
            }
            DiscardInBuffer();
        }

        public void PortPurgeTxBuffer()
        {
            if (_monoStream == null || IsOpen)
            {
                DiscardOutBuffer();
            }
        }

        #endregion

        #region Mono

        private void openMono()
        {
            _monoFd = -1;
            _monoRxFailed = false;
            _monoRxQueue.Clear();
            try
            {
                // A real serial port opens; its reads time out so the thread can see a close.
                ReadTimeout = 100;
                Open();
                _monoStream = BaseStream;
            }
            catch (IOException)
            {
                // A pseudo terminal: its peer sets the line, so the file is used as it is.
                FileStream file = new FileStream(PortName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
                _monoFd = file.SafeFileHandle.DangerousGetHandle().ToInt32();
                _monoStream = file;
            }

            Thread rxThread = new Thread(monoReceive);
            rxThread.IsBackground = true;
            rxThread.Name = "Serial Port";
            rxThread.Start(_monoStream);
        }

        private void monoReceive(object stream)
        {
            byte[] buffer = new byte[300];
            PollFd pollFd = new PollFd { fd = _monoFd, events = 1 };  // POLLIN

            while (_monoStream == stream)
            {
                int count = 0;
                try
                {
                    // The file is read only once poll says it has data, so a closed port's
                    // thread never waits in a read that would take the next session's bytes.
                    if (pollFd.fd < 0 || poll(ref pollFd, 1, 100) > 0)
                    {
                        count = ((Stream)stream).Read(buffer, 0, buffer.Length);
                        if (count == 0)
                        {
                            throw new IOException();
                        }
                    }
                }
                catch (TimeoutException)
                {
                }
                catch (Exception)
                {
                    if (_monoStream == stream)
                    {
                        _lastError = Pro64DeviceComErrorType.ERR_CABLE_UNPLUGGED;
                        lock (_monoRxQueue)
                        {
                            _monoRxFailed = true;
                        }
                        ComInterface.RxDataReceived(PortName);
                    }
                    return;
                }

                if (count > 0 && _monoStream == stream)
                {
                    lock (_monoRxQueue)
                    {
                        for (int i = 0; i < count; i++)
                        {
                            _monoRxQueue.Enqueue(buffer[i]);
                        }
                    }
                    ComInterface.RxDataReceived(PortName);
                }
            }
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
