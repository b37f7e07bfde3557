/*
 * Chooses the serial port class from the port name. Names containing "Pro64 Device #" get an
 * FtdiSerialPort, and all others get a CustomDotNetSerialPort. Each call returns a new object.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom.Driver
{
    internal static class Pro64DeviceComFactory
    {
        /// <summary>
        /// Pro64 device factory. Allows the creation of different types of communication channels
        /// for communicating with Pro64 devices.
        /// </summary>
        /// <param name="portName">name of serial port</param>
        /// <returns>SerialPortInterface derived object. Which type depends on whether it's FTDI or not.</returns>
        public static SerialPortInterface Create(string portName)
        {
            SerialPortInterface retObj = null;
            // This is a case-sensitive substring test anywhere in the name. A null portName throws
            // NullReferenceException.
            if (portName.Contains("Pro64 Device #"))
            {
                retObj = new FtdiSerialPort();
            }
            else
            {
                retObj = new CustomDotNetSerialPort();
            }
            return retObj;
        }
    }
}
