/*
 * Presents one device record from the data store as a flat set of properties, each reading or
 * writing the Value of an item inside the wrapped DeviceData, so the store holds all device state
 * and this class keeps only wrappers and a sort key. The constructor builds wrapper lists over the
 * store's channel, port, level and fan collections and then subscribes to the store's change
 * events. OnDataItemChanged turns each store callback into a property notification whose name
 * matches a property here, and forwards errors to the owning device list. Unlink must run when the
 * device leaves its list: it detaches every child list and this handler, and the instance is not
 * meant to be reused afterwards. Equality and hashing follow the wrapped DeviceData, so two
 * wrappers around the same store compare equal.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;

namespace Pro64AnetNim.DataInterface.NetworkManager
{
    /**
	* Contains the data for all of the modifiable and read-only values for the Device.
	*/
    public class NMIDevice : NMIBase
    {
		/// <summary>
		/// Assigned once in the constructor before anything else and never reassigned. A null dev
		/// makes the constructor throw at the first child-list line, so every property here can
		/// dereference it without a check.
		/// </summary>
		private DeviceData dsDevice; //< device data store
		/// <summary>
		/// May be null. OnDataItemChanged checks it before forwarding an error, so a device built
		/// without a list still raises its own error notifications.
		/// </summary>
		private NMIDeviceList _container; //< device list containing this device instance, set in constructor

		/// <summary>
		/// Overall device level user processing enable state
		/// </summary>
		public bool AllowUserChangeProcessing
		{
		  // Unlike most properties, this one lives on the device record itself rather than in its
		  // Standard section, so the change path reported for it differs from the Standard items.
		  get { return dsDevice.AllowUserChangeProcessing.Value; }
		  set { dsDevice.AllowUserChangeProcessing.Value = value; }
		
		}

		/// <summary>
		/// Gets and sets the number of hardware ports that are configured in each direction
		/// for the Device.
		/// </summary>
		public byte AnetPortCt { get { return dsDevice.Standard.AnetPortCt.Value; } set { dsDevice.Standard.AnetPortCt.Value = value; } }


		/// <summary>
		/// Gets and sets the data transfer protocol compatibility.
		/// </summary>
		public ushort AppId { get { return dsDevice.Standard.AppId.Value; } set { dsDevice.Standard.AppId.Value = value; } }


		/// <summary>
		/// Returns the device's available firmware update files
		/// </summary>
		public List<UpdFileInfo> AvailableFirmwareUpdateFiles
		{
		  // Has no setter, so callers get whatever list the Standard section holds and cannot
		  // replace it through this wrapper.
		  get { return dsDevice.Standard.AvailableUpdateFirmwareFiles; }
		}

		/// <summary>
		/// Gets and sets the beacon mode for the Device.
		/// </summary>
		public bool BeaconModeFlag { get { return dsDevice.Standard.BeaconModeFlag.Value; } set { dsDevice.Standard.BeaconModeFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the Device and port that is used as a clock master.
		/// </summary>
		public byte ClkMasterPort { get { return dsDevice.Standard.ClkMasterPort.Value; } set { dsDevice.Standard.ClkMasterPort.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the device is having issues communicating with other network devices.
		/// </summary>
		public bool CommunicationErrFlag { get { return dsDevice.Standard.CommunicationErrFlag.Value; } set { dsDevice.Standard.CommunicationErrFlag.Value = value; } }


		/// <summary>
		/// Gets the binary data that contains whether or not the Ethernet AVB ports are connected or not.
		/// </summary>
		public CustomBitArray ConnectedPortFlags
		{
		  // The whole bit array is read or replaced as one value. Editing bits on the returned
		  // object does not go through this setter.
		  get { return dsDevice.Standard.ConnectedPortFlags.Value; }
		  set { dsDevice.Standard.ConnectedPortFlags.Value = value; }
		}


		/// <summary>
		/// Gets and sets the ControlMaster capability of the device.
		/// </summary>
		public CtrlClkMasterCapableID CtrlClkMasterCapabilty { get { return dsDevice.Standard.CtrlClkMasterCapabilty.Value; } set { dsDevice.Standard.CtrlClkMasterCapabilty.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the Device is a control master.
		/// </summary>
		public bool CtrlMasterFlag { get { return dsDevice.Standard.CtrlMasterFlag.Value; } set { dsDevice.Standard.CtrlMasterFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the control master Device and port that the Device should take its path from.
		/// </summary>
		public byte CtrlMasterPort { get { return dsDevice.Standard.CtrlMasterPort.Value; } set { dsDevice.Standard.CtrlMasterPort.Value = value; } }


		/// <summary>
		/// Gets and sets the which port will be used to receive data.
		/// </summary>
		public byte DataRxPort { get { return dsDevice.Standard.DataRxPort.Value; } set { dsDevice.Standard.DataRxPort.Value = value; } }


		/// <summary>
		/// Gets the status of whether or not the Device driver is running correctly.
		/// </summary>
		public bool DeviceFunctionalFlag { get { return dsDevice.Standard.DeviceFunctionalFlag.Value; } set { dsDevice.Standard.DeviceFunctionalFlag.Value = value; } }

		/// <summary>
		/// Gets and sets a user-editable text label for the Device.
		/// </summary>
		public string DeviceLabel { get { return dsDevice.Standard.DeviceLabel.Value; } set { dsDevice.Standard.DeviceLabel.Value = value; } }


		/// <summary>
		/// Gets and sets the edit lock mode for the device.
		/// </summary>
		public bool EditLockFlag { get { return dsDevice.Standard.EditLockFlag.Value; } set { dsDevice.Standard.EditLockFlag.Value = value; } }


		/// <summary>
		/// Gets the threshold RPM used to flag that the device has lost a fan.
		/// </summary>
		public byte FanSpeedThreshold { get { return dsDevice.Standard.FanSpeedThreshold.Value; } set { dsDevice.Standard.FanSpeedThreshold.Value = value; } }


		/// <summary>
		/// Gets whether or not the device requires a firmware upgrade
		/// </summary>
		public bool FirmwareUpdateNeeded { get { return dsDevice.Standard.FirmwareUpdateNeeded.Value; } }


		/// <summary>
		/// Gets and sets the source slot of GPIOs (which feeds data into the Device).
		/// </summary>
		public byte GpioSrcSlot { get { return dsDevice.Standard.GpioSrcSlot.Value; } set { dsDevice.Standard.GpioSrcSlot.Value = value; } }


		/// <summary>
		/// Gets the number of hops the device is from the control master.
		/// </summary>
		public ushort HopsToCtrlMaster { get { return dsDevice.Standard.HopsToCtrlMaster.Value; } }


		/// <summary>
		/// Gets and sets the input meter mode.
		/// </summary>
		public bool InputMeterFlag { get { return dsDevice.Standard.InputMeterFlag.Value; } set { dsDevice.Standard.InputMeterFlag.Value = value; } }

		/// <summary>
		/// Gets and sets a user-editable text label that describes the physical location of the device.
		/// </summary>
		public string LocationLabel { get { return dsDevice.Standard.LocationLabel.Value; } set { dsDevice.Standard.LocationLabel.Value = value; } }

		/// <summary>
		/// Gets and sets whether or not the managed Ethernet AVB application is connected to the Device.
		/// </summary>
		public bool ManagedAppConnectedFlag { get { return dsDevice.Standard.ManagedAppConnectedFlag.Value; } set { dsDevice.Standard.ManagedAppConnectedFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the managed mode for the Device.
		/// </summary>
		public bool ManagedModeFlag { get { return dsDevice.Standard.ManagedModeFlag.Value; } set { dsDevice.Standard.ManagedModeFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the MrSync is clock master mode for the device.
		/// </summary>
		public bool McsSyncModeFlag { get { return dsDevice.Standard.McsSyncModeFlag.Value; } set { dsDevice.Standard.McsSyncModeFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the MicCtrlCapableFlag property.
		/// </summary>
		public bool MicCtrlCapableFlag { get { return dsDevice.Standard.MicCtrlCapableFlag.Value; } set { dsDevice.Standard.MicCtrlCapableFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the MicInputChannelCt property.
		/// </summary>
		public byte MicInputChannelCt { get { return dsDevice.Standard.MicInputChannelCt.Value; } set { dsDevice.Standard.MicInputChannelCt.Value = value; } }


		/// <summary>
		/// Gets and sets the max number of output channels that can have adjustable gain
		/// </summary>
		public byte OutputGainAdjustableChannelCt { get { return dsDevice.Standard.OutputGainAdjustableChannelCt.Value; } set { dsDevice.Standard.OutputGainAdjustableChannelCt.Value = value; } }


		/// <summary>
		/// Gets and sets the ethernet network id of the Device's network.
		/// </summary>
		public ushort NetworkId { get { return dsDevice.Standard.NetworkId.Value; } set { dsDevice.Standard.NetworkId.Value = value; } }


		/// <summary>
		/// Gets and sets the preset to save/recall when the corresponding flag is set.
		/// </summary>
		public byte PresetId { get { return dsDevice.Standard.PresetId.Value; } set { dsDevice.Standard.PresetId.Value = value; } }


		/// <summary>
		/// Gets and sets the device to change to preset automatically (momentary).
		/// </summary>
		public bool PresetRecall { get { return dsDevice.Standard.PresetRecall.Value; } set { dsDevice.Standard.PresetRecall.Value = value; } }


		/// <summary>
		/// Gets and sets the device to change save to preset automatically (momentary).
		/// </summary>
		public bool PresetSave { get { return dsDevice.Standard.PresetSave.Value; } set { dsDevice.Standard.PresetSave.Value = value; } }


		/// <summary>
		/// Gets and sets the Device and port that is used as the primary network port in a redundant mode.
		/// </summary>
		public byte PrimaryRedundantPort { get { return dsDevice.Standard.PrimaryRedundantPort.Value; } set { dsDevice.Standard.PrimaryRedundantPort.Value = value; } }


		/// <summary>
		/// Processing state of the overall box - true means prohibit user from makings changes
		/// </summary>
		public bool ProhibitUserChanges { get { return dsDevice.ProhibitUserChanges.Value; } set { dsDevice.ProhibitUserChanges.Value = value; } }

		/// <summary>
		/// The maxumum number of audio I/O channels the remote control applet can monitor
		/// </summary>
		public byte RciMonitorOutputSlot { get { return dsDevice.Standard.RciMonitorOutputSlot.Value; } set { dsDevice.Standard.RciMonitorOutputSlot.Value = value; } }


		/// <summary>
		/// Gets and sets the remoteCtrl group the device is a member of.
		/// </summary>
		public RemoteCtrlGroupId RemoteCtrlGroup { get { return dsDevice.Standard.RemoteCtrlGroup.Value; } set { dsDevice.Standard.RemoteCtrlGroup.Value = value; } }


		/// <summary>
		/// Gets and sets the SlotMeterMode for the device.
		/// </summary>
		public bool SlotMeterFlag { get { return dsDevice.Standard.SlotMeterFlag.Value; } set { dsDevice.Standard.SlotMeterFlag.Value = value; } }

		/// <summary>
		/// Gets and sets the soft Standby Mode for the device.
		/// </summary>
		public bool StandbySoftFlag
		{ 
			// Soft and hard standby are separate store items. StandbyModeStatusFlag, further down,
			// is a third item and is not derived from these two here.
			get { return dsDevice.Standard.StandbySoftFlag.Value; } 
			set { dsDevice.Standard.StandbySoftFlag.Value = value; } 
		}

		/// <summary>
		/// Gets and sets the hard Standby Mode for the device.
		/// </summary>
		public bool StandbyHardFlag
		{
		  // Writes go straight to the store item, like every other setter in this class, and
		  // nothing here validates the value.
		  get { return dsDevice.Standard.StandbyHardFlag.Value; }
		  set { dsDevice.Standard.StandbyHardFlag.Value = value; }
		}

		/// <summary>
		/// Gets and sets the device temperature measurement.
		/// </summary>
		public byte ThermalMeasurementMain { get { return dsDevice.Standard.ThermalMeasurementMain.Value; } set { dsDevice.Standard.ThermalMeasurementMain.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the Device and is in a thermal warning state.
		/// </summary>
		public bool ThermalWarningFlag { get { return dsDevice.Standard.ThermalWarningFlag.Value; } set { dsDevice.Standard.ThermalWarningFlag.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the Device and is in a thermal error state.
		/// </summary>
		public bool ThermalErrorFlag { get { return dsDevice.Standard.ThermalErrorFlag.Value; } set { dsDevice.Standard.ThermalErrorFlag.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the vfd panel has a dark background.
		/// </summary>
		public bool LedDarkModeFlag { get { return dsDevice.Standard.LedDarkModeFlag.Value; } set { dsDevice.Standard.LedDarkModeFlag.Value = value; } }


		/// <summary>
		/// True if the device is currently in standby
		/// </summary>
		public bool StandbyModeStatusFlag { get { return dsDevice.Standard.StandbyModeStatusFlag.Value; } set { dsDevice.Standard.StandbyModeStatusFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the time when the mode was last changed.
		/// </summary>
		public DateTime TimeStamp { get { return dsDevice.Standard.TimeStamp.Value; } set { dsDevice.Standard.TimeStamp.Value = value; } }


		/// <summary>
		/// Gets and sets the type of the Device.
		/// </summary>
		public DeviceTypeId TypeId { get { return dsDevice.Standard.TypeId.Value; } set { dsDevice.Standard.TypeId.Value = value; } }


		/// <summary>
		/// burned-in description string
		/// </summary>
		public string TypeDescription { get { return dsDevice.Standard.TypeDescription.Value; } set { dsDevice.Standard.TypeDescription.Value = value; } }


		/// <summary>
		/// Gets and sets the source slot of UART0 (which feeds data into the Device).
		/// </summary>
		public byte Uart0SrcSlot { get { return dsDevice.Standard.Uart0SrcSlot.Value; } set { dsDevice.Standard.Uart0SrcSlot.Value = value; } }


		/// <summary>
		/// Gets and sets the source slot of UART1 (which feeds data into the Device).
		/// </summary>
		public byte Uart1SrcSlot { get { return dsDevice.Standard.Uart1SrcSlot.Value; } set { dsDevice.Standard.Uart1SrcSlot.Value = value; } }


		/// <summary>
		/// Gets a unique ID that will be assigned to this Device by its manufacturer.
		/// </summary>
		public Guid UniqueId { get { return dsDevice.Standard.UniqueId.Value; } set { dsDevice.Standard.UniqueId.Value = value; } }


		/// <summary>
		/// Gets the interface's execution mode, NMI_STATE_OFFLINE while offline.
		/// </summary>
		public ApiExecMode NmiState { get { return _api.ExecMode; } }


		/// <summary>
		/// Gets and sets the custom update file info.
		/// </summary>
		public UpdFileInfo UpdateFirmwareFile { get { return dsDevice.Standard.UpdateFirmwareFile.Value; } set { dsDevice.Standard.UpdateFirmwareFile.Value = value; } }


		/// <summary>
		/// Gets and sets the value indicating that a firmware update is to be performed.
		/// </summary>
		public bool UpdateFirmwareFlag {
			// A plain store flag; nothing in this class reacts when it is set.
			get { return dsDevice.Standard.UpdateFirmwareFlag.Value; }
			set { dsDevice.Standard.UpdateFirmwareFlag.Value = value; } 
		}


		/// <summary>
		/// Gets and sets the path to the device's firmware update file.
		/// </summary>
		public string UpdateFirmwarePath { get { return dsDevice.Standard.UpdateFirmwarePath.Value; } set { dsDevice.Standard.UpdateFirmwarePath.Value = value; } }


		/// <summary>
		/// Gets and sets user defined data for use with custom audio processing algorithms. Not transmitted to physical device.
		/// </summary>
		public object UserData { get { return dsDevice.Standard.UserData.Value; } set { dsDevice.Standard.UserData.Value = value; } }

		/// <summary>
		/// Gets and sets a user-editable text label for the Device.
		/// 	Preferred way of reading/setting the device label
		/// </summary>
		public string UserLabel { get { return dsDevice.Standard.UserLabel.Value;  } set { dsDevice.Standard.UserLabel.Value = value; } }


		/// <summary>
		/// Gets and sets the Y2 16x16 mode on/off.
		/// </summary>
		public bool Y2My16ModeFlag { get { return dsDevice.Standard.Y2My16ModeFlag.Value; } set { dsDevice.Standard.Y2My16ModeFlag.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not to bypass the Y2 switch positions.
		/// </summary>
		public bool Y2SwitchBypassFlag { get { return dsDevice.Standard.Y2SwitchBypassFlag.Value; } set { dsDevice.Standard.Y2SwitchBypassFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the DB9 control on/off state.
		/// </summary>
		public bool Y2DB9CtrlFlag { get { return dsDevice.Standard.Y2DB9CtrlFlag.Value; } set { dsDevice.Standard.Y2DB9CtrlFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the dial ctrl state of signals 01 - 16.
		/// </summary>
		public bool Y2Ctrl01To16Flag { get { return dsDevice.Standard.Y2Ctrl01To16Flag.Value; } set { dsDevice.Standard.Y2Ctrl01To16Flag.Value = value; } }


		/// <summary>
		/// Gets and sets the dial ctrl state of of signals 17 - 32.
		/// </summary>
		public bool Y2Ctrl17To32Flag { get { return dsDevice.Standard.Y2Ctrl17To32Flag.Value; } set { dsDevice.Standard.Y2Ctrl17To32Flag.Value = value; } }


		/// <summary>
		/// Gets and sets the Y2.1 dial ctrl state of of signals 33 - 48.
		/// </summary>
		public bool Y2Ctrl33To48Flag { get { return dsDevice.Standard.Y2Ctrl33To48Flag.Value; } set { dsDevice.Standard.Y2Ctrl33To48Flag.Value = value; } }


		/// <summary>
		/// Gets and sets the Y2.1 dial ctrl state of of signals 49 - 64.
		/// </summary>
		public bool Y2Ctrl49To64Flag { get { return dsDevice.Standard.Y2Ctrl49To64Flag.Value; } set { dsDevice.Standard.Y2Ctrl49To64Flag.Value = value; } }


		/// <summary>
		/// Gets and sets Y2.1 pad defeat flag.
		/// </summary>
		public bool Y2PadDefeatFlag { get { return dsDevice.Standard.Y2PadDefeatFlag.Value; } set { dsDevice.Standard.Y2PadDefeatFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the Y2 switch positions.
		/// </summary>
		public CustomBitArray Y2SwitchPositions
		{
		  // Returned as one CustomBitArray value, so replacing the positions means assigning a
		  // whole array through this setter.
		  get { return dsDevice.Standard.Y2SwitchPositions.Value; }
		  set { dsDevice.Standard.Y2SwitchPositions.Value = value; }
		}


		/// <summary>
		/// Gets APP firmware revision in ASCII text encoded in two-byte Unicode wide characters.
		/// </summary>
		public string AppFirmwareRev { get { return dsDevice.Standard.FirmwareRevList[0]; } }


		/// <summary>
		/// Gets app firmware revision as a float value.
		/// Use this as an alternative to the ASCII form above when you need to do math.
		/// e.g. Math.Round(AppFirmwareRevFloat, 3)
		/// </summary>
		public float AppFirmwareRevFloat { 
			// Parsed again from the string at FirmwareRevList index 0 on every read, with no
			// caching, so it always reflects the list's current content. Indices 0 to 3 hold app
			// revision, app CRC, boot revision and boot CRC, and 4 to 8 hold chip revisions.
			get { return (ByteArrayUtil.UnicodeToFloat(AppFirmwareRev)); }
		}


		/// <summary>
		/// Gets 32-bit CRC value of the APP firmware in ASCII text encoded in two-byte Unicode wide characters.
		/// </summary>
		public string AppFirmwareCRC { get { return dsDevice.Standard.FirmwareRevList[1]; } }


		/// <summary>
		/// Gets BOOTLOADER firmware revision in the form x.xx in ASCII text encoded in two-byte Unicode wide characters.
		/// </summary>
		public string BootFirmwareRev { get { return dsDevice.Standard.FirmwareRevList[2]; } }


		/// <summary>
		/// Returns bootloader firmware revision as a float value.
		/// Use this as a way to do math with the bootloader firmware revision.
		/// e.g. Math.Round(BootFirmwareRevFloat, 2)
		/// </summary>
		public float BootFirmwareRevFloat
		{ 
			// Same parse as the app version, applied to index 2 of FirmwareRevList.
			get { return (ByteArrayUtil.UnicodeToFloat(BootFirmwareRev)); }
		}


		/// <summary>
		/// Gets 32-bit CRC value of the BOOTLOADER firmware in ASCII text encoded in two-byte Unicode wide characters.
		/// </summary>
		public string BootFirmwareCRC { get { return dsDevice.Standard.FirmwareRevList[3]; } }


		/// <summary>
		/// Returns a list of connected network peer devices
		/// </summary>
		public NMIDevice[] PeerDevices {
			// Builds a new array on every read, so callers never share it with each other or with
			// later reads.
			get {
				// The store reports peers as raw DeviceData records. These must be mapped to the
				// matching wrapper objects that already exist in the device list.
				DeviceData[] devs = dsDevice.Standard.PeerDevices;
				// The result has exactly as many slots as the store reports peers, and keeps their
				// order. An empty peer array gives an empty result rather than null.
				NMIDevice[] ret = new NMIDevice[devs.Length];

				for (int i = 0; i < ret.Length; i++)
				{
					// Each record is resolved through FindDeviceListDev using the same api and top
					// objects this wrapper was built with, so the result holds wrappers from the
					// shared device list rather than new NMIDevice instances.
					ret[i] = NetworkManagerInterface.FindDeviceListDev(_api, _top, devs[i]);
				}
				return ret;
			}
		}

		/// <summary>
		/// Returns an indication of if the device contains the minimum required software
		/// version for the device type that has been defined for this version of
		/// the network manager.
		/// </summary>
		public bool ContainsMinRequiredSoftwareRev {
			// Delegated to the Standard section of the wrapped record, reached through Dev, which
			// is the same object as dsDevice.
			get { return Dev.Standard.IsDevMinRequiredVersion(); }
		}

		/// <summary>
		/// Returns an indication of if the device contains the minimum compatible
		/// software version for the device type that has been defined for this version of 
		/// the network manager.
		/// </summary>
		public bool ContainsMinCompatibleSoftwareRev {
			// Same delegation as the required-version check, but against the compatibility rule
			// kept by the Standard section.
			get { return Dev.Standard.IsDevNetManagerCompatible(); }
		}

		/// <summary>
		/// Gets the firmware revision of up to 5 device chips ASCII text encoded in two-byte Unicode wide characters.
		/// </summary>
		public List<string> ChipFirmwareRev {
			get {
				// The capacity of 5 matches the index range read below, so the list does not need
				// to grow.
				List<string> ret = new List<string>(5);

				// There can be 5 chip firmware revision values starting in index 4.
				for (int i = 4; i <= 8; i++) {
					ret.Add(dsDevice.Standard.FirmwareRevList[i]);
				}

				// A new list is built on every read, so changing it does not alter the store.
				return ret;
			}
		}

		// Combined read only and modifiable values
		// Read-only collections

		/// <summary>
		/// Gets the audio input channel list.
		/// </summary>
		public NMIAudioInputChanList AudioInChans
		{
			// Built once in the constructor and never replaced. Changes under the input Channels
			// path are not re-raised as device properties by OnDataItemChanged.
			get { return audioInChans; }
		}
		private NMIAudioInputChanList audioInChans;


		/// <summary>
		/// Get and set the base slot of the audio input.
		/// </summary>
		public byte AudioInBaseSlot { get { return dsDevice.AudioInput.BaseSlot.Value; } set { dsDevice.AudioInput.BaseSlot.Value = value; } }


		/// <summary>
		/// Gets and sets a flag that indicates if the device supports traditional slot number mode.
		/// </summary>
		public bool AudioInBaseSlotCapableFlag { get { return dsDevice.AudioInput.BaseSlotCapableFlag.Value; } set { dsDevice.AudioInput.BaseSlotCapableFlag.Value = value; } }

		/// <summary>
		/// Gets and sets the BaseSlotRangeId
		/// </summary>
		public BaseSlotRangeId AudioInBaseSlotRange
		{
		  get
		  {
			// The range id comes from two store values, base slot and channel count. Changing
			// either one can change what this getter returns, even though nothing assigned the
			// range.
			return SlotUtil.GetBaseSlotRangeId(dsDevice.AudioInput.BaseSlot.Value, dsDevice.AudioInput.ChannelCt.Value);
		  }

		  set
		  {
			// Only BaseSlot is written, from the slot that SlotUtil maps the range to. ChannelCt
			// is left as it is, so reading the range back depends on the current channel count as
			// well.
			dsDevice.AudioInput.BaseSlot.Value = SlotUtil.GetBaseSlot(value);
		  }
		}


		/// <summary>
		/// Get the number of audio input channels.
		/// </summary>
		public int AudioInChannelCt { get { return dsDevice.AudioInput.ChannelCt.Value; } set { dsDevice.AudioInput.ChannelCt.Value = value; } }

		/// <summary>
		/// Gets the current physical Anet port configuration for the device
		/// </summary>
		public AnetPortConfigId AudioInManualAnetTxCfg { get { return dsDevice.AudioInput.ManualAnetTxCfg.Value; } set { dsDevice.AudioInput.ManualAnetTxCfg.Value = value; } }

		/// <summary>
		/// Gets the output audio data stream list.
		/// </summary>
		public NMIAudioOutputChanList AudioOutChans
		{
			// Built once in the constructor. As with inputs, changes under the output Channels
			// path produce no device-level notification.
			get { return audioOutChans; }
		}
		private NMIAudioOutputChanList audioOutChans;


		/// <summary>
		/// Get and set the base slot of the audio output.
		/// </summary>
		public byte AudioOutBaseSlot { get { return dsDevice.AudioOutput.BaseSlot.Value; } set { dsDevice.AudioOutput.BaseSlot.Value = value; } }

		/// <summary>
		/// Gets and sets a flag that indicates if the device supports traditional slot number mode.
		/// </summary>
		public bool AudioOutBaseSlotCapableFlag { get { return dsDevice.AudioOutput.BaseSlotCapableFlag.Value; } set { dsDevice.AudioOutput.BaseSlotCapableFlag.Value = value; } }


		/// <summary>
		/// Gets and sets the BaseSlotRangeId
		/// </summary>
		public BaseSlotRangeId AudioOutBaseSlotRange
		{
		  get
		  {
			// Mirrors the input range: derived from the output base slot together with the output
			// channel count.
			return SlotUtil.GetBaseSlotRangeId(dsDevice.AudioOutput.BaseSlot.Value, dsDevice.AudioOutput.ChannelCt.Value);
		  }

		  set
		  {
			// Writes only the output BaseSlot and leaves the output ChannelCt untouched.
			dsDevice.AudioOutput.BaseSlot.Value = SlotUtil.GetBaseSlot(value);
		  }
		}


		/// <summary>
		/// Get the number of audio output channels.
		/// </summary>
		public int AudioOutChannelCt { get { return dsDevice.AudioOutput.ChannelCt.Value; } set { dsDevice.AudioOutput.ChannelCt.Value = value; } }

		/// <summary>
		/// Gets the current physical Anet port configuration for the device
		/// </summary>
		public AnetPortConfigId AudioOutManualAnetRxCfg { get { return dsDevice.AudioOutput.ManualAnetRxCfg.Value; } set { dsDevice.AudioOutput.ManualAnetRxCfg.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the Device can be set as a clock master.
		/// </summary>
		public bool ClkMasterAllowedFlag { get { return dsDevice.Clock.ClkMasterAllowedFlag.Value; } set { dsDevice.Clock.ClkMasterAllowedFlag.Value = value; } }


		/// <summary>
		/// Gets and sets whether or not the Device is a clock master.
		/// </summary>
		public bool ClkMasterFlag { get { return dsDevice.Clock.ClkMasterFlag.Value; } set { dsDevice.Clock.ClkMasterFlag.Value = value; } }

		/// <summary>
		/// Gets and sets the value indicating which clock sources are supported and allowable use
		/// </summary>
		public CustomBitArray ClkSourceCapableFlags { get { return dsDevice.Clock.ClkSourceCapableFlags.Value; } set { dsDevice.Clock.ClkSourceCapableFlags.Value = value; } }


		/// <summary>
		/// Gets and sets the value indicating which sample rates are supported and allowed for use
		/// </summary>
		public CustomBitArray SampleRateCapableFlags { get { return dsDevice.Clock.SampleRateCapableFlags.Value; } set { dsDevice.Clock.SampleRateCapableFlags.Value = value; } }

		/// <summary>
		/// Gets the actual clock source in use by the Device.
		/// </summary>
		public DeviceClkSource ActualClkSource { get { return dsDevice.Clock.ActualClkSource.Value; } }

		/// <summary>
		/// Gets and sets the ClkSource which will be used.
		/// </summary>
		public DeviceClkSource DesiredClkSource { get { return dsDevice.Clock.DesiredClkSource.Value; } set { dsDevice.Clock.DesiredClkSource.Value = value; } }


		/// <summary>
		/// Gets the binary data that contains whether or not the VDC ports are functional.
		/// </summary>
		public CustomBitArray VdcFunctionalPortFlags
		{
		  // Read and written as a whole bit array, like the other CustomBitArray properties.
		  get { return dsDevice.Vdc.VdcFunctionalPortFlags.Value; }
		  set { dsDevice.Vdc.VdcFunctionalPortFlags.Value = value; }
		}


		/// <summary>
		/// Gets the VDC port list.
		/// </summary>
		public NMIVdcPortList VdcPorts
		{
			// Created in the constructor from the Vdc section's port list and detached in Unlink
			// along with the other child lists.
			get { return vdcPorts; }
		}
		private NMIVdcPortList vdcPorts;


		/// <summary>
		/// Get VDC RX serial device port, slot.
		/// </summary>
		public VDCPortId[] VdcRxSerialSlotList { get { return dsDevice.Vdc.RxSerialSlotList.Value; } }

		/// <summary>
		/// Gets the merger port list.
		/// </summary>
		public NMIMergerPortList MergerPorts
		{
			// Wraps the Merger section's port list. Unlike the input, output and VDC lists, it is
			// built without the extra true argument.
			get { return mergerPorts; }
		}
		private NMIMergerPortList mergerPorts;

		/// <summary>
		/// Get ASI port list.
		/// </summary>
		public NMIAsiPortList AsiPorts
		{
			// Wraps the Asi section's port list and, like the others, is detached in Unlink.
			get { return asiPorts; }
		}
		private NMIAsiPortList asiPorts;

		/// <summary>
		/// Gets and sets the merger port configuration
		/// </summary>
		public MergerPortCfgId MergerPortCfg { get { return dsDevice.Merger.MergerPortCfg.Value; } set { dsDevice.Merger.MergerPortCfg.Value = value; } }


		/// <summary>
		/// Gets the slot signals levels list.
		/// </summary>
		public NMISignalLevelList InputSignalLevels
		{
			// InputSignalLevels and SlotSignalLevels share a wrapper type but are built over two
			// different store lists, the input list and the slot list.
			get { return inputSignalLevels;  }
		}
		private NMISignalLevelList inputSignalLevels;


		/// <summary>
		/// Gets the all slot signals levels list.
		/// </summary>
		public NMISignalLevelList SlotSignalLevels
		{
			// Backed by SlotSignalLevelList. This is a separate wrapper object from
			// inputSignalLevels, so the two never share entries.
			get { return slotSignalLevels; }
		}
		private NMISignalLevelList slotSignalLevels;


		/// <summary>
		/// Gets the list of audio destination all frame slots.
		/// </summary>
		public NMIAllFrameModuleSlotList AllFrameModuleSlots
		{
			// Wraps the Standard section's AllFrameModuleSlotList and is created once in the
			// constructor.
			get	{ return allFrameModuleSlots; }
		}
		private NMIAllFrameModuleSlotList allFrameModuleSlots;



		/// <summary>
		/// Gets measurements of the internal fans.
		/// </summary>
		public NMIFanMeasurementList FanMeasurements
		{
			// Wraps the Standard section's FanMeasurementList and is detached in Unlink like the
			// other lists.
			get { return fanMeasurements; }
		}
		private NMIFanMeasurementList fanMeasurements;

		/// <summary>
		/// Provides a string that combines the device label and the location label into one string
		/// </summary>
		public string LocationDeviceLabel
		{
			get {
				// Derived on every read and never stored. DeviceLabel_CurrentChanged raises this
				// name alongside DeviceLabel so bound views refresh the combined text.
				String ret = DeviceLabel;
				// A single space is added only when a location is present. For example,
				// DeviceLabel "Rack A" with LocationLabel "Stage" gives "Rack A Stage", while an
				// empty location gives just "Rack A", with no trailing space.
				if (LocationLabel.Length > 0)
				{
					ret += " ";
					ret += LocationLabel;
				}

				return ret;
			}
		}

		/// <summary>
		/// gets the data model
		/// </summary>
		internal DeviceData Dev
		{
		  // Exposes the same object as dsDevice to internal code. Equals, GetHashCode, ToString
		  // and the version checks all go through it.
		  get { return dsDevice; }
		}

		// for user processing to store a simple string sort key and/or 'in-use' indication
		public string CustomSortKey
		{
			// Only stored here, not in the data store, so it produces no change notification and
			// is not part of Equals.
			get { return customSortKey; }
			// Only code in the same assembly can set it. Public callers can only read it.
			internal set { customSortKey = value;  }
		}
		/// <summary>
		/// Starts as an empty string rather than null, so it can be compared or sorted without a
		/// null check.
		/// </summary>
		private string customSortKey = "";


		/// <summary>
		/// Creates the device wrapper class and installs callbacks for data change notifications.
		/// </summary>
		/// <param name="dev">The device this class wraps.</param>
		public NMIDevice(Pro64AnetNimApi apiObj, NetworkManagerInterface top, DeviceData dev, NMIDeviceList container)
			: base(apiObj, top)
		{
			// Stored before the child lists are built, because everything after this line reads
			// from the same record.
			dsDevice = dev;
			_container = container;

			// The child wrappers receive _api and _top, which are inherited from NMIBase, together
			// with the matching section of the store record. The input, output and VDC lists take
			// an extra true argument that the later lists omit.
			audioInChans = new NMIAudioInputChanList(_api, _top, dev.AudioInput.Channels, true);
			audioOutChans = new NMIAudioOutputChanList(_api, _top, dev.AudioOutput.Channels, true);
			vdcPorts = new NMIVdcPortList(_api, _top, dev.Vdc.PortList, true);
			mergerPorts = new NMIMergerPortList(_api, _top, dev.Merger.PortList);
			asiPorts = new NMIAsiPortList(_api, _top, dev.Asi.PortList);
			inputSignalLevels = new NMISignalLevelList(_api, _top, dev.Standard.InputSignalLevelList);
			slotSignalLevels = new NMISignalLevelList(_api, _top, dev.Standard.SlotSignalLevelList);
			allFrameModuleSlots = new NMIAllFrameModuleSlotList(_api, _top, dev.Standard.AllFrameModuleSlotList);
			// This is the last child list built. The change handler registered after it is
			// therefore in place only once every list that Unlink later detaches exists.
			fanMeasurements = new NMIFanMeasurementList(_api, _top, dev.Standard.FanMeasurementList);

			// Install callback function for property changed events.
			dsDevice.DataItemChangedEvent.AddEventHandler(this);
		}	// END - NMIDevice()

		/**
		 * This function is called by the data store when a registered data element changes or is errored.
		 */
		public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
		{
			// Raise the event to notify user interface objects.
			if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
			{
				// Some properties will cause nested errors, bubble those up too
				OnPropertyErrored(di.Name, e);
				// OnPropertyErrored has already fired on this object above. The owning list gets
				// its own errored event only when a container was supplied.
				if (_container != null)
				{
					// Now allow the list container to emit an errored event
					_container.RaiseItemErrored(new ListItemEventArgs<NMIDevice>(this, e, di.Name));
				}
			}
			else if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
			{
				// Is property part of the audio input?
				string s = e.FQName;
				// Names are checked in a fixed order: an exact DeviceLabel match, then any name
				// containing FirmwareRevList, then the input and output sections by path. Any
				// ChangeType other than the two handled here passes through with no notification
				// at all.
				if (e.Name == "DeviceLabel")
				{
					// Handled separately because a label change also affects the combined label
					// and the output channels of every device, not just this one property.
					DeviceLabel_CurrentChanged(di, e);
					return;
				}
				else if (e.Name.Contains("FirmwareRevList"))
				{
					// A name containing FirmwareRevList means a change to any entry of that list.
					// It goes to one handler that covers all the properties read from it.
					NMIDevice_FirmwareRevChanged(di, e);
					return;
				}
				else if (s.Contains("/AudioIn/"))
				{
					// don't trigger event on audio input channel changes
					if (!s.Contains("/Channels/"))
					{
						// The section prefix is added so the notification matches the property
						// name here. For example, a BaseSlot change under /AudioIn/ raises
						// "AudioInBaseSlot", and ChannelCt raises "AudioInChannelCt".
						OnPropertyValueChanged("AudioIn" + di.Name);
					}
				}
				else if (s.Contains("/AudioOut/"))
				{
					// don't trigger event on audio output channel changes
					if (!s.Contains("/Channels/"))
					{
						// Same naming rule for outputs: ManualAnetRxCfg under /AudioOut/ raises
						// "AudioOutManualAnetRxCfg", which matches the property above.
						OnPropertyValueChanged("AudioOut" + di.Name);
					}
				}
				else if (di.Name == "RxSerialSlotList")
				{
					// The VDC serial slot list is exposed with the section prefix, as VdcRxSerialSlotList.
					OnPropertyValueChanged("Vdc" + di.Name);
				}
				else
				{
					// Other store item names are raised unchanged, for example ClkMasterFlag. For
					// these, a property's name must equal its store item's name, or its
					// notification will not line up.
					OnPropertyValueChanged(di.Name);
				}

			}

		}	// END - void OnDataItemChanged()

		/// <summary>
		/// If the Device label changes, it may affect many other channels, so much signal that anything that uses them
		/// </summary>
		private void DeviceLabel_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
		{
			// DeviceLabel is raised here because this path returns before the generic notification
			// at the end of OnDataItemChanged.
			OnPropertyValueChanged("DeviceLabel");
			// The combined label is built from DeviceLabel, so it is raised too, even though the
			// store has no item by that name.
			OnPropertyValueChanged("LocationDeviceLabel");
			// Tell channels to re-evaluate their source device char labels
			DeviceDataList devList = ((RootDataStore)Dev.Root).DeviceList;
			// Declared outside the loops and reassigned for each device and channel below.
			DeviceData devData;
			AudioOutputChanData chanData;

			// The walk is not filtered: every device in the root DeviceList is visited, including
			// this one. For example, 10 devices with 64 outputs each means 640 ForceCurrentChanged
			// calls for one label edit.
			foreach (IDataStore item1 in devList) {
				// Every entry in DeviceList is cast to DeviceData. An entry of another type would
				// raise InvalidCastException and stop the walk part-way through.
				devData = (DeviceData)item1;
				// Only output channels are visited. Input channels get no forced refresh from this
				// method.
				foreach (IDataStore item2 in devData.AudioOutput.Channels) {
					// Each output channel entry is cast to AudioOutputChanData before its
					// SourceChan is forced to report a change.
					chanData = (AudioOutputChanData)item2;

					// this will cause a value change
					chanData.SourceChan.ForceCurrentChanged();
				}
			}


		}

		/// <summary>
		/// If a firmware revision list elmemnt changes, many things are potentially affected.
		/// Blast out rerady indicators for application versions
		/// </summary>
		private void NMIDevice_FirmwareRevChanged(IDataItem di, IDataItemChangeEventArgs e)
		{
			// Every property read from FirmwareRevList is raised, whichever entry actually
			// changed, because the change event alone does not say which entry it was.
			OnPropertyValueChanged("ChipFirmwareRev");
			OnPropertyValueChanged("AppFirmwareCRC");
			OnPropertyValueChanged("AppFirmwareRev");
			OnPropertyValueChanged("BootFirmwareCRC");
			OnPropertyValueChanged("BootFirmwareRev");
		}

		

		/// <summary>
		/// Clears out all of the values of the read only class. This is automatically
		/// called when a device is removed from the device list. Once a device is cleared
		/// using this method it may not be used again and a new instance of the device list
		/// class will need to be created.
		/// </summary>
		internal override void Unlink()
		{
			// The guard keeps child lists and this handler from being detached twice. It relies on
			// _unlinked, inherited from NMIBase. base.Unlink below runs on every call, whether or
			// not the guard passed.
			if (!_unlinked)
			{
				// Unlink all child node handlers
				audioInChans.Unlink();
				// Each child list detaches its own handlers. All nine lists created in the
				// constructor must appear in this sequence, or their subscriptions stay attached
				// to the store.
				audioOutChans.Unlink();
				vdcPorts.Unlink();
				mergerPorts.Unlink();
				asiPorts.Unlink();
				inputSignalLevels.Unlink();
				slotSignalLevels.Unlink();
				allFrameModuleSlots.Unlink();
				// The last child list is detached just before this device's own handler is
				// removed, so the device handler is the final subscription to go.
				fanMeasurements.Unlink();

				// Now remove the event handler for this node and all we're done
				dsDevice.DataItemChangedEvent.RemoveEventHandler(this);
			}

			// Call base class for it's TOC things
			base.Unlink();
		}	// END - Unlink()

		/// <summary>
		/// Resets all applicable values of the device to their default values.
		/// This does NOT result in the device being sent a preset recall message.
		/// To use a preset, you justset the preset index and PresetRecall flags.
		/// </summary>
		public void RestoreFactoryDefaults()
  {
    // Delegates to the Standard section only. No preset recall is sent; recalling a preset means
    // setting PresetId and then PresetRecall.
    dsDevice.Standard.RestoreFactoryDefaults();
  }

		/// <summary>
		/// Wrapper for the commit changes command
		/// </summary>
		public void SendCommitChanges()
  {
    // Passes straight to the device record. Nothing in this wrapper tracks or checks whether there
    // are pending changes.
    dsDevice.SendCommitChanges();
  }

		/// <summary>
		/// Determines if the specified audio input channel does exist.
		/// </summary>
		/// <returns>True if the channel is present, otherwise false.</returns>
		public bool IsAudioInChanPresent(int chanId)
		{
			// Stays false unless the index is in range, so a bad index returns false instead of
			// throwing.
			bool ret = false;
			// For example, with 8 input channels, chanId 8 or -1 returns false without indexing,
			// while chanId 3 returns entry 3's PresentFlag.
			if ((chanId >= 0) &&
				(chanId < AudioInChans.Count))
			{
				// Within range, the answer comes from the channel's PresentFlag, so a slot that
				// exists in the list can still report false.
				ret = AudioInChans[chanId].PresentFlag;
			}
			return ret;
		}	// END - IsAudioInChanPresent()


		/// <summary>
		/// Determines if the specified audio output channel does exist.
		/// </summary>
		/// <returns>True if the channel is present, otherwise false.</returns>
		public bool IsAudioOutChanPresent(int chanId)
		{
			// Same range rule as inputs, applied to AudioOutChans: a negative id or an id at or
			// past the count gives false.
			bool ret = false;
			if ((chanId >= 0) &&
				(chanId < AudioOutChans.Count))
			{
				// The result is the PresentFlag of the output channel at that index.
				ret = AudioOutChans[chanId].PresentFlag;
			}
			return ret;
		}	// END - IsAudioOutChanPresent()

		/// <summary>
		/// Returns the string representation of the underlying device data.
		/// </summary>
		public override string ToString()
		{
			// The text comes entirely from the wrapped record, so two wrappers of the same store
			// print the same.
			return Dev.ToString();
		}

		/// <summary>
		/// Indcates if this device is the same. First using the base class equals method, then delegating back to the Dev.
		/// </summary>
		public override bool Equals(object obj)
		{
			// Whatever NMIBase.Equals decides is tried first. The wrapped record is only compared
			// when that returns false.
			bool eq = base.Equals(obj);
			// IsInstanceOfType also accepts subclasses of NMIDevice. A null obj fails this test,
			// so the base result is returned.
			if (!eq && typeof(NMIDevice).IsInstanceOfType(obj))
			{
				NMIDevice nmiDev = (NMIDevice)obj;
				// Two wrappers are equal when their records compare equal with == on DeviceData,
				// even if the wrappers are different objects.
				if (this.Dev == nmiDev.Dev)
				{
					eq = true;
				}
			}
			return eq;
		}
		public override int GetHashCode()
		{
			// The hash comes from the same record that Equals compares, so wrappers that are equal
			// by record fall into the same hash bucket.
			return this.Dev.GetHashCode();
		}

    }	// END - class NMIDevice
} // END - File NMIDevice.cs
