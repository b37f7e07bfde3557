/*
 * Serial port over the FTDI D2XX driver, reached through the shared
 * SerialPortProvidersInterface.FtdiDll handle. OpenPort turns a "Pro64 Device #N" name into a
 * driver index, opens and configures the port, and arms a receive-character event. A background
 * thread waits on that event and tells ComInterface when data arrives, and callers then pull bytes
 * with PortBytesAvailable and PortRead. Every driver call result goes through OpStatus, which logs
 * failures and maps some of them to LastError. Setting LastError to anything but ERR_NONE throws,
 * so those failures surface as exceptions from whichever method made the call.
 */
using System;
using System.Threading;
using FTD2XX_NET;

namespace Pro64ANetCom.Driver
{
    class FtdiSerialPort : SerialPortInterface
    {
        /// <summary>
        /// Static, so every FtdiSerialPort instance shares this one auto-reset event with the
        /// driver notification and the receive thread.
        /// </summary>
        static EventWaitHandle _ewh = new EventWaitHandle(false, EventResetMode.AutoReset);
        string _portName;
        System.Threading.Thread _rxThread;
        PostLoggingEventDelegate _logWriterDelegate;

        #region Port Property

        public string PortName
        {
            get{ return _portName; }
        }

        public FtdiSerialPort()
        {
        }

        public bool IsPortOpen
        {
            // Port state comes from the shared driver object, not from this instance, and the
            // receive thread uses it as its loop condition.
            get { return (SerialPortProvidersInterface.FtdiDll.IsOpen); }
        }

        Pro64DeviceComErrorType _lastError;
        public Pro64DeviceComErrorType LastError
        {
            get { return _lastError; }
            protected set
            {
                _lastError = value;
                // Throwing here is how a mapped driver failure leaves OpenPort, PortRead and the
                // other callers.
                if (value != Pro64DeviceComErrorType.ERR_NONE)
                {
                    throw new Exception("FTDI com port error " + value.ToString());
                }
            }
        }

        FTDI.FT_STATUS _opStatus;
        public FTDI.FT_STATUS OpStatus
        {
            get { return _opStatus; }
            protected set
            {
                _opStatus = value;
                // Only non-OK statuses are logged and mapped, and an OK status just updates the
                // stored value.
                if (value != FTDI.FT_STATUS.FT_OK)
                {
                    if (_logWriterDelegate != null)
                    {
                        _logWriterDelegate(LogInfoSeverity.SEVERITY_DEBUG, "FTDI error reported:  " + value.ToString());
                    }

                    switch (value)
                    {
                        //This indicates that no Pro64 device is present
                        case FTDI.FT_STATUS.FT_DEVICE_NOT_FOUND:
                        case FTDI.FT_STATUS.FT_DEVICE_NOT_OPENED:
                            LastError = Pro64DeviceComErrorType.ERR_PORT_NOT_AVAILABLE;
                            break;

                        case FTDI.FT_STATUS.FT_IO_ERROR:
                            if (IsPortOpen)
                            {
                                SerialPortProvidersInterface.FtdiDll.CyclePort();
                            }
                            LastError = Pro64DeviceComErrorType.ERR_CABLE_UNPLUGGED;
                            break;

                        // Other driver failures are logged only and reset LastError to ERR_NONE,
                        // so the caller continues and can check OpStatus itself.
                        default:
                            LastError = Pro64DeviceComErrorType.ERR_NONE;
                            break;
                    }
                }
            }
        }

        public PostLoggingEventDelegate LogWriter
        {
            set { _logWriterDelegate = value; }
        }
        #endregion

