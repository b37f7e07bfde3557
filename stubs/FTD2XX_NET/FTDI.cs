/*
 * Stands for the USB-serial vendor's managed driver wrapper (FTD2XX_NET), which calls a native
 * Windows driver DLL that is not to be had here. Only the members the program calls. It behaves
 * as a driver with no device attached: GetNumberOfDevices reports 0, opening finds no device,
 * and every call on the (never open) device reports FT_DEVICE_NOT_OPENED.
 */
using System;
using System.Threading;

namespace FTD2XX_NET
{
    public class FTDI
    {
        public enum FT_STATUS
        {
            FT_OK = 0,
            FT_DEVICE_NOT_FOUND = 2,
            FT_DEVICE_NOT_OPENED = 3,
            FT_IO_ERROR = 4
        }

        public enum FT_DATA_BITS { FT_BITS_8 = 8 }

        public enum FT_STOP_BITS { FT_STOP_BITS_1 = 0 }

        public enum FT_PARITY { FT_PARITY_NONE = 0 }

        [Flags]
        public enum FT_EVENTS { FT_EVENT_RXCHAR = 1 }

        [Flags]
        public enum FT_PURGE { FT_PURGE_RX = 1, FT_PURGE_TX = 2 }

        public class FT_DEVICE_INFO_NODE
        {
            public string Description;
        }

        public bool IsOpen { get { return false; } }

        public FT_STATUS GetNumberOfDevices(ref UInt32 devcount)
        {
            devcount = 0;
            return FT_STATUS.FT_OK;
        }

        public FT_STATUS GetDeviceList(FT_DEVICE_INFO_NODE[] devicelist) { return FT_STATUS.FT_DEVICE_NOT_FOUND; }

        public FT_STATUS OpenByIndex(UInt32 index) { return FT_STATUS.FT_DEVICE_NOT_FOUND; }

        public FT_STATUS Close() { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS Rescan() { return FT_STATUS.FT_OK; }

        public FT_STATUS CyclePort() { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS SetBaudRate(UInt32 baudRate) { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS SetDataCharacteristics(byte dataBits, byte stopBits, byte parity) { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS SetEventNotification(UInt32 eventMask, EventWaitHandle eventHandle) { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS GetRxBytesAvailable(ref UInt32 rxQueue)
        {
            rxQueue = 0;
            return FT_STATUS.FT_DEVICE_NOT_OPENED;
        }

        public FT_STATUS Read(byte[] dataBuffer, UInt32 numBytesToRead, ref UInt32 numBytesRead)
        {
            numBytesRead = 0;
            return FT_STATUS.FT_DEVICE_NOT_OPENED;
        }

        public FT_STATUS Write(byte[] dataBuffer, int numBytesToWrite, ref UInt32 numBytesWritten)
        {
            numBytesWritten = 0;
            return FT_STATUS.FT_DEVICE_NOT_OPENED;
        }

        public FT_STATUS Purge(UInt32 purgemask) { return FT_STATUS.FT_DEVICE_NOT_OPENED; }

        public FT_STATUS GetCOMPort(out string comPortName)
        {
            comPortName = string.Empty;
            return FT_STATUS.FT_DEVICE_NOT_OPENED;
        }
    }
}
