/*
 * Owns one instance of each network-mode manager and drives their lifecycle as a group. Initialize
 * passes the API object to every manager and keeps its data store root, so it must run before
 * StartProcessing. StartProcessing starts the managers and then optionally turns on echoing of COM
 * port traffic to UDP. StopProcessing stops the managers in the same order in which they were
 * started.
 */
using System;
using System.IO.Ports;
using System.Timers;

using Pro64ANetCom;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// All managers are created with the processor, so one processor instance holds one complete
    /// set.
    /// </summary>
    public class NetworkModeDataProcessor : SysInit, IDataProcessor
    {
        // ** Network Mode Data Managers **
        
        NetworkMode.CodeUpdateDataMgr codeUpdateDataMgr = new NetworkMode.CodeUpdateDataMgr();
        /// <summary>
        /// Each field is one manager with the same Initialize, StartProcessing and StopProcessing
        /// lifecycle.
        /// </summary>
        NetworkMode.CodeUpdateUserRequestMgr codeUpdateUserRequestMgr = new NetworkMode.CodeUpdateUserRequestMgr();
        /// <summary>
        /// comPortMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.ComPortMgr comPortMgr = new NetworkMode.ComPortMgr();
        /// <summary>
        /// deviceDataMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceDataMgr deviceDataMgr = new NetworkMode.DeviceDataMgr();
        /// <summary>
        /// deviceListMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceListMgr deviceListMgr = new NetworkMode.DeviceListMgr();
        /// <summary>
        /// networkDataMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.NetworkDataMgr networkDataMgr = new NetworkMode.NetworkDataMgr();
        /// <summary>
        /// networkUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.NetworkUserRequestMgr networkUserRequestMgr = new NetworkMode.NetworkUserRequestMgr();
        /// <summary>
        /// deviceUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceUserRequestMgr deviceUserRequestMgr = new NetworkMode.DeviceUserRequestMgr();
        /// <summary>
        /// deviceAudioInputUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceAudioInputUserRequestMgr deviceAudioInputUserRequestMgr = new NetworkMode.DeviceAudioInputUserRequestMgr();
        /// <summary>
        /// deviceAudioOutputUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceAudioOutputUserRequestMgr deviceAudioOutputUserRequestMgr = new NetworkMode.DeviceAudioOutputUserRequestMgr();
        /// <summary>
        /// deviceVdcUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceVdcUserRequestMgr deviceVdcUserRequestMgr = new NetworkMode.DeviceVdcUserRequestMgr();
        /// <summary>
        /// deviceMergerUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceMergerUserRequestMgr deviceMergerUserRequestMgr = new NetworkMode.DeviceMergerUserRequestMgr();
        /// <summary>
        /// deviceAsiUserRequestMgr follows the same lifecycle.
        /// </summary>
        NetworkMode.DeviceAsiUserRequestMgr deviceAsiUserRequestMgr = new NetworkMode.DeviceAsiUserRequestMgr();
        /// <summary>
        /// rxMessageProcessorMgr is the last manager initialized, started and stopped.
        /// </summary>
        NetworkMode.RxMessageProcessorMgr rxMessageProcessorMgr = new NetworkMode.RxMessageProcessorMgr();

        // ** to refer to the root of the data store **
        RootDataStore ds;

        /// <summary>
        /// Initializes the data processor managers.
        /// </summary>
        /// <param name="apiObj"> API object we can reference.</param>
        public void Initialize(Pro64AnetNimApi apiObj)
        {
            // ds is set here and used by StartProcessing, so calling StartProcessing first would
            // fail on a null reference.
            ds = apiObj.DS;
            // ** Network Mode Data Managers **
            codeUpdateDataMgr.Initialize(apiObj);
            // Every manager receives the same API object.
            codeUpdateUserRequestMgr.Initialize(apiObj);
            // comPortMgr is initialized with the same object.
            comPortMgr.Initialize(apiObj);
            // deviceDataMgr is initialized with the same object.
            deviceDataMgr.Initialize(apiObj);
            // deviceListMgr is initialized with the same object.
            deviceListMgr.Initialize(apiObj);
            // networkDataMgr is initialized with the same object.
            networkDataMgr.Initialize(apiObj);
            // networkUserRequestMgr is initialized with the same object.
            networkUserRequestMgr.Initialize(apiObj);
            // deviceUserRequestMgr is initialized with the same object.
            deviceUserRequestMgr.Initialize(apiObj);
            // deviceAudioInputUserRequestMgr is initialized with the same object.
            deviceAudioInputUserRequestMgr.Initialize(apiObj);
            // deviceAudioOutputUserRequestMgr is initialized with the same object.
            deviceAudioOutputUserRequestMgr.Initialize(apiObj);
            // deviceVdcUserRequestMgr is initialized with the same object.
            deviceVdcUserRequestMgr.Initialize(apiObj);
            // deviceMergerUserRequestMgr is initialized with the same object.
            deviceMergerUserRequestMgr.Initialize(apiObj);
            // deviceAsiUserRequestMgr is initialized with the same object.
            deviceAsiUserRequestMgr.Initialize(apiObj);
            // rxMessageProcessorMgr is the last one initialized.
            rxMessageProcessorMgr.Initialize(apiObj);
        }

        /// <summary>
        /// Managers are started first; the echo settings are written only after they run.
        /// </summary>
        public void StartProcessing()
        {
            // ** Network Mode Data Managers **
            codeUpdateDataMgr.StartProcessing();
            // Managers start in declaration order.
            codeUpdateUserRequestMgr.StartProcessing();
            // comPortMgr is started next.
            comPortMgr.StartProcessing();
            // deviceDataMgr is started next.
            deviceDataMgr.StartProcessing();
            // deviceListMgr is started next.
            deviceListMgr.StartProcessing();
            // networkDataMgr is started next.
            networkDataMgr.StartProcessing();
            // networkUserRequestMgr is started next.
            networkUserRequestMgr.StartProcessing();
            // deviceUserRequestMgr is started next.
            deviceUserRequestMgr.StartProcessing();
            // deviceAudioInputUserRequestMgr is started next.
            deviceAudioInputUserRequestMgr.StartProcessing();
            // deviceAudioOutputUserRequestMgr is started next.
            deviceAudioOutputUserRequestMgr.StartProcessing();
            // deviceVdcUserRequestMgr is started next.
            deviceVdcUserRequestMgr.StartProcessing();
            // deviceMergerUserRequestMgr is started next.
            deviceMergerUserRequestMgr.StartProcessing();
            // deviceAsiUserRequestMgr is started next.
            deviceAsiUserRequestMgr.StartProcessing();
            // rxMessageProcessorMgr is the last one started.
            rxMessageProcessorMgr.StartProcessing();

            // ** If requested, enable COM port UDP echo for debug purposes
            if (Environment.CommandLine.Contains(CommandLineArgsConst.CLComPortEcho))
            {
                // The quick substring test on the whole command line is followed by an exact
                // per-argument match here.
                string[] trimargs = Environment.GetCommandLineArgs();
                // The bound of Length - 2 keeps i + 2 in range. For example, with the arguments
                // program, flag, 5000 and 5001 (Length 4), i runs over 0 and 1, finds the flag at
                // 1, and reads 5000 as the receive port and 5001 as the transmit port.
                for (int i = 0; i < trimargs.Length - 2; i++)
                {
                    // Only an exact argument match is used to read the ports.
                    if (trimargs[i] == CommandLineArgsConst.CLComPortEcho)
                    {
                        // Both ports default to 0 before parsing.
                        int udpPortRx = 0;
                        // udpPortTx also defaults to 0.
                        int udpPortTx = 0;
                        // Both ports must parse, or neither is stored.
                        if (Int32.TryParse(trimargs[i + 1], out udpPortRx)
                            && Int32.TryParse(trimargs[i + 2], out udpPortTx))
                        {
                            // Receive-side traffic is echoed to this port.
                            ds.Local.ComPortRxDataEchoUdpPort.CurrentValue = udpPortRx;
                            // Transmit-side traffic is echoed to this port.
                            ds.Local.ComPortTxDataEchoUdpPort.CurrentValue = udpPortTx;
                        }
                    }
                }
                // Echo is enabled whenever the flag text appears, even if the port values were
                // missing or did not parse; the port settings then keep their previous values.
                ds.Local.ComPortDataEchoToUdpFlag.CurrentValue = true;
            } else if (System.Environment.GetEnvironmentVariable(CommandLineArgsConst.EnvComPortEcho) == CommandLineArgsConst.Affirmative) {
                // The environment variable only enables echo. It sets no ports, and it is
                // consulted only when the command-line flag is absent.
                ds.Local.ComPortDataEchoToUdpFlag.CurrentValue = true;
            }
        }

        /// <summary>
        /// Stops managers in the same order they were started; ds and the echo settings are left as
        /// they are.
        /// </summary>
        public void StopProcessing()
        {
            // ** Network Mode Data Managers **
            codeUpdateDataMgr.StopProcessing();
            // Managers stop in declaration order.
            codeUpdateUserRequestMgr.StopProcessing();
            // comPortMgr is stopped next.
            comPortMgr.StopProcessing();
            // deviceDataMgr is stopped next.
            deviceDataMgr.StopProcessing();
            // deviceListMgr is stopped next.
            deviceListMgr.StopProcessing();
            // networkDataMgr is stopped next.
            networkDataMgr.StopProcessing();
            // networkUserRequestMgr is stopped next.
            networkUserRequestMgr.StopProcessing();
            // deviceUserRequestMgr is stopped next.
            deviceUserRequestMgr.StopProcessing();
            // deviceAudioInputUserRequestMgr is stopped next.
            deviceAudioInputUserRequestMgr.StopProcessing();
            // deviceAudioOutputUserRequestMgr is stopped next.
            deviceAudioOutputUserRequestMgr.StopProcessing();
            // deviceVdcUserRequestMgr is stopped next.
            deviceVdcUserRequestMgr.StopProcessing();
            // deviceMergerUserRequestMgr is stopped next.
            deviceMergerUserRequestMgr.StopProcessing();
            // deviceAsiUserRequestMgr is stopped next.
            deviceAsiUserRequestMgr.StopProcessing();
            // rxMessageProcessorMgr is the last one stopped.
            rxMessageProcessorMgr.StopProcessing();
        }
    }
}