        //open up the port using information in the ComPortAdapter.PortOptions class
        public void OpenPort(String portName)
        {
            // A name without this marker is ignored, and no port is opened and no error is raised.
            if (portName.Contains("Pro64 Device #"))
            {
                _portName = portName;

                // Example: "Pro64 Device #2" gives "#2", then "2", then index 1. UInt32.Parse
                // throws FormatException if the text after '#' is not a number.
                string s = portName.Substring(portName.IndexOf('#'));
                s = s.Remove(0, 1);
                UInt32 deviceNumber = UInt32.Parse(s);
                deviceNumber = deviceNumber - 1;
                OpStatus = SerialPortProvidersInterface.FtdiDll.OpenByIndex(deviceNumber);

                if (OpStatus == FTDI.FT_STATUS.FT_OK)
                {
                    // The line is configured as 115200 baud, 8 data bits, 1 stop bit and no
                    // parity. These results are not checked between calls, and only the last
                    // status gates the thread start below.
                    OpStatus = SerialPortProvidersInterface.FtdiDll.SetBaudRate(115200);

                    OpStatus = SerialPortProvidersInterface.FtdiDll.SetDataCharacteristics(
                                                                   (Byte)FTDI.FT_DATA_BITS.FT_BITS_8,
                                                                   (Byte)FTDI.FT_STOP_BITS.FT_STOP_BITS_1,
                                                                   (Byte)FTDI.FT_PARITY.FT_PARITY_NONE);

                    // The driver signals _ewh whenever a character arrives, which wakes
                    // ThreadProc.
                    OpStatus = SerialPortProvidersInterface.FtdiDll.SetEventNotification((UInt32)FTDI.FT_EVENTS.FT_EVENT_RXCHAR,
                                                      _ewh);

                    // The thread starts only after a fully successful open, so a failed open
                    // leaves _rxThread null.
                    if (OpStatus == FTDI.FT_STATUS.FT_OK)
                    {
                        //spin off a thread to listen for serial  port receives
                        _rxThread = new System.Threading.Thread(new System.Threading.ParameterizedThreadStart(ThreadProc));
                        _rxThread.Name = "FTDI Port";
                        _rxThread.IsBackground = true;
                        _rxThread.Start(this);
                    }
                }
            }
        }

        public static void ThreadProc(Object data)
        {
            FtdiSerialPort port = (FtdiSerialPort)data;

            // The 500 ms timeout lets the loop notice a closed port and end even when no data
            // arrives. A signal only reports that data exists, and the bytes are read later
            // through PortRead.
            while (port.IsPortOpen)
            {
                if (_ewh.WaitOne(500, false))
                {
                    //tell the driver someting was received
                    ComInterface.RxDataReceived(port._portName);
                }
            }
        }

        public void ClosePort()
        {
            if (IsPortOpen)
            {
                SerialPortProvidersInterface.FtdiDll.Close();
                _logWriterDelegate = null;          //remove reference to logger
            }
            // Join returns once ThreadProc sees IsPortOpen false, which takes at most about one
            // 500 ms wait after Close.
            if (_rxThread != null)
            {
                _rxThread.Join();                   //wait for thread to close;
            }
        }

        public int PortBytesAvailable() 
        {
            UInt32 n = 0;
            if (IsPortOpen)
            {
                OpStatus = SerialPortProvidersInterface.FtdiDll.GetRxBytesAvailable(ref n);
            }

            return (int)n;
        }
      
        public int PortRead(byte[] data, int count)
        {
            UInt32 numBytesRead = 0;
            if (IsPortOpen)
            {
                // Never asks for more than is buffered, so the read does not block. For example,
                // count 64 with 10 bytes waiting reads 10.
                UInt32 numBytesToRead = (UInt32)Math.Min(count, PortBytesAvailable());

                if (numBytesToRead > 0)
                {
                    OpStatus = SerialPortProvidersInterface.FtdiDll.Read(data, numBytesToRead, ref numBytesRead);
                }
            }
            // Returns 0 when the port is closed or nothing is buffered.
            return (int)numBytesRead;
        }

        public void PortWrite (byte[] data, int count)
        {
            if (IsPortOpen)
            {
                UInt32 numBytesWritten = 0;
                // The number of bytes actually written is not returned to the caller.
                OpStatus = SerialPortProvidersInterface.FtdiDll.Write(data, count, ref numBytesWritten);
            }
        }

        public void PortPurgeRxBuffer()
        {
            if (IsPortOpen)
            {
                OpStatus = SerialPortProvidersInterface.FtdiDll.Purge(
                               (UInt32)(FTDI.FT_PURGE.FT_PURGE_RX | FTDI.FT_PURGE.FT_PURGE_RX));
            }
        }

        public void PortPurgeTxBuffer()
        {
            if (IsPortOpen)
            {
                OpStatus = SerialPortProvidersInterface.FtdiDll.Purge(
                               (UInt32)(FTDI.FT_PURGE.FT_PURGE_TX | FTDI.FT_PURGE.FT_PURGE_TX));
            }
        }
    }
}
