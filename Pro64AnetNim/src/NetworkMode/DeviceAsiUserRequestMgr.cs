/*
 * Turns user edits of ASI port labels and base slots into set-parameter control messages; the
 * edits arrive as pending changes under "/Asi/Ports/". Each handler acts only when the owning
 * device allows user change processing. It builds the message from device data and sends it by
 * assigning it to the root's local TxCtrlBusMsg item.
 */
using System;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;

namespace Pro64AnetNim.NetworkMode
{
    /// <summary>
    /// This state machine handles all interaction with the API user for Device Label and Base Slot changes.
    /// </summary>
    public class DeviceAsiUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// This implementation of Init registers a change handler for user changes to the device label and base slot.
        /// </summary>
        /// <param name="apiObj">The API Interface object</param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // The filter and handlers are set before base.Initialize subscribes, so no change is
            // seen before they are in place.
            _includeAnyFilter = new string[] { "/Asi/Ports/" };
            _pendingChangeHandler.Add("Label", labelChangeRequest);
            _pendingChangeHandler.Add("BaseSlot", baseSlotChangeRequest);

            base.Initialize(apiObj);
        }

        private static void labelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            string newVal = (string)e.PendingValue;

            AsiPortData dataStore = (AsiPortData)di.Parent;
            DeviceData devDataStore = (DeviceData)di.Parent.Device;

            if (devDataStore.AllowUserChangeProcessing.CurrentValue == true)
            {
                AppDeviceLabelsMsg newMsg = new AppDeviceLabelsMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                // The port index must fall inside the device's port list; otherwise the item
                // reports an error and no message is sent.
                if (dataStore.Id >= devDataStore.Asi.PortList.Count)
                {
                    di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                    return;
                }

                newMsg.SrcDestId = devDataStore.Standard.NetworkId.CurrentValue;
                // The label id is offset from LABEL_ID_ASI_G1_PORT_00 by the port index, so port 2
                // gives LABEL_ID_ASI_G1_PORT_00 plus 2; the byte arithmetic relies on the sum
                // staying below 256.
                newMsg.LabelId = (DeviceLabelId)((byte)DeviceLabelId.LABEL_ID_ASI_G1_PORT_00 + (byte)dataStore.Id);

                // A null request sends an empty label; otherwise surrounding whitespace is removed
                // before the length limit of 16 is applied.
                if(newVal != null)
                {
                    newVal = newVal.Trim();

                    // Truncate the label to the maximum allowed length
                    newVal = ByteArrayUtil.Truncate(newVal, 16);
                }
                else
                {
                    newVal = "";
                }

                newMsg.LabelText = ByteArrayUtil.UnicodeToByteArray(newVal);

                ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = newMsg;
            }
        }

        private static void baseSlotChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            AsiPortBaseSlot newVal = (AsiPortBaseSlot)e.PendingValue;


            DeviceData devDataStore = (DeviceData)di.Parent.Device;
            AsiPortData dataStore = (AsiPortData)di.Parent;

            if (devDataStore.AllowUserChangeProcessing.CurrentValue == true)
            {
                // Only a device whose audio output base slot is 254 gets a message; for any other
                // value the request is dropped.
                if (devDataStore.AudioOutput.BaseSlot.CurrentValue == 254)
                {
                    // We only process audio return routing changes in DSP base
                    AppDeviceBaseAudioSlotMsg msg = new AppDeviceBaseAudioSlotMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

                    msg.SrcDestId = devDataStore.Standard.NetworkId.CurrentValue;
                    msg.OutputSlot = 0xFE;
                    // The extension comes from the device's ASI data, not from the pending value.
                    msg.OutputSlotExtenstion = devDataStore.Asi.EncodedOutputBaseSlotExtension;

                    ((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
                }
            }
        }
    }
}
