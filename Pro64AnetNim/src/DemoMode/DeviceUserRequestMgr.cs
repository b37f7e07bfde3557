/*
 * Simulated device handling of user change requests: each request for a Standard or Clock setting
 * is routed by the data item's name to a static handler. The handler reads the pending value,
 * finds the owning device through the item's parent, and either writes the value to the setting's
 * current value or reports an error on the item. Most handlers first check the device type or a
 * slot range. Type-gated settings are silently left unchanged on other device types, while
 * out-of-range values go to OnError and nothing is written. Clock master changes also move the
 * network-wide clock master reference, so they touch the root data store as well as the device.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim.DemoMode
{
    public class DeviceUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // Only items whose paths hold one of these segments are meant for this processor; the
            // handler table below covers settings from both groups.
            _includeAnyFilter = new string[] { "/Standard/", "/Clock/" };

            // Keys are data item names, so a handler runs for the named setting on whichever
            // device raised the request. The filter and the table are both filled before
            // base.Initialize runs.
            _pendingChangeHandler.Add("AppId", appIdChangeRequest);
            _pendingChangeHandler.Add("BeaconModeFlag", beaconModeFlagChangeRequest);
            _pendingChangeHandler.Add("UserLabel", userLabelChangeRequest);
            _pendingChangeHandler.Add("LocationLabel", locationLabelChangeRequest);
            _pendingChangeHandler.Add("McsSyncModeFlag", mcsSyncModeFlagChangeRequest);
            _pendingChangeHandler.Add("RciMonitorOutputSlot", rciMonitorOutputSlotChangeRequest);
            _pendingChangeHandler.Add("RemoteCtrlGroup", remoteCtrlGroupChangeRequest);
            _pendingChangeHandler.Add("RestoreFactoryDefaultFlag", restoreFactoryDefaultFlagChangeRequest);
            _pendingChangeHandler.Add("PresetId", presetIdChangeRequest);
            _pendingChangeHandler.Add("PresetRecall", presetRecallRequest);
            _pendingChangeHandler.Add("PresetSave", presetSaveRequest);
            _pendingChangeHandler.Add("EditLockFlag", editLockFlagChangeRequest);
            _pendingChangeHandler.Add("GpioSrcSlot", gpioSrcSlotChangeRequest);
            _pendingChangeHandler.Add("StandbySoftFlag", standbySoftFlagChangeRequest);
            _pendingChangeHandler.Add("InputMeterFlag", inputMeterFlagChangeRequest);
            _pendingChangeHandler.Add("SlotMeterFlag", slotMeterFlagChangeRequest);
            _pendingChangeHandler.Add("Uart0SrcSlot", uart0SrcSlotChangeRequest);
            _pendingChangeHandler.Add("Uart1SrcSlot", uart1SrcSlotChangeRequest);
            _pendingChangeHandler.Add("Y2DB9CtrlFlag", y2DB9CtrlFlagChangeRequest);
            _pendingChangeHandler.Add("Y2Ctrl01To16Flag", y2Ctrl01To16FlagChangeRequest);
            _pendingChangeHandler.Add("Y2Ctrl17To32Flag", y2Ctrl17To32FlagChangeRequest);
            _pendingChangeHandler.Add("Y2Ctrl33To48Flag", y2Ctrl33To48FlagChangeRequest);
            _pendingChangeHandler.Add("Y2Ctrl49To64Flag", y2Ctrl49To64FlagChangeRequest);
            _pendingChangeHandler.Add("Y2PadDefeatFlag", y2PadDefeatFlagChangeRequest);
            _pendingChangeHandler.Add("ClkMasterFlag", clkMasterFlagChangeRequest);
            _pendingChangeHandler.Add("DesiredClkSource", desiredClkSourceChangeRequest);

            base.Initialize(apiObj);
        }

        #region Standard Settings

        private static void appIdChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Any UInt16 is written as is; no range or device type check applies to this setting.
            UInt16 newValue = (UInt16)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            device.Standard.AppId.CurrentValue = newValue;
        }

        private static void beaconModeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            device.Standard.BeaconModeFlag.CurrentValue = newValue;
        }

        private static void editLockFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            device.Standard.EditLockFlag.CurrentValue = newValue;
        }

        private static void gpioSrcSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // The accepted range is 0 up to and including the module slot list count, plus the
            // Unavailable marker. For a list of 4 slots, 4 passes and 5 is rejected unless it
            // equals Unavailable.
            byte newValue = (byte)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((newValue > device.Standard.AllFrameModuleSlotList.Count) &&
                (newValue != (Byte)AudioDataConst.INVALID_AUDIO_SLOT))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            device.Standard.GpioSrcSlot.CurrentValue = newValue;
        }

        private static void inputMeterFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // DEVICE_TYPE_MIC_IN_0 devices always accept this flag, and DEVICE_TYPE_ALLFRAME_0
            // devices accept it only while a mic module is present. Any other type leaves the flag
            // as it is without raising an error.
            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0) ||
                ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) && device.Standard.isAnyMicModulePresent()))
            {
                device.Standard.InputMeterFlag.CurrentValue = newValue;
            }
        }

        private static void slotMeterFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // Only PDT type settings can change this setting.  Staedy flags for other devices
            if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
            {
                device.Standard.SlotMeterFlag.CurrentValue = newValue;
            }
        }

        private static void standbySoftFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // The request is refused whatever its value, so soft standby can be neither entered
            // nor left while hard standby or a thermal error is set.
            if ((device.Standard.StandbyHardFlag.CurrentValue == true) ||
                (device.Standard.ThermalErrorFlag.CurrentValue == true))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            device.Standard.StandbySoftFlag.CurrentValue = newValue;
        }

        private static void userLabelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            string newValue = (string)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            //trim off leading and trailing spaces
            if (newValue != null)
            {
                newValue = newValue.Trim();

                newValue = ByteArrayUtil.Truncate(newValue, 16);
            }
            else
            {
                newValue = "";
            }

            device.Standard.UserLabel.CurrentValue = newValue;
        }

        private static void locationLabelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            string newValue = (string)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            //trim off leading and trailing spaces
            if (newValue != null)
            {
                newValue = newValue.Trim();

                newValue = ByteArrayUtil.Truncate(newValue, 16);
            }
            else
            {
                newValue = "";
            }

            device.Standard.LocationLabel.CurrentValue = newValue;
        }

        private static void mcsSyncModeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // Only Renderer type settings can change this setting.  Staedy flags for other devices
            if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
            {
                device.Standard.McsSyncModeFlag.CurrentValue = newValue;
            }
        }

        private static void rciMonitorOutputSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newValue = (byte)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0)
            {
                // The bound comes from the network's audio slot count rather than the device's own
                // module slots. With 64 slots, 63 is accepted and 64 is rejected with
                // API_ERROR_CHANGE_DENIED unless it equals Unavailable. Devices of other types
                // ignore the request silently.
                if (newValue >= SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root) &&
                    (newValue != (Byte)AudioDataConst.INVALID_AUDIO_SLOT))
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                device.Standard.RciMonitorOutputSlot.CurrentValue = newValue;
            }
        }

        private static void remoteCtrlGroupChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            RemoteCtrlGroupId newValue = (RemoteCtrlGroupId)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // Four device types accept a remote control group, and a DEVICE_TYPE_ALLFRAME_0
            // qualifies only while a mic module is present, the same rule as the input meter flag.
            // Other types drop the request without an error.
            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0) ||
                ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) && device.Standard.isAnyMicModulePresent()))
            {
                device.Standard.RemoteCtrlGroup.CurrentValue = newValue;
            }
        }

        private static void restoreFactoryDefaultFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
        }

        private static void presetRecallRequest( IDataItem di, IDataItemChangeEventArgs e)
		{

		}

		private static void presetSaveRequest( IDataItem di, IDataItemChangeEventArgs e)
		{
		}

        private static void presetIdChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newValue = (byte)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_MIC_IN_0)
            {
                // Preset ids 0 to 15 are accepted on DEVICE_TYPE_MIC_IN_0 devices; other types
                // ignore the request without an error.
                if (newValue >= 16)
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                device.Standard.PresetId.CurrentValue = newValue;
            }
        }

        #endregion // Standard Settings

        #region IO Settings

        private static void uart0SrcSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newValue = (byte)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // Same range rule as the GPIO source slot: 0 through the module slot count inclusive,
            // or Unavailable. The UART1 handler below applies it identically.
            if ((newValue > device.Standard.AllFrameModuleSlotList.Count) &&
                (newValue != (Byte)AudioDataConst.INVALID_AUDIO_SLOT))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            device.Standard.Uart0SrcSlot.CurrentValue = newValue;
        }

        private static void uart1SrcSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            byte newValue = (byte)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((newValue > device.Standard.AllFrameModuleSlotList.Count) &&
                (newValue != (Byte)AudioDataConst.INVALID_AUDIO_SLOT))
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            device.Standard.Uart1SrcSlot.CurrentValue = newValue;
        }

        #endregion // IO Settings

        #region CTRL Settings

        private static void y2DB9CtrlFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // All the Y2 control flags share this gate: only the two Y2 card types change them,
            // and other types drop the request silently.
            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2DB9CtrlFlag.CurrentValue = newValue;
            }
        }

        private static void y2Ctrl01To16FlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2Ctrl01To16Flag.CurrentValue = newValue;
            }
        }

        private static void y2Ctrl17To32FlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2Ctrl17To32Flag.CurrentValue = newValue;
            }
        }

        private static void y2Ctrl33To48FlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2Ctrl33To48Flag.CurrentValue = newValue;
            }
        }

        private static void y2Ctrl49To64FlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2Ctrl49To64Flag.CurrentValue = newValue;
            }
        }

        private static void y2PadDefeatFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            if ((device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0) ||
                (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1))
            {
                device.Standard.Y2PadDefeatFlag.CurrentValue = newValue;
            }
        }

        #endregion // CTRL Settings

        #region Clock Settings

        private static void clkMasterFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            bool newValue = (bool)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            // A request equal to the current flag does nothing, so repeating a request never
            // reassigns the clock master.
            if (newValue != device.Clock.ClkMasterFlag.CurrentValue)
            {
                bool isSuccessful = false;
                bool isNew = false;

                // Becoming clock master is granted at once to the control master. Otherwise the
                // device must have ClkMasterAllowedFlag set and the control master must not be an
                // one of the two Y2 card types. If neither branch applies, isSuccessful stays false
                // and the request is dropped without an error.
                if (newValue)  //Request to change to clock master
                {
                    if (device.Standard.CtrlMasterFlag.CurrentValue)
                    {
                        isNew = true;
                        isSuccessful = true;
                    }
                    else if (device.Clock.ClkMasterAllowedFlag.CurrentValue)
                    {
                        DeviceTypeId ctrlMasterType = ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.CurrentValue.Standard.TypeId.CurrentValue;

                        if ((ctrlMasterType == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1) ||
                            (ctrlMasterType == DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0))
                        {
                            di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                            return;
                        }
                        else
                        {
                            isNew = true;
                            isSuccessful = true;
                        }
                    }
                }
                else  //Request to stop being the clock master
                {
                    // Giving up the clock master role is allowed only for a device that is not the
                    // control master, because the control master then takes the role back. The
                    // control master itself cannot give it up and gets an error instead.
                    if (device != ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.CurrentValue)
                    {
                        isNew = false;
                        isSuccessful = true;
                    }
                    else
                    {
                        di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                        return;
                    }
                }

                if (isSuccessful)
                {
                    // isNew is true when this device takes the role and false when it hands it
                    // back; it is also the value written to the device's own flag at the end.
                    if (isNew)
                    {
                        //This order of operation is a little odd, but it is the safe way to
                        //do it in this context. We need to clear the current old master's flags first.
                        if (((RootDataStore)di.Parent.Root).Network.ClockMasterDev.Value != null)
                        {
                            ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.Value.Clock.ClkMasterFlag.CurrentValue = false;
                        }

                        ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue = device;
                    }
                    else
                    {
                        //If the device is simply losing it's clock master flag, then we can proper load the new master
                        ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.Value.Clock.ClkMasterFlag.CurrentValue = true;
                        ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue = ((RootDataStore)di.Parent.Root).Network.ControlMasterDev.Value;
                    }

                    // Written after the network reference has moved, so the device's own flag ends
                    // up matching whether ClockMasterDev now points at it. It is true when the
                    // device took the role and false when the control master took it back.
                    device.Clock.ClkMasterFlag.CurrentValue = isNew;
                }
            }
        }

        private static void desiredClkSourceChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            DeviceClkSource newValue = (DeviceClkSource)e.PendingValue;
            DeviceData device = (DeviceData)di.Parent.Device;

            bool isAcceptable = false;

            // A request whose item has no owning device is dropped without any error.
            if(device != null)
            {
                // DEVICE_TYPE_ALLFRAME_0 devices accept CLK_SRC_PRO64 or a Dante module slot
                // addressed by offset from either the CLK_SRC_WCLK_MODULE_00 or the
                // CLK_SRC_AES3_CH_01_02 base. The range tests come first and && short-circuits, so
                // the list index is always in bounds. For example, with 3 slots,
                // CLK_SRC_WCLK_MODULE_00 + 2 checks slot 2 and CLK_SRC_WCLK_MODULE_00 + 3 fails the
                // range test.
                if (device.Standard.TypeId.CurrentValue == DeviceTypeId.DEVICE_TYPE_ALLFRAME_0)
                {
                    if (newValue == DeviceClkSource.CLK_SRC_PRO64)
                    {
                        isAcceptable = true;
                    }
                    else if (((Byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00 <= (Byte)newValue) &&
                            ((Byte)newValue < (Byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00 + device.Standard.AllFrameModuleSlotList.Count) &&
                            ((AllFrameModuleSlotData)device.Standard.AllFrameModuleSlotList[(Byte)newValue - (Byte)DeviceClkSource.CLK_SRC_WCLK_MODULE_00]).ModuleType.CurrentValue == ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT)
                    {
                        isAcceptable = true;
                    }
                    else if (((Byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02 <= (Byte)newValue) &&
                             ((Byte)newValue < (Byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02 + device.Standard.AllFrameModuleSlotList.Count) &&
                             ((AllFrameModuleSlotData)device.Standard.AllFrameModuleSlotList[(Byte)newValue - (Byte)DeviceClkSource.CLK_SRC_AES3_CH_01_02]).ModuleType.CurrentValue == ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT)
                    {
                        // Same test against the CLK_SRC_AES3_CH_01_02 base, reaching the same
                        // module slot list by offset from that value.
                        isAcceptable = true;
                    }
                }
                else
                {
                    // The enum value is used as a bit index into ClkSourceCapableFlags, so a
                    // source is accepted only if its bit is set for this device.
                    isAcceptable = device.Clock.ClkSourceCapableFlags.Get((Int32)newValue);
                }

                if (isAcceptable)
                {
                    // Both the actual and the desired source are set together, so an accepted
                    // request takes effect at once in this simulated device.
                    device.Clock.ActualClkSource.CurrentValue = newValue;
                    device.Clock.DesiredClkSource.CurrentValue = newValue;
                }
                else
                {
                    // A refused source leaves both clock source settings unchanged.
                    di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
                }
            }
        }

        #endregion Clock Settings
    }
}
