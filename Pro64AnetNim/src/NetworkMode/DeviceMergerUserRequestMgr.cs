/*
 * Turns user edits of merger items into control bus request messages: a label change for each
 * merger port and a merger port configuration for the device. Initialize limits processing to
 * paths containing "/Merger/" and registers one handler per item name. Each handler reports
 * problems through the item's OnError and queues accepted messages on the root's
 * Local.TxCtrlBusMsg item.
 */
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// Helper class used to manage user requests to alter ANET Merger 
    /// configurations.
    /// </summary>
    public class DeviceMergerUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            _includeAnyFilter = new[] { "/Merger/" };
            _pendingChangeHandler.Add("MergerPortCfg", mergerPortCfgChangeRequest);
            _pendingChangeHandler.Add("Label", labelChangeRequest);
            base.Initialize(apiObj);
        }

        /// <summary>
        /// Method used to send a user label change request out to an external 
        /// network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            var label = (string)e.PendingValue;
            var dev = (DeviceData)di.Parent.Device;

            // is this allowed
            if (dev.AllowUserChangeProcessing.CurrentValue)
            {
                var port = (MergerPortData)di.Parent;
                var outMsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // decode port number to label id
                if (port.Id >= dev.Merger.PortList.Count)
                {
                    // Port ids at or beyond the device's merger port count are rejected; for
                    // example, with 4 ports, id 3 passes and id 4 fails.
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                // assemble default outgoing message properties
                outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;
                // Merger label ids follow LABEL_ID_ANET_PORT_00 consecutively, so port 2 maps to
                // LABEL_ID_ANET_PORT_00 + 2.
                outMsg.LabelId = DeviceLabelId.LABEL_ID_ANET_PORT_00 + (byte)port.Id;

                // assemble new label data
                if (label != null)
                {
                    // Trimming, truncating to 16 and sending an empty label for null work as in
                    // the VDC label handler.
                    label = label.Trim();
                    label = ByteArrayUtil.Truncate(label, 16);
                }
                else
                {
                    label = "";
                }

                outMsg.LabelText = ByteArrayUtil.UnicodeToByteArray(label);
                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
            }
        }

        /// <summary>
        /// Method used to send a user Merger Configuration value change request out to an 
        /// external network device.
        /// </summary>
        /// <param name="di">The DataItem container for this value change.</param>
        /// <param name="e">The event arguments containing state changes for this event.</param>
        private static void mergerPortCfgChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            // get object for resolving a target device
            var dev = (DeviceData)di.Parent.Device;
            // The value is unboxed before the checks below, so it must be a MergerPortCfgId. This
            // handler does not consult AllowUserChangeProcessing, and the message carries only the
            // target network id and the configuration, with no port number.
            var mergerCfg = (MergerPortCfgId) e.PendingValue;

            // sanity check
            if (dev == null || dev.Merger.PortList.Count == 0)
            {
                // A missing device, or one with no merger ports, gives API_ERROR_CHANGE_DENIED and
                // no message is sent.
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // create user message
            var outMsg = new AppAnetMergerPortConfigMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

            // assemble default outgoing message properties
            outMsg.SrcDestId = dev.Standard.NetworkId.CurrentValue;

            // assemble new merger configuration data
            outMsg.MergerPortCfg = mergerCfg;
            ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = outMsg;
        }
    }
}
