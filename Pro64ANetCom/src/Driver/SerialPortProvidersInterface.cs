/*
 * Builds the list of COM port names offered for communication, renaming the virtual COM ports of
 * matching FTDI USB devices to Pro64 Device #n. The FTDI wrapper is created lazily and only when
 * the driver DLL exists, so without it only the system port names are returned. Enumeration runs
 * only while ComInterface.PortsOpenCt is zero; otherwise the last cached list is returned.
 * OpenProviders primes that cache, and CloseProviders drops the wrapper so the next access creates
 * it again.
 */
using System;
using System.IO;
using System.IO.Ports;
using Pro64ANetCom.Driver;
using FTD2XX_NET;

namespace Pro64ANetCom.Driver
{
	/// <summary>
	/// This class represents the interface to the serial port driver. It
	/// handles the details between the FTDI serial port driver
	/// and the .Net serial port code.
	/// There is no need for other code to be aware of the details of the providers.
	/// </summary>
	internal static class SerialPortProvidersInterface
    {
        /// <summary>
        /// The number appended is the FTDI device index plus one, so a matching device at index 2
        /// shows as Pro64 Device #3 even when it is the only match.
        /// </summary>
        internal const string FtdiPortPrefix = "Pro64 Device #";

        /// <summary>
        /// This name is matched as a substring of the FTDI device description.
        /// </summary>
        internal const string GarvavikDeviceUsbName = "Garvavik Pro64";

        internal static string FtdiDllPath = Environment.SystemDirectory+"\\FTD2XX.DLL";

        private static FTDI _ftdiDll;
        public static FTDI FtdiDll
        {
            get
            {
                // While the DLL file is missing this returns null, and each later access checks
                // for the file again.
                if (_ftdiDll == null)
                {
                    if (File.Exists(FtdiDllPath))
                    {
                        _ftdiDll = new FTDI();
                    }
                }
                return _ftdiDll;
            }
        }

        /// <summary>
        /// The cache is written only when enumeration completes without an exception, and it is
        /// returned unchanged while any port is open.
        /// </summary>
        private static String[] _portListCache;

        /// <summary>
        /// Gets list of COM ports available for communication.
        /// This will gather system com ports and FTDI VCP ports.
        /// </summary>
        public static String[] AvailablePorts
        {
            get
            {
                // This is a problem if the port is open because we cannot access the list while ports are open. 
                // This also means that we can't detect a new inserted device while we are running.
                // The list of ports is cached while any port is open.

                String[] portNames;
                if (ComInterface.PortsOpenCt == 0)
                {
                    // System names come first and matching FTDI ports are renamed in place, so a
                    // port the FTDI driver reports that is not in this list is never added.
                    portNames = SerialPort.GetPortNames();
                    try
                    {
                        if (FtdiDll != null)
                        {
                            UInt32 ftdiDeviceCount = 0;
                            FTDI.FT_STATUS ftStatus = FTDI.FT_STATUS.FT_OK;

                            // Determine the number of FTDI devices connected to the machine
                            ftStatus = FtdiDll.GetNumberOfDevices(ref ftdiDeviceCount);
                            // Check status
                            if ((ftStatus == FTDI.FT_STATUS.FT_OK) && (ftdiDeviceCount > 0))
                            {
                                FTDI.FT_DEVICE_INFO_NODE[] ftdiDeviceList = new FTDI.FT_DEVICE_INFO_NODE[ftdiDeviceCount];

                                // Populate our device list
                                ftStatus = FtdiDll.GetDeviceList(ftdiDeviceList);

                                if (ftStatus == FTDI.FT_STATUS.FT_OK)
                                {
                                    for (UInt32 i = 0; i < ftdiDeviceCount; i++)
                                    {
                                        if (ftdiDeviceList[i].Description.Contains(GarvavikDeviceUsbName))
                                        {
                                            // get the real com port name for this FtdiDevice
                                            FtdiDll.OpenByIndex(i);
                                            if (FtdiDll.IsOpen)
                                            {
                                                String comPort;
                                                FtdiDll.GetCOMPort(out comPort);
                                                FtdiDll.Close();

                                                // now that we have the real comport, we can replace the string that contains the com port and replace with full name with "Pro64"
                                                for (int j = 0; j < portNames.Length; j++)
                                                {
                                                    // For example, a system list of COM1, COM7 with FTDI
                                                    // index 0 reporting COM7 gives COM1, Pro64 Device
                                                    // #1.
                                                    if (portNames[j] == comPort)
                                                        portNames[j] = FtdiPortPrefix + (i+1);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        _portListCache = portNames;
                    }
                    catch
                    {
                        // On any FTDI error the names gathered so far are still returned, the
                        // cache keeps its previous value, and the driver list is rescanned for the
                        // next call.
                        FtdiDll.Close();
                        FtdiDll.Rescan();
                    }
                }
                else
                    portNames = _portListCache;
                return portNames;
            }
        }

        public static void OpenProviders()
        {
            // This fills the cache through the getter so that later reads while ports are open
            // have a list to return.
            _portListCache = AvailablePorts;
        }

        public static void CloseProviders()
        {
            _ftdiDll = null;
        }
    }
}
