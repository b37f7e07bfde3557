/*
 * Turns network data-changed flags into control bus query messages, and keeps network state
 * consistent with the mode flags. Initialize subscribes to the network store's change event and
 * registers four current-value handlers. When flags change, each set bit causes a query to be
 * written to Local.TxCtrlBusMsg, after which that bit is cleared silently. A new clock master sets
 * bit 1, which leads back into the flag handler. Turning IgnoreNetworkChanges off replays all
 * flags, and turning NetworkManagerCompatible off resets the network data.
 */
using System.Timers;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;


namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// Handles special conditions from user requests for each interface and prepares
    /// changes to be sent (staged on manager)
    /// </summary>
    public class NetworkDataMgr : DataStoreChangeProcessor
    {
        /// <summary>
        /// Handles special case data changes from user requests other than the convention of 
        /// changes going thru a method 
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            // This subscription is what lets the network item handlers below receive change
            // events.
            apiObj.DS.Network.DataItemChangedEvent.AddEventHandler(this);
            _currentChangedHandler.Add("ClockMasterDev", clockMasterDevChanged);
            _currentChangedHandler.Add("DataChangedFlags", dataChangedFlagsChanged);
            _currentChangedHandler.Add("IgnoreNetworkChanges", ignoreNetworkChangesChanged);
            _currentChangedHandler.Add("NetworkManagerCompatible", networkManagerCompatibleChanged);
        }

        /// <summary>
        /// Handles the data changed flags changed.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="Pro64ANetUtil.IDataItemChangeEventArgs"/> instance containing the event data.</param>
        private static void dataChangedFlagsChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            var dataChangedFlags = (BitArrayDataItem)di;
            var flags = (CustomBitArray)e.CurrentValue;

            // Queries are sent only while compatible mode is on and changes are not ignored.
            // Otherwise the bits stay set, to be replayed when ignoreNetworkChangesChanged forces
            // them again.
            if (((RootDataStore)di.Parent.Root).Network.NetworkManagerCompatible.CurrentValue && !((RootDataStore)di.Parent.Root).Network.IgnoreNetworkChanges.CurrentValue && flags.IsAnySet())
            {
                //AppDeviceAutoModeFlagMsg:0 AppClkMasterIdMsg:1 AppAudioMuteFlagMsg: 2 AppFaderPosIndexMsg: 3 
                //AppFaderBypassMsg: 4 AppUserNetworkMuteFlagMsg: 5 AppSAValueSelect: 10
                //AppSerialSlotDataTypeMsg: 6 AppSerialSlotOwnerListMsg: 7 AppAudioSlotOwnerListMsg: 11
                
                if (flags[0])
                {
                    // The bits are handled in a fixed order: 0, 5, 10, 6, 7, 11 and finally 1.
                    // Each one writes its query to TxCtrlBusMsg.
                    var msg = new AppDeviceAutoModeFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    // The bit is cleared only after its query is written.
                    dataChangedFlags.ClearSilent(0);
                }

                if (flags[5])
                {
                    var msg = new AppUserNetworkMuteFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    dataChangedFlags.ClearSilent(5);
                }

                if (flags[10])
                {
                    var msg = new AppSAValueSelectMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    dataChangedFlags.ClearSilent(10);
                }

                //ensure slot data is valid before processing device msg
                if (flags[6])
                {
                    var msg = new AppSerialSlotDataTypeMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    dataChangedFlags.ClearSilent(6);
                }

                //ensure slot data is valid before processing device msg
                if (flags[7])
                {
                    var msg = new AppSerialSlotOwnerListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore) di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    dataChangedFlags.ClearSilent(7);
                }

                //ensure slot data is valid before processing device msg
                if (flags[11])
                {
                    var msg = new AppAudioSlotOwnerListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    // The audio slot owner list query starts from slot 0.
                    msg.SlotStart = 0;
                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    dataChangedFlags.ClearSilent(11);
                }

                //validate others first so that client clock master display info
                //known.
                if (flags[1])
                {
                    var msg = new AppClkMasterIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                    msg.SrcDestId = (ushort)0;
                    ((RootDataStore) di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

                    // The sample rate query is also sent, addressed to the clock master's network
                    // id, but only when a clock master is known.
                    if (((RootDataStore) di.Parent.Root).Network.ClockMasterDev.CurrentValue != null)
                    {
                        var msg2 = new AppDeviceSampleRateMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
                        msg2.SrcDestId = ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue.Standard.NetworkId.CurrentValue;
                        ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg2;
                    }

                    dataChangedFlags.ClearSilent(1);
                }
            }
        }

        /// <summary>
        /// Handles the network manager compatible changed.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="Pro64ANetUtil.IDataItemChangeEventArgs"/> instance containing the event data.</param>
        private static void networkManagerCompatibleChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Only a change to false resets anything. The slot lists, clock master, mute flag,
            // sample rate and channel lists all return to their empty or unset state.
            if (!(bool) e.CurrentValue)
            {
                //reset everything
                ((RootDataStore)di.Parent.Root).Network.AudioSlotList.ResetEntries();
                ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue = null;
                ((RootDataStore)di.Parent.Root).Network.MuteAllFlag.CurrentValue = false;
                ((RootDataStore)di.Parent.Root).Network.SampleRate.CurrentValue  = SampleRateId.SAMPLE_RATE_NONE;
                ((RootDataStore)di.Parent.Root).Network.SerialSlotList.ResetEntries();
                ((RootDataStore)di.Parent.Root).Network.ActiveAudioInChanList.Clear();
                ((RootDataStore)di.Parent.Root).Network.ActiveAudioOutChanList.Clear();
                ((RootDataStore)di.Parent.Root).Network.AudioInChanList.Clear();
                ((RootDataStore)di.Parent.Root).Network.AudioOutChanList.Clear();
            }
        }

        private static void clockMasterDevChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // A non-null clock master sets bit 1, so the clock master and its sample rate are
            // queried again. Setting it to null sends nothing.
            if (e.CurrentValue != null)
            {
                ((RootDataStore)di.Parent.Root).Network.DataChangedFlags[1] = true;
            }
        }

        /// <summary>
        /// Turning ignore on drops outstanding status requests. Turning it off re-fires the network
        /// flags and the flags of each initialized device, so changes held back in the meantime are
        /// processed.
        /// </summary>
        private static void ignoreNetworkChangesChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            //notify app to not send msgs
            if ((bool)e.CurrentValue)
            {
                ((RootDataStore)di.Parent.Root).Local.OutstandingStatusRequestMsgs.Clear();
            }
            else
            {
                //account for any changes that occured while ignoring
                ((RootDataStore)di.Parent.Root).Network.DataChangedFlags.ForceCurrentChanged();

                foreach (DeviceData dev in ((RootDataStore) di.Parent.Root).DeviceList)
                {
                    //only initialized devices see msgs
                    if (dev.IsDeviceInitialized())
                    {
                        // Uninitialized devices are skipped, and their flags are not replayed.
                        dev.DataChangedFlags.ForceCurrentChanged();
                    }
                }
                
            }
        }
    }

}
