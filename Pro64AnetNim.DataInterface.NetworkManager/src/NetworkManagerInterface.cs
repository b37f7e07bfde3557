/*
 * Exposes a back-end data store, taken from a newly built API object, to a user interface through
 * properties that read and write its data items directly, so every get returns the live value. The
 * constructor builds every list wrapper once, in a fixed order. It sets the static fallback
 * objects first, then the plain lists, then the filtered views, and subscribes to data-item
 * changes last. OnDataItemChanged turns those changes into property notifications and holds back
 * clock and control master notifications until the network reports itself up. Unlink undoes the
 * subscription and detaches every wrapper. A per-signal-level wrapper and a static
 * assembly-identity helper follow.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections.Generic;
using System.Reflection;
using System.Diagnostics;
using System.Text;
using System.ComponentModel;
using System.Security.Permissions;

using Pro64AnetNim;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /// <summary>
    /// The top-level object that every wrapper receives as its top reference. Its lifetime runs
    /// from construction until Unlink, which must be called to stop it receiving data-store events.
    /// </summary>
    public class NetworkManagerInterface : NMIBase
    {

        #region private private_members

        /// <summary>
        /// Data store taken from the API in the constructor. Every property below reads or writes
        /// through it instead of caching values, so results always reflect the store at the moment
        /// of the call.
        /// </summary>
        private RootDataStore ds;

        /// <summary>
        /// Unfiltered wrapper over the store's device list. FindDeviceListDev searches it, and
        /// NetworkAllowUserChangeProcessing walks it, so it includes devices that the filtered
        /// views hide.
        /// </summary>
        private NMIDeviceList masterDeviceList;
        /// <summary>
        /// Filtered view over the device list, exposed as DeviceList. It is built with false as its
        /// third argument, whereas the other three filtered views get true.
        /// </summary>
        private NMIFilteredDeviceList deviceList;
        private NMIFilteredDeviceList codeUpdateDeviceList;
        /// <summary>
        /// These three code-update lists wrap the store's CodeUpdate collections with the flag pair
        /// (false, true), the reverse of the master list's (true, false).
        /// </summary>
        private NMIDeviceList codeUpdateDevicesToUpdate;
        private NMIDeviceList codeUpdateDevicesUpdated;
        private NMIDeviceList codeUpdateDevicesUpdateFailed;
        private NMIFilteredDeviceList filteredDeviceList;
        private NMIFilteredDeviceList vdcCapableDeviceList;
        private NMISerialSlotInfoList serialSlotInfoList;
        private NMIAudioSlotInfoList audioSlotInfoList;
        private NMIUpdFileInfoList updFileInfoList;
        private NMIAudioInputChanList activeInputChannelList;
        private NMIAudioOutputChanList activeOutputChannelList;
        private NMIAudioInputChanList inputChannelList;
        private NMIAudioOutputChanList outputChannelList;
        private NMIEventLog systemEventLog;
        /// <summary>
        /// These shared objects are returned in place of null, for example by FindDeviceListDev
        /// when nothing matches. They are static, so every new instance overwrites them with
        /// wrappers around its own store's dummy items. Until the first constructor runs they are
        /// still null.
        /// </summary>
        internal static NMIDevice nullDevice;
        internal static NMIAudioInputChan nullAudioInChan;
        internal static NMIAudioOutputChan nullAudioOutChan;
        internal static NMIVdcPort nullVdcPort;


        #endregion // private_members

        /// <summary>
        /// Constructs the NetworkManagerInterface that provides access to communications ports and network information.
        /// </summary>
        public NetworkManagerInterface() : base(new Pro64AnetNimApi(), null)
        {

            // Must come first, because every later step in the constructor reads ds.
            ds = _api.DS;

            systemEventLog = new NMIEventLog(_api, this);
            // Debug events are logged if the command line contains the flag constant. The next
            // line ORs in the environment variable check, so either source alone turns logging on
            // and neither can turn it off.
            systemEventLog.LogDebugEvents = Environment.CommandLine.Contains(CommandLineArgsConst.CLLogDebugEvents);
            systemEventLog.LogDebugEvents |= (Environment.GetEnvironmentVariable(CommandLineArgsConst.EnvLogDebugEvents) == CommandLineArgsConst.Affirmative);

            // Built before codeUpdateUpdatingDevice is assigned, so CodeUpdateUpdatingDevice
            // returns an object from the start and never null.
            nullDevice = new NMIDevice(_api, this, ds.DummyDevice, null);
            codeUpdateUpdatingDevice = nullDevice;


            nullAudioInChan = new NMIAudioInputChan(_api, this, ds.DummyAudioInChan, null);
            nullAudioOutChan = new NMIAudioOutputChan(_api, this, ds.DummyAudioOutChan, null);
            nullVdcPort = new NMIVdcPort(_api, this, ds.DummyVdcPort, null);

            /// <summary>
            /// Get the master device list.
            /// </summary>
            masterDeviceList = new NMIDeviceList(_api, this, ds.DeviceList, true, false);

            /// <summary>
            /// Get the code update device lists
            /// </summary>
            codeUpdateDevicesToUpdate = new NMIDeviceList(_api, this, ds.CodeUpdate.DevicesToUpdate, false, true);
            // All three code-update lists share the same flag pair and are read-only through their
            // properties. UpdatingDevice_CurrentChanged tracks the device being updated
            // separately.
            codeUpdateDevicesUpdated = new NMIDeviceList(_api, this, ds.CodeUpdate.DevicesUpdated, false, true);
            codeUpdateDevicesUpdateFailed = new NMIDeviceList(_api, this, ds.CodeUpdate.DevicesUpdateFailed, false, true);
            /// <summary>
            /// Get the Network Information lists.
            /// </summary>
            serialSlotInfoList = new NMISerialSlotInfoList(_api, this);
            // The slot information lists take no store collection. They get their data through the
            // API object.
            audioSlotInfoList = new NMIAudioSlotInfoList(_api, this);
            updFileInfoList = new NMIUpdFileInfoList(_api, this, true);
            // The active lists and the complete lists wrap different store collections,
            // ActiveAudioInChanList and AudioInChanList, so a channel can appear in one and not
            // the other.
            activeInputChannelList = new NMIAudioInputChanList(_api, this, ds.Network.ActiveAudioInChanList, false);
            activeOutputChannelList = new NMIAudioOutputChanList(_api, this, ds.Network.ActiveAudioOutChanList, false);
            inputChannelList = new NMIAudioInputChanList(_api, this, ds.Network.AudioInChanList, false);
            outputChannelList = new NMIAudioOutputChanList(_api, this, ds.Network.AudioOutChanList, false);

            /// <summary>
            /// Create filters for the master device list.
            /// </summary>
            deviceList = new NMIFilteredDeviceList(_api, this, false);
            // deviceList drops uninitialized devices and refilters automatically.
            // codeUpdateDeviceList does the same and also keeps itself sorted. filteredDeviceList
            // and vdcCapableDeviceList set no auto-filter here, so ForceInterfaceSync's explicit
            // ApplyFilter calls matter for them.
            deviceList.ExcludeUninitializedDevicesFilter = true;
            deviceList.AutoFilterList = true;
            codeUpdateDeviceList = new NMIFilteredDeviceList(_api, this, true);
            codeUpdateDeviceList.ExcludeUninitializedDevicesFilter = true;
            codeUpdateDeviceList.AutoFilterList = true;
            codeUpdateDeviceList.AutoSortList = true;
            filteredDeviceList = new NMIFilteredDeviceList(_api, this, true);
            filteredDeviceList.ExcludeUninitializedDevicesFilter = true;
            vdcCapableDeviceList = new NMIFilteredDeviceList(_api, this, true);
            // The VDC view is narrowed by a method call instead of a filter property. Unlike the
            // other three views, it sets no uninitialized-device exclusion here.
            vdcCapableDeviceList.ExcludeNonVdcCapableDevices();

            // Subscribe to property value changes.
            _api.DS.DataItemChangedEvent.AddEventHandler(this);
        }

        /// <summary>
        ///  <para>
        ///  Indicates how the Network Manager application is interacting with the network.
        ///  </para>
        /// </summary>
        public ApiExecMode ExecMode
        {
            get
            {
                // Passes straight through to the API. When a data item named ExecMode changes,
                // OnDataItemChanged runs ExecMode_CurrentChanged, which reapplies the list
                // filters.
                return _api.ExecMode;
            }
            set
            {
                _api.ExecMode = value;
            }
        }

        /// <summary>
        /// The current system date and time.
        /// </summary>
        public DateTime CurrentTime
        {
            get
            {
                // Returns the value held in the store's data item, not DateTime.Now, so it is only
                // as current as the store's last update.
                return ds.CurrentTime.Value;
            }
        }

        /// <summary>
        /// <para>
        /// The connection type used in communicating with the device via the serial (COM) port.
        /// </para>
        /// </summary>
        public ConnectionType ComPortConnectionType
        {
            get
            {
                return ds.Local.ComPortConnectionType.Value;
            }
        }

        /// <summary>
        /// <para>
        /// The name of the system serial port used for communicating with the device.
        /// </para>
        /// <para>
        /// This app instance can only communicate with one device via one serial port.
        /// </para>
        /// </summary>
        public string ComPortName
        {
            get { return ds.Local.ComPortName.Value; }
            // The setter only writes the data item. Any notification comes back through
            // OnDataItemChanged under the data item's own name, not under this property's name.
            set { ds.Local.ComPortName.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Indicates if the system serial port used for communicating with the device
        /// is open or closed.
        /// </para>
        /// <para>
        /// This app instance can only communicate with one device via one serial port.
        /// </para>
        /// </summary>
        public bool ComPortOpenFlag
        {
            get
            {
                return ds.Local.ComPortOpenFlag.Value;
            }
            set
            {
                // Writing this property writes the store flag. Whatever open or close work follows
                // is driven from the store side, not from this class.
                ds.Local.ComPortOpenFlag.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Enables/disables echoing data to UDP ports.
        /// </para>
        /// </summary>
        public bool DebugPortEchoFlag
        {
            get
            {
                // Property notifications carry di.Name, so a binding on this property updates only
                // if the store item's name matches the property name. That applies to every
                // property here whose name differs from its item, such as this one and EchoRxPort.
                return ds.Local.ComPortDataEchoToUdpFlag.Value;
            }
            set
            {
                ds.Local.ComPortDataEchoToUdpFlag.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Specifies the UDP port to echo send RX data packets received from a device.
        /// </para>
        /// </summary>
        public int EchoRxPort
        {
            get
            {
                return ds.Local.ComPortRxDataEchoUdpPort.Value;
            }
            set
            {
                ds.Local.ComPortRxDataEchoUdpPort.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Specifies the UDP port to echo send TX data packets sent to a device.
        /// </para>
        /// </summary>
        public int EchoTxPort
        {
            get
            {
                return ds.Local.ComPortTxDataEchoUdpPort.Value;
            }
            set
            {
                ds.Local.ComPortTxDataEchoUdpPort.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Network synchronization progress (0 - 100%) is updated as the API queries the network for their
        /// device type, name and status information.
        /// </para>
        /// </summary>
        public int NetworkSyncProgress
        {
            get
            {
                return ds.Local.NetworkSyncProgress.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Current state of the Network Manager application's perception of the network.
        /// </para>
        /// <para>
        /// @see NetworkPresentId
        /// </para>
        /// </summary>
        public NetworkPresentId NetworkPresent
        {
            get { return ds.Local.NetworkPresent.Value; }
        }

        /// <summary>
        /// <para>
        /// The currently available system communications ports.
        /// </para>
        /// </summary>
        public List<string> PotentialDeviceConnectionPorts
        {
            get
            {
                // Returns a new copy on every call. Changing the returned list has no effect on
                // the store, and two calls never return the same list object.
                return new List<string>(ds.Local.PotentialDeviceConnectionPorts);
            }
        }

        /// <summary>
        /// <para>
        /// The interface object containing interfaces to API debugging values.
        /// </para>
        /// <para>
        /// @see NMIEventLog
        /// </para>
        /// </summary>
        public NMIEventLog SystemEventLog
        {
            get
            {
                return systemEventLog;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the number of transmit messages remaining to send. This can be used
        /// as a gauge to detect the time to synchronize with the deivce network.
        /// </para>
        /// </summary>
        public int UnsentTxMsgCt
        {
            get
            {
                // Read without .Value, unlike the neighbouring properties, so this is a plain
                // count taken at the moment of the call.
                return ds.Local.UnsentTxMsgCt;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the number of transmit messages sent by the API awaiting a response.
        /// This number can indicate that something is wrong in the TX path to the network.
        /// </para>
        /// </summary>
        public int OutstandingStatusRequestMsgCt
        {
            get
            {
                return ds.Local.OutstandingStatusRequestMsgCt;
            }
        }

        /// <summary>
        /// <para>
        /// Indicates if all devices on the network are operating in Auto-Mode.
        /// </para>
        /// </summary>
        public bool AutoModeFlag
        {
            // AutoModeFlag_IsChangePending reports whether a value written here is still pending.
            get { return ds.Network.AutoModeFlag.Value; }
            set { ds.Network.AutoModeFlag.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Setting this to true will cause the API to compute the Clock and Control signal audio slot Source-Attenuation values.
        /// </para>
        /// </summary>
        public bool CalcSAValuesFlag
        {
            get { return ds.Network.CalcSAValuesFlag.Value; }
            set { ds.Network.CalcSAValuesFlag.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Provides access to the Clock Master Device in the device list.
        /// </para>
        /// </summary>
        public NMIDevice ClockMasterDev
        {
            get
            {
                // Maps the store's DeviceData to its wrapper in the master list on every get,
                // using a linear search. It returns nullDevice when there is no clock master or
                // when no wrapper matches.
                return FindDeviceListDev(_api, this, ds.Network.ClockMasterDev.Value);
            }
        }

        /// <summary>
        /// <para>
        /// Provides access to the Control Master Device in the device list.
        /// </para>
        /// </summary>
        public NMIDevice ControlMasterDev
        {
            get
            {
                // Same lookup as ClockMasterDev. Its notification can be deferred by
                // ControlMasterDev_CurrentChanged until the device is initialized and the network
                // is up.
                return FindDeviceListDev(_api, this, ds.Network.ControlMasterDev.Value);
            }
        }

        /// <summary>
        /// <para>
        /// Network Manager (host device) network ID.
        /// </para>
        /// </summary>
        public ushort HostDeviceNetworkId
        {
            get
            {
                return ds.Network.HostDeviceNetworkId.Value;
            }
        }

        /// <summary>
        /// <para>
        /// When set to true, any attempts by the API to change a network parameter will be ignored.
        /// This is used by the application to defer API network updates, minimizing the amount of network traffic generated.
        /// For example, this mitigates updates sometimes generated when a new device appears on the network.
        /// </para>
        /// </summary>
        public bool IgnoreNetworkChanges
        {
            // A plain pass-through to the store flag. This class does not consult the flag in any
            // of its own methods.
            get { return ds.Network.IgnoreNetworkChanges.Value; }
            set { ds.Network.IgnoreNetworkChanges.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Indicates if all audio channel transmitters and receivers on the network are muted.
        /// </para>
        /// </summary>
        public bool MuteAllFlag
        {
            get { return ds.Network.MuteAllFlag.Value; }
            set { ds.Network.MuteAllFlag.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Determines if the API works in compatibility mode with Network Manager 2.0.
        /// </para>
        /// </summary>
        public bool NetworkManagementCapableFlag
        {
            get
            {
                return ds.Network.NetworkManagerCompatible.Value;
            }
            set
            {
                ds.Network.NetworkManagerCompatible.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Network sample rate (44.1kHz or 48kHz).
        /// </para>
        /// </summary>
        public SampleRateId SampleRate
        {
            get
            {
                return ds.Network.SampleRate.Value;
            }
            set
            {
                // The active channel lists expose the channels for the current sample rate, as
                // their documentation states. This setter only writes the store item.
                ds.Network.SampleRate.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Indicates if all device audio slot Source-Attenuation values have been
        /// stored for later use with the calculate function.
        /// </para>
        /// </summary>
        public bool SAStoredValueFlag
        {
            get { return ds.Network.SAStoredValueFlag.Value; }
            set { ds.Network.SAStoredValueFlag.Value = value; }
        }

        internal NMIDeviceList MasterDeviceList
        {
            get
            {
                // Internal accessor used by the static FindDeviceListDev and by
                // NetworkAllowUserChangeProcessing. The public views expose filtered lists
                // instead.
                return masterDeviceList;
            }
        }

        /// <summary>
        /// <para>
        /// The primary list of devices provied by the application.
        /// </para>
        /// <para>
        /// @see NMIDeviceList
        /// </para>
        /// </summary>
        public NMIDeviceList DeviceList
        {
            get
            {
                // The field is an NMIFilteredDeviceList returned as its NMIDeviceList base type,
                // so callers see the filtered view, not the master list.
                return deviceList;
            }
        }

        /// <summary>
        /// <para>
        /// A filtered list of devices provied by the application.
        /// </para>
        /// <para>
        /// @see NMIFilteredDeviceList
        /// </para>
        /// </summary>
        public NMIFilteredDeviceList FilteredDeviceList
        {
            get
            {
                return filteredDeviceList;
            }
        }

        /// <summary>
        /// <para>
        /// A list of the serial slots and their characteristics for all devices on the network.
        /// </para>
        /// <para>
        /// @see NMISerialSlotInfoList
        /// </para>
        /// </summary>
        public NMISerialSlotInfoList SerialSlotList
        {
            get
            {
                return serialSlotInfoList;
            }
        }

        /// <summary>
        /// <para>
        /// A list of the audio slots and their characteristics for all devices on the network.
        /// </para>
        /// <para>
        /// @see NMIAudioSlotInfoList
        /// </para>
        /// </summary>
        public NMIAudioSlotInfoList AudioSlotList
        {
            get
            {
                return audioSlotInfoList;
            }
        }

        /// <summary>
        /// <para>
        /// A list of the devices on the network that suport VDC and their characteristics.
        /// </para>
        /// <para>
        /// @see NMIDeviceList
        /// </para>
        /// </summary>
        public NMIDeviceList VdcCapableDeviceList
        {
            get
            {
                // Returns the filtered VDC view under the base list type, as DeviceList does.
                return vdcCapableDeviceList;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the list of active input channels for the current sample rate.
        /// </para>
        /// <para>
        /// @see NMIAudioInputChanList
        /// @see NetworkManagerInterface.SampleRate
        /// </para>
        /// </summary>
        public NMIAudioInputChanList ActiveAudioInputChannelList
        {
            get
            {
                return activeInputChannelList;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the list of active output channels for the current sample rate.
        /// </para>
        /// <para>
        /// @see NMIAudioOutputChanList
        /// @see NetworkManagerInterface.SampleRate
        /// </para>
        /// </summary>
        public NMIAudioOutputChanList ActiveAudioOutputChannelList
        {
            get
            {
                return activeOutputChannelList;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the complete list of input channels for both sample rates.
        /// </para>
        /// <para>
        /// @see NMIAudioInputChanList
        /// </para>
        /// </summary>
        public NMIAudioInputChanList AudioInputChannelList
        {
            get
            {
                return inputChannelList;
            }
        }

        /// <summary>
        /// <para>
        /// Returns the complete list of output channels for both sample rates.
        /// </para>
        /// <para>
        /// @see NMIAudioOutputChanList
        /// </para>
        /// </summary>
        public NMIAudioOutputChanList AudioOutputChannelList
        {
            get
            {
                return outputChannelList;
            }
        }

        /// <summary>
        /// <para>
        /// Incremented by the size of the last frame sent to a device during a FW update.
        /// </para>
        /// </summary>
        public int CodeUpdateBytesPerSec
        {
            get
            {
                // Changes to items under /CodeUpdate/ are reported with a CodeUpdate prefix. An
                // item named BytesPerSec therefore raises CodeUpdateBytesPerSec, which matches
                // this property name.
                return ds.CodeUpdate.BytesPerSec.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Tracks the number of bytes downloaded to a device during a FW update.
        /// </para>
        /// </summary>
        public int CodeUpdateBytesSent
        {
            get
            {
                return ds.CodeUpdate.BytesSent.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Set this to true to stop the device firmware update in progress.
        /// </para>
        /// </summary>
        public bool CodeUpdateCancelUpdatesFlag
        {
            get
            {
                return ds.CodeUpdate.CancelUpdatesFlag.Value;
            }
            set
            {
                // Only writes the store flag. The update task that reads the flag is driven from
                // the store side.
                ds.CodeUpdate.CancelUpdatesFlag.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// The set of devices present in the last code update file request.
        /// </para>
        /// <para>
        /// @see NMIDeviceList
        /// </para>
        /// </summary>
        public NMIDeviceList CodeUpdateDeviceList
        {
            get
            {
                return codeUpdateDeviceList;
            }
        }

        /// <summary>
        /// <para>
        /// Set this to true to start a device firmware update.
        /// </para>
        /// </summary>
        public bool CodeUpdateDoUpdatesFlag
        {
            get
            {
                return ds.CodeUpdate.DoUpdatesFlag.Value;
            }
            set
            {
                // Setting this to true starts the update, as the summary states. The getter
                // returns the store's current value, which the store side may change afterwards.
                ds.CodeUpdate.DoUpdatesFlag.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// The elapsed time since the code update task was started.
        /// </para>
        /// </summary>
        public TimeSpan CodeUpdateDuration
        {
            get
            {
                return ds.CodeUpdate.Duration.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Estimates the time it will take for all of the firmware updates to complete.
        /// </para>
        /// </summary>
        public TimeSpan CodeUpdateEstTimeRemaining
        {
            get
            {
                return ds.CodeUpdate.EstTimeRemaining.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Current percentage of device update complete.
        /// </para>
        /// </summary>
        public int CodeUpdatePercentComplete
        {
            get
            {
                return ds.CodeUpdate.PercentComplete.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Indicates the app needs to reload the list of firmware update files.
        /// </para>
        /// </summary>
        public bool CodeUpdateRefreshUpdFileList
        {
            get
            {
                // The store flag can be written by either side. OnDataItemChanged reports its
                // changes as CodeUpdateRefreshUpdFileList.
                return ds.CodeUpdate.RefreshUpdFileList.Value;
            }
            set
            {
                ds.CodeUpdate.RefreshUpdFileList.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// The system time a code update pass started.
        /// </para>
        /// </summary>
        public System.DateTime CodeUpdateStartTime
        {
            get
            {
                return ds.CodeUpdate.StartTime.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Firmware update transfer state.
        /// </para>
        /// <para></para>
        /// <para>
        /// @see CodeUpdateStateId
        /// </para>
        /// </summary>
        public CodeUpdateStateIdEnum CodeUpdateStatus
        {
            get
            {
                return ds.CodeUpdate.Status.Value;
            }
        }

        /// <summary>
        /// <para>
        /// The elapsed time since the first code update task was started.
        /// </para>
        /// </summary>
        public TimeSpan CodeUpdateTotalDuration
        {
            get
            {
                return ds.CodeUpdate.TotalDuration.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Time estimate for all passes of device firmware update.
        /// </para>
        /// </summary>
        public TimeSpan CodeUpdateTotalEstTimeRemaining
        {
            get
            {
                return ds.CodeUpdate.TotalEstTimeRemaining.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Current total percentage of device update complete.
        /// </para>
        /// </summary>
        public int CodeUpdateTotalPercentComplete
        {
            get
            {
                return ds.CodeUpdate.TotalPercentComplete.Value;
            }
        }

        /// <summary>
        /// <para>
        /// Indicates that of all the devices that can be updated, only those
        /// that have firmware update files for them will be updated.
        /// </para>
        /// </summary>
        public bool CodeUpdateUpdateAllDevicesFlag
        {
            get
            {
                return ds.CodeUpdate.UpdateAllDevices.Value;
            }
            set
            {
                ds.CodeUpdate.UpdateAllDevices.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// The device currently undergoing a firmware update.
        /// </para>
        /// <para>
        /// @see NMIDevice
        /// </para>
        /// </summary>
        public NMIDevice CodeUpdateUpdatingDevice
        {
            get
            {
                // Never null. It starts as nullDevice, and UpdatingDevice_CurrentChanged replaces
                // it with either nullDevice or a fresh wrapper.
                return codeUpdateUpdatingDevice;
            }
        }

        /// <summary>
        /// <para>
        /// Firmware update files that have not been matched up to devices for update.
        /// </para>
        /// </summary>
        public NMIDeviceList CodeUpdateDevicesToUpdate
        {
            get
            {
                return codeUpdateDevicesToUpdate;
            }
        }

        /// <summary>
        /// <para>
        /// Device firmware update files that have been succesfully used for update.
        /// </para>
        /// </summary>
        public NMIDeviceList CodeUpdateDevicesUpdated
        {
            get
            {
                return codeUpdateDevicesUpdated;
            }
        }

        /// <summary>
        /// <para>
        /// Device firmware update files that failed a firmware update.
        /// </para>
        /// </summary>
        public NMIDeviceList CodeUpdateDevicesUpdateFailed
        {
            get
            {
                return codeUpdateDevicesUpdateFailed;
            }
        }

        /// <summary>
        /// <para>
        /// The location of the device firmware update (*.UPD) files where the
        /// device list is populated from.
        /// </para>
        /// </summary>
        public string CodeUpdateUpdDirPath
        {
            get
            {
                return ds.CodeUpdate.UpdDirPath.Value;
            }
            set
            {
                ds.CodeUpdate.UpdDirPath.Value = value;
            }
        }

        /// <summary>
        /// <para>
        /// Firmware update file (*.UPD) list used to update deivces on the network.
        /// </para>
        /// </summary>
        public NMIUpdFileInfoList CodeUpdateUpdFileList
        {
            get
            {
                return updFileInfoList;
            }
        }

        public bool AutoModeFlag_IsChangePending
        {
            get
            {
                // Reads the data item's IsChangePending flag instead of its value. That lets a UI
                // tell a written but unconfirmed AutoModeFlag from its current value.
                return ds.Network.AutoModeFlag.IsChangePending;
            }
        }

        public bool MuteAllFlag_IsChangePending
        {
            get
            {
                // Same as AutoModeFlag_IsChangePending, but for the MuteAllFlag data item.
                return ds.Network.MuteAllFlag.IsChangePending;
            }
        }

        /// <summary>
        /// <para>
        /// ComTest active flag. ComTest exchanges messages continually between
        /// this device and a device under test.
        /// </para>
        /// </summary>
        public bool ComTestActive
        {
            get { return ds.Local.ComTestActive.Value; }
            // The start and stop flag for ComTest. The counters and times below are read-only and
            // are supplied by the store.
            set { ds.Local.ComTestActive.Value = value; }
        }

        /// <summary>
        /// <para>
        /// Number of COMTEST messages sent to the device
        /// </para>
        /// </summary>
        public int ComTestPacketsSent
        {
            get { return ds.Local.ComTestPacketsSent.Value; }
        }

        /// <summary>
        /// <para>
        /// Number of COMTEST messages received from the device
        /// </para>
        /// </summary>
        public int ComTestPacketsReceived
        {
            get { return ds.Local.ComTestPacketsReceived.Value; }
        }

        /// <summary>
        /// <para>
        /// Number of detected receive errors in the device's test messages.
        /// </para>
        /// </summary>
        public int ComTestFarEndRxError
        {
            // The getter names differ from the item names, for example
            // ComTestPacketsFarEndRxError. Notifications carry the item name, as with the echo
            // properties.
            get { return ds.Local.ComTestPacketsFarEndRxError.Value; }
        }

        /// <summary>
        /// <para>
        /// Number of detected receive errors in this PC's test messages.
        /// </para>
        /// </summary>
        public int ComTestNearEndRxError
        {
            get { return ds.Local.ComTestPacketsNearEndRxError.Value; }
        }

        /// <summary>
        /// <para>
        /// ComTest execution start time.
        /// </para>
        /// </summary>
        public System.DateTime ComTestStartTime
        {
            get { return ds.Local.ComTestStartTime.Value; }
        }

        /// <summary>
        /// <para>
        /// ComTest execution time so far.
        /// </para>
        /// </summary>
        public TimeSpan ComTestDuration
        {
            get { return ds.Local.ComTestDuration.Value; }
        }

        /// <summary>
        /// This property allows a host app temporarily to block ApplyUserChanges processing. This is useful for
        /// deferring changes in UI bindings while updates from the app are processed and the app wants the
        /// UI to be updated to reflect new values.
        /// </summary>
        public bool NetworkAllowUserChangeProcessing
        {
            set
            {
                // This property is set-only. It pushes the value to every device in the unfiltered
                // master list, including uninitialized devices the filtered views hide. Devices
                // added later are not touched, so the value must be set again after new devices
                // appear.
                foreach (NMIDevice dev in MasterDeviceList)
                {
                    dev.AllowUserChangeProcessing = value;
                }
            }
        }


        /// <summary>
        /// <para>
        /// <b>Debug helper method. Dumps application state to an XML file.</b>
        /// </para>
        /// <para>
        /// This function is provided to assist in detecting errors or analyzing
        /// the network state during development.
        /// </para>
        /// </summary>
        public bool DumpStateToXmlFile(string filename)
        {
            // Returns the API's own success result unchanged.
            return _api.DumpStateToXmlFile(filename);
        }

        /// <summary>
        /// Provides notification of network change events.
        /// </summary>
        /// <param name="di">DataItem changed event object.</param>
        /// <param name="e">DataItem changed event arguments.</param>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Items whose full name contains /Devices/ are ignored here. Change types other than
            // CURRENT_CHANGED and PENDING_CHANGE_ERROR are ignored as well.
            if (!di.FQName.Contains("/Devices/"))
            {
                if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
                {
                    // The three short-name checks run before the /CodeUpdate/ path check, so an
                    // item with one of these names is handled by its special case wherever it
                    // sits.
                    if (e.Name == "NetworkPresent")
                    {
                        // There are potentially two settings in the queue to notify the UI about:
                        // control and clock master devices. To avoid the UI going through its pointer
                        // switching sequence twice, wait until the network is finish rebinding and
                        // reporting other changes, the report these two exceptions.
                        NetworkPresent_CurrentChanged(di, e);
                        // Deferred master notifications are flushed before NetworkPresent itself
                        // is announced, so the UI sees the master changes first.
                        OnPropertyValueChanged(di.Name);
                    }
                    else if (e.Name == "ClockMasterDev")
                    {
                        // Not forwarded directly. The handler may hold the notification back until
                        // the new clock master is initialized.
                        ClockMasterDev_CurrentChanged(di, e);
                    }
                    else if (e.Name == "ControlMasterDev")
                    {
                        ControlMasterDev_CurrentChanged(di, e);
                    }
                    else if (e.FQName.Contains("/CodeUpdate/"))
                    {
                        // The updating device needs a new wrapper object, not just a name-based
                        // notification, so it goes to its own handler.
                        if (e.Name == "UpdatingDevice")
                        {
                            UpdatingDevice_CurrentChanged(di, e);
                        }
                        else
                        {
                            // Example: a CodeUpdate item named PercentComplete raises
                            // CodeUpdatePercentComplete, matching the public property name.
                            OnPropertyValueChanged("CodeUpdate" + di.Name);
                        }
                    }
                    else if (e.Name == "ExecMode")
                    {
                        // Only reapplies the filters. No ExecMode property notification is raised
                        // from this branch.
                        ExecMode_CurrentChanged(di, e);
                    }
                    else
                    {
                        // Every other change is reported under the data item's own name.
                        OnPropertyValueChanged(di.Name);
                    }
                }
                else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
                {
                    // Errors follow the same naming rule as value changes. NetworkPresent and the
                    // master items get no special handling here.
                    if (e.FQName.Contains("/CodeUpdate/"))
                    {
                        OnPropertyErrored("CodeUpdate" + di.Name, e);
                    }
                    else
                    {
                        OnPropertyErrored(di.Name, e);
                    }
                }
            }
        }

        /// <summary>
        /// <para>
        /// Create a new device and add it to the list of devices maintained
        /// by the API.
        /// </para>
        /// </summary>
        /// <param name="type">Type code of the new device.</param>
        /// <param name="devTypeDescription">Device type name.</param>
        /// <param name="uniqueId">Global Unique ID assiciated with the new object.</param>
        /// <param name="ts">The "time last heard from" assigned to the new device.</param>
        /// <returns>A reference to the newly created object, or null if the list is not in a mode where adding new devices is supported.</returns>
        public NMIDevice CreateDeviceListItem(DeviceTypeId type, string devTypeDescription, Guid uniqueId, DateTime ts)
        {
            // Stays null when ExecMode is API_EXEC_LIVE_MODE or when AddDevice returns null. If the add
            // succeeds but no wrapper matches, FindDeviceListDev yields nullDevice instead.
            NMIDevice mgrDev = null;
            if (ExecMode != ApiExecMode.API_EXEC_LIVE_MODE)
            {
                // This device isn't normally dependent on the network, but
                // we fib to set the network present state so we can sync.
                ds.Local.NetworkPresent.Value = NetworkPresentId.GATHERING_NETWORK_INFO;

                // When the store accepts the device, the method turns on the compatibility flag
                // and looks up the device's wrapper.
                DeviceData mgDev = ds.DeviceList.AddDevice(type, devTypeDescription, uniqueId, ts);
                if (mgDev != null)
                {
                    // Set up compatibility mode as soon as we know that we are not the master.
                    ds.Network.NetworkManagerCompatible.Value = true;
                    // The wrapper comes from the master list, so it is the same instance a later
                    // lookup of this device returns.
                    mgrDev = FindDeviceListDev(_api, this, mgDev);
                }

                // Reapplies all four filters so the new device shows up in the filtered views at
                // once.
                ForceInterfaceSync();

                // Always set to NETWORK_INFO_READY after the add attempt, whether it succeeded or not and
                // whatever the earlier state was. When that change reaches
                // NetworkPresent_CurrentChanged, it flushes any deferred master notifications.
                ds.Local.NetworkPresent.Value = NetworkPresentId.NETWORK_INFO_READY;
            }
            return mgrDev;
        }
        /// <summary>
        /// Linear search of the master list for a wrapper whose Dev equals devRef. It returns the
        /// first match, or nullDevice when devRef is null or nothing matches. Because nullDevice is
        /// static, this returns null before any instance has been constructed.
        /// </summary>
        public static NMIDevice FindDeviceListDev(Pro64AnetNimApi api, NetworkManagerInterface top, DeviceData devRef)
        {
            NMIDevice foundDevice = nullDevice;
            if (devRef != null)
            {
                for (int i = 0; i < top.MasterDeviceList.Count; i++)
                {
                    if (top.MasterDeviceList[i].Dev.Equals(devRef))
                    {
                        foundDevice = top.MasterDeviceList[i];
                        // Setting i to Count ends the loop after the first match.
                        i = top.MasterDeviceList.Count;
                    }
                }
            }
            return foundDevice;
        }

        /// <summary>
        /// <para>
        /// Retrieves a referece to a device list item that is properly referenced
        /// by the interface.
        /// </para>
        /// <para>
        /// This method addresses a problem with arrays of structures used as
        /// parameters in a List control. Normally, list data passed to a .NET
        /// list control is passed via a property that wraps a list of managed
        /// objects. This transition results in the loss of reference persistence
        /// when the properties are not accessed via a reference. This can cause
        /// problems if, for example, a reference to a device list item is retrieved
        /// from a call to DeviceList, stored and used at some point in the future.
        /// It could be that no reference to the object exists, because the property used to
        /// get and cache the wrapped list creates a new reference every time it is
        /// called. There is a copy constructor that creates a new reference to the
        /// answer to the property call. This method returns a reference that is
        /// attached to the object and held in an array. As a consequence the client
        /// should call the cleanup routine to avoid the list creating and holding
        /// references after they are no longer needed.
        /// </para>
        /// </summary>
        /// <param name="devRef">The device whose reference is needed.</param>
        /// <returns></returns>
        public NMIDevice GetPersistentDevReference(NMIDevice devRef)
        {
            // Throws NullReferenceException when devRef is null, because devRef.Dev is read. For
            // the same device it returns the same master-list wrapper on every call.
            return FindDeviceListDev(_api, this, devRef.Dev);
        }

        /// <summary>
        /// Clears lists ands forces a data binding update. All the devices on the
        /// network will attempt to enumerate after this function is called. This function
        /// is intended to simulate a power-on state.
        /// </summary>
        public void ClearDeviceList()
        {
            // The order matters. The API clears first, the filters then rebuild the views from the
            // emptied store, and the binding resets make bound controls reread the result.
            _api.ClearDeviceList();
            ForceInterfaceSync();
            CodeUpdateDeviceList.ResetBindings();
            DeviceList.ResetBindings();
            FilteredDeviceList.ResetBindings();
        }

        /// <summary>
        /// <para>
        /// Instructs the API to calculate the device source and attenuation
        /// settings that should be applied automatically by the target device to
        /// result in the Control and Clock channels having equal power delivered
        /// to the audio tranmitters and receivers.
        /// </para>
        /// <para>
        /// Before this method is called, an audio slot with CLOCK and CONTROL
        /// channels must be connected to a transmitter and receiver. The audio
        /// slot defined as the control master will be used to calculate the parameters
        /// of all other device in the network.
        /// </para>
        /// </summary>
        public void CalculateSAValues()
        {
            // Only sets the flag and returns at once. The calculation itself is triggered by the
            // store seeing CalcSAValuesFlag become true.
            CalcSAValuesFlag = true;
        }

        /// <summary>
        /// <para>
        /// Compare the current network layout with the configuration stored in the host device.
        /// </para>
        /// </summary>
        /// <returns>
        /// <para>
        /// A validation enumerator indicating the results of the comparison.
        /// </para>
        /// <para>
        /// @see DataValidationStatus
        /// </para>
        /// </returns>
        public DataValidationStatus ValidateDataStores()
        {
            // The result stays SUCCESS unless ValidateData throws. Which exception type escapes
            // decides which error status is returned.
            DataValidationStatus validationStatus = DataValidationStatus.DATA_VALIDATION_SUCCESS;
            try
            {
                if (ds.ValidateData())
                {
                    _api.WriteEventLogEntry(EventLogServerityId.ERROR, StringTable.GetString(StringId.STRING_DATA_VALIDATION_SUCCESSFUL));
                }
            }
            catch (DeviceDuplicateAudioResourceAllocationException dup)
            {
                // The specific exception types must be caught before the general Exception,
                // because C# rejects a catch clause that follows a broader one.
                validationStatus = DataValidationStatus.DATA_VALIDATION_AUDIO_SLOT_RESOURCE_ERROR;
                _api.WriteEventLogEntry(EventLogServerityId.ERROR, dup.Message);
            }
            catch (DeviceDuplicateVdcResourceAllocationException dup)
            {
            validationStatus = DataValidationStatus.DATA_VALIDATION_VDC_SLOT_RESOURCE_ERROR;
                _api.WriteEventLogEntry(EventLogServerityId.ERROR, dup.Message);
            }
            catch (Exception e)
            {
                // Any other exception becomes PARAMETER_CONFLICT_ERROR, with its message written
                // to the event log.
                validationStatus = DataValidationStatus.DATA_VALIDATION_PARAMETER_CONFLICT_ERROR;
                _api.WriteEventLogEntry(EventLogServerityId.ERROR, e.Message);
            }
            return validationStatus;
        }

        /// <summary>
        /// <para>
        /// Converts a module enumerator into a short string representing the module.
        /// </para>
        /// <example>ModuleTypeId.DGP produces a description "DGP"</example>
        /// </summary>
        /// <param name="id">Module model we want the short abbreviated name string for.</param>
        /// <returns></returns>
        public string GetModuleNameStringFromID(ModuleTypeId id)
        {
            // A direct table lookup by id with no fallback, so the outcome for an id missing from
            // the table depends on that table's indexer.
            return AllFrameModuleTypeTable.NameStrings[id];
        }

        /// <summary>
        /// <para>
        /// Converts a module enumerator into a full, human-readble string representing the module.
        /// </para>
        /// <example>ModuleTypeId.DGP produces a description "Basic Audio signal processor"</example>
        /// </summary>
        /// <param name="id">Module model we want the manual DESCRIPTION for.</param>
        /// <returns></returns>
        public string GetModuleDescStringFromID(ModuleTypeId id)
        {
            return AllFrameModuleTypeTable.DescStrings[id];
        }

        #region private_methods

        /// <summary>
        /// Sets up the network present interface change notification.
        /// </summary>
        /// <param name="di">DataItem reference.</param>
        /// <param name="e">.NET event arguments.</param>
        private void NetworkPresent_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // If the network present item changed AND the network is now up,
            // send any pending address change notifications.
            if (NetworkPresent == NetworkPresentId.NETWORK_INFO_READY)
            {
                // These run only when the network is up. Control master is reported before clock
                // master, and each flag is cleared so each deferred change is reported once. If
                // the network is not up, the flags are kept for a later NetworkPresent change.
                if (reportCtrlMChange)
                {
                    OnPropertyValueChanged("ControlMasterDev");
                    reportCtrlMChange = false;
                }
                if (reportClkMChange)
                {
                    OnPropertyValueChanged("ClockMasterDev");
                    reportClkMChange = false;
                }
            }
        }
        /// <summary>
        /// These are set when a master moves to an uninitialized device and cleared when the
        /// network comes up. Several deferrals in a row collapse into a single notification.
        /// </summary>
        private bool reportClkMChange = false;
        private bool reportCtrlMChange = false;

        /// <summary>
        /// Sets up the clock master change notification.
        /// </summary>
        /// <param name="di">DataItem reference.</param>
        /// <param name="e">.NET event arguments.</param>
        private void ClockMasterDev_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // If the device at the clock master address location is null or the device has all the info types that
            // match the requested list in the constructor, we report a change.Otherwise we wait until the
            // enumeration for that device has finished.
            if (ds.Network.ClockMasterDev.Value == null || ds.Network.ClockMasterDev.Value.IsDeviceInitialized())
            {
                // Reported at once when there is no clock master or the device is initialized.
                // Example: the master moves to a device still enumerating, so the flag is set, and
                // the notification fires on the next NetworkPresent change that finds the network
                // up. The device finishing initialization does not report the change by itself.
                OnPropertyValueChanged("ClockMasterDev");
            }
            else
            {
                reportClkMChange = true;
            }
        }

        /// <summary>
        /// Sets up the control master change notification.
        /// </summary>
        /// <param name="di">DataItem reference.</param>
        /// <param name="e">.NET event arguments.</param>
        private void ControlMasterDev_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // If the device at the control master address location is null or the device has all the info types that
            // match the requested list in the constructor, we report a change.Otherwise we wait until the
            // enumeration for that device has finished.
            if (ds.Network.ControlMasterDev.Value == null || ds.Network.ControlMasterDev.Value.IsDeviceInitialized())
            {
                // Same rule as the clock master, using reportCtrlMChange.
                OnPropertyValueChanged("ControlMasterDev");
            }
            else
            {
                reportCtrlMChange = true;
            }
        }

        /// <summary>
        /// Create a device reference for the device being updated if it exists.
        /// </summary>
        /// <param name="di">DataItem reference.</param>
        /// <param name="e">.NET event arguments.</param>
        private void UpdatingDevice_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            NMIDevice uDev = nullDevice;
            if (ds.CodeUpdate.UpdatingDevice.Value != null)
            {
                // Builds a new wrapper with no container on every change, instead of looking the
                // device up in the master list. It is therefore a different object from the one in
                // DeviceList for the same device.
                uDev = new NMIDevice(_api, this, ds.CodeUpdate.UpdatingDevice.Value, null);
            }
            codeUpdateUpdatingDevice = uDev;
            OnPropertyValueChanged("CodeUpdateUpdatingDevice");
        }
        /// <summary>
        /// Set in the constructor and replaced only by UpdatingDevice_CurrentChanged.
        /// </summary>
        private NMIDevice codeUpdateUpdatingDevice;

        /// <summary>
        /// Forces the filters that control the interface filtered list to be applied 
        /// immediatly. This is done when live data updates cannot be used, such as
        /// when the API is not in a network initialized state.
        /// </summary>
        private void ForceInterfaceSync()
        {
            // Reapplies only the four filtered views. The master list, code-update lists and
            // channel lists are left untouched.
            deviceList.ApplyFilter();
            codeUpdateDeviceList.ApplyFilter();
            filteredDeviceList.ApplyFilter();
            vdcCapableDeviceList.ApplyFilter();
        }

        /// <summary>
        /// Changes the mode of the API.
        /// </summary>
        /// <param name="di">DataItem reference.</param>
        /// <param name="e">.NET event arguments.</param>
        private void ExecMode_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Unboxes the new value as ApiExecMode, which is a different enum from
            // NetworkPresentId. Any mode other than API_EXEC_LIVE_MODE forces the views to refilter.
            if ((ApiExecMode)e.CurrentValue != ApiExecMode.API_EXEC_LIVE_MODE)
            {
                // When debugging, no notifications will be echoed from
                // the API, so force a list sync here.
                ForceInterfaceSync();
            }
        }
#endregion // private_methods

        #region internal_methods

        /// <summary>
        /// The _unlinked guard makes a repeat call skip the detaching, while base.Unlink runs every
        /// time. The store handler is removed first, so no change events arrive while the wrappers
        /// are being detached.
        /// </summary>
        internal override void Unlink()
        {
            if (!_unlinked)
            {
                _api.DS.DataItemChangedEvent.RemoveEventHandler(this);

                masterDeviceList.Unlink();
                deviceList.Unlink();
                codeUpdateDeviceList.Unlink();
                codeUpdateDevicesToUpdate.Unlink();
                codeUpdateDevicesUpdated.Unlink();
                codeUpdateDevicesUpdateFailed.Unlink();
                filteredDeviceList.Unlink();
                vdcCapableDeviceList.Unlink();
                serialSlotInfoList.Unlink();
                audioSlotInfoList.Unlink();
                updFileInfoList.Unlink();
                activeInputChannelList.Unlink();
                activeOutputChannelList.Unlink();
                inputChannelList.Unlink();
                outputChannelList.Unlink();
                systemEventLog.Unlink();
                systemEventLog.Unlink();
            }
            base.Unlink();
        }

        #endregion // internal_methods
    }

    /// <summary>
    /// <para>
    /// Describes a signal level on a digital signal channel.
    /// </para>
    /// </summary>
    public class NMISignalLevel : NMIBase
    {
        #region private_members
        /// <summary>
        /// The back-end level item, subscribed to in the constructor and unsubscribed in Unlink.
        /// </summary>
        private SignalLevelData signalLevel;
        /// <summary>
        /// May be null. In that case errors are reported only on this object, not to a containing
        /// list.
        /// </summary>
        private NMISignalLevelList _container;
        #endregion // private_members


        /// <summary>
        /// <para>
        /// Constructor for an NMISignalLevel object.
        /// </para>
        /// </summary>
        /// <param name="apiObj">Reference to the Network Manager API wrapper.</param>
        /// <param name="top">Top level interface reference.</param>
        /// <param name="level">Back end signal level data.</param>
        /// <param name="container">Container object reference.</param>
        public NMISignalLevel(Pro64AnetNimApi apiObj, NetworkManagerInterface top, SignalLevelData level,
                              NMISignalLevelList container)
            : base(apiObj, top)
        {
            signalLevel = level;
            _container = container;
            // This subscription holds a reference from the data item to this wrapper until Unlink
            // removes it.
            signalLevel.DataItemChangedEvent.AddEventHandler(this);
        }

        /// <summary>
        /// A unique identifier for this object.
        /// </summary>
        public int Id
        {
            get
            {
                return signalLevel.Id;
            }
        }

        /// <summary>
        /// <para>
        /// The signal power level applied to this signal.
        /// </para>
        /// <para>Valid range is 0-31.</para>
        /// <para>Each LSb changes the level by 0.5dB.</para>
        /// </summary>
        public byte Level
        {
            get { return signalLevel.Level.Value; }
            // The setter passes any byte straight to the data item. No check against the 0-31
            // range happens in this class.
            set { signalLevel.Level.Value = value; }
        }

        #region IDataItemChangedNotification Members

        /// <summary>
        /// <para>
        /// Event handler that generates .NET notification events for clients using
        /// the API.
        /// </para>
        /// </summary>
        /// <param name="di">The item sending notification of a change.</param>
        /// <param name="e">The event arguments associated with the change.</param>
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // A value change raises a property notification. An error raises this object's error
            // event and also the container's item-errored event, so list consumers learn which
            // item failed.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                OnPropertyValueChanged(di.Name);
            }
            else if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
            {
                OnPropertyErrored(di.Name, e);
                if (_container != null)
                {
                    _container.RaiseItemErrored(new ListItemEventArgs<NMISignalLevel>(this, e, di.Name));
                }
            }
        }

        #endregion // IDataItemChangedNotification Members

        #region internal_methods

        internal override void Unlink()
        {
            if (!_unlinked)
            {
                // Removes the handler added in the constructor. The _unlinked guard keeps a second
                // call from removing it again.
                signalLevel.DataItemChangedEvent.RemoveEventHandler(this);
            }
            base.Unlink();
        }
        #endregion // internal_methods

    }

    /// <summary>
    /// Reports the identity of this assembly and of related assemblies, using reflection.
    /// </summary>
    public static class Info
    {
        public static Assembly AssemblyReference
        {
            get
            {
                // GetExecutingAssembly returns the assembly that contains this code, so the result
                // names this layer, not the caller.
                return Assembly.GetExecutingAssembly();
            }
        }

        public static string AssemblyName
        {
            get
            {
                return AssemblyReference.GetName().Name.ToString();
            }
        }

        public static string AssemblyVersion
        {
            get
            {
                // Version.ToString gives the full four-part form.
                return AssemblyReference.GetName().Version.ToString();
            }
        }

        public static Assembly[] AssociatedAssemblies
        {
            get
            {
                // Starts with the other two namespaces' own assemblies, then appends their
                // associated assemblies in order, skipping any already present. This assembly
                // appears only if that list contains it. A new array is built on every call.
                List<Assembly> assemblyList = new List<Assembly>();
                assemblyList.Add(Pro64AnetNim.Info.AssemblyReference);
                assemblyList.Add(Pro64ANetUtil.Info.AssemblyReference);
                foreach (Assembly a in Pro64AnetNim.Info.AssociatedAssemblies)
                {
                    if (assemblyList.Contains(a) == false)
                    {
                        assemblyList.Add(a);
                    }
                }
                return assemblyList.ToArray();
            }
        }
    }
}
