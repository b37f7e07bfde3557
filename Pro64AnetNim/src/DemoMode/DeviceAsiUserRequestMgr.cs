/*
 * Handles pending user changes to the Label and BaseSlot items of ASI ports. Initialize sets a
 * path filter for anything under /Asi/Ports/ and registers both handlers before calling the base
 * Initialize. The label handler rejects ports beyond the device's port list, normalizes the text
 * and stores it. The base slot handler acts only while the audio output base slot is 254. In that
 * case it remaps the port's 16 output channel slots from the chosen group and then commits the
 * value.
 */
using System;
using System.Timers;
using Pro64ANetUtil;


namespace Pro64AnetNim.DemoMode
{
    public class DeviceAsiUserRequestMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// Handles special case data changes from user requests other than the convention of 
        /// changes going thru a method 
        /// 
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            _includeAnyFilter =new String[] { "/Asi/Ports/"};//need to watch for pending change on any item of ports collection
            _pendingChangeHandler.Add("Label", labelChangeRequest);
            _pendingChangeHandler.Add("BaseSlot", baseSlotChangeRequest);

            base.Initialize(apiObj);
        }

        /// <summary>
        /// Handles the user data change request. Change request list is processed
        /// by DeviceDataChangeRequestMgr
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="Pro64ANetUtil.IDataItemChangeEventArgs"/> instance containing the event data.</param>
        private static void labelChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
        {
            string newVal = (string)e.PendingValue;
            AsiPortData port = (AsiPortData)di.Parent;
            var dev = (DeviceData)di.Parent.Device;

            // A port Id at or past PortList.Count is rejected with API_ERROR_CHANGE_DENIED and
            // leaves the label unchanged.
            if (port.Id >= dev.Asi.PortList.Count)
            {
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // A null label becomes an empty string. Any other label is trimmed and then cut to 16
            // characters.
            if (newVal != null) 
            {
                newVal = newVal.Trim();
                // limit to length of label
                newVal = ByteArrayUtil.Truncate(newVal,16);
            }
            else
            {
                newVal = "";
            }
            port.Label.CurrentValue = newVal;
        }

        private static void baseSlotChangeRequest(Pro64ANetUtil.IDataItem di, Pro64ANetUtil.IDataItemChangeEventArgs e)
        {
            //base slot num or group: 1-4.
            AsiPortBaseSlot cmdId = (AsiPortBaseSlot)e.PendingValue;

            var dev =(DeviceData) di.Parent.Device;
            AsiPortData port = (AsiPortData)di.Parent;

            //validation is too complex to do in instant data validation so do it here.
            if (dev.AudioOutput.BaseSlot.CurrentValue == 254)
            {
                // Only groups 1 to 4 remap slots. Other values skip the remap but are still
                // committed below.
                if ((int) cmdId >0 && (int) cmdId <=4)
                {
                    for (byte i = 0; i < 16; i++)
                    {
                        // For example, group 2 on port 1 gives base slot 16, so output channels 16
                        // to 31 get pending slots 16 to 31.
                        byte baseSlot = (byte) (((int) cmdId - 1)*16);
                        ((AudioOutputChanData) dev.AudioOutput.Channels[port.Id*16 + i]).AnetSlot.PendingValue =
                            (byte) (baseSlot + i);
                    }
                }

                //setting current value will start slot prediction.
                di.SetCurrentValue(cmdId);
            }
        }
    }
}
