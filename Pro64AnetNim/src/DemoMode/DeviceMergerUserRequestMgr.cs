/*
 * Handles user changes to a device's merger items by writing them straight into the data store,
 * without sending bus messages. Initialize limits the processor to paths containing "/Merger/" and
 * registers handlers for the port label and the merger port configuration. Each handler first
 * checks that the device and its ports still exist, and reports API_ERROR_CHANGE_DENIED
 * otherwise.
 */
namespace Pro64AnetNim.DemoMode
{
	using System;

	using Pro64ANetCom;
	using Pro64ANetCom.CtrlBusMsg;

	using Pro64ANetUtil;

	/// <summary>
	/// Manager for handling User Device Control Requests
	/// </summary> 
	public class DeviceMergerUserRequestMgr: DeviceDataStoreChangeProcessor
	{
		public override void Initialize(Pro64AnetNimApi apiObj)
		{
            _includeAnyFilter = new String[] { "/Merger/" };  // receive changes of any merger port

			// add rule handler methods for particular data items
			_pendingChangeHandler.Add("MergerPortCfg", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(MergerPortCfgChangeRequest));
			_pendingChangeHandler.Add("Label", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(LabelChangeRequest));

			// The filter and handlers are set before base.Initialize is called, unlike the network
			// manager, which calls the base first.
			base.Initialize(apiObj);
		}

        static void LabelChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
        {
            String pendingString = (String)e.PendingValue;
            MergerPortData port = (MergerPortData)di.Parent;
            DeviceData dev = (DeviceData)di.Parent.Device;

            // Check that the device still exists and has ports
            // This kind of error can occur after change process is suspended by the application
            if ((dev == null) || (port.Id >= dev.Merger.PortList.Count))
            {
                //Send error to change processor
                di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
                return;
            }

            // For example "  Main Mix  " is stored as "Main Mix"; whitespace is trimmed before
            // truncating, so it does not use up the size limit.
            if (pendingString != null) //Null okay, but next statement needs this line
            {
                //Cleanse input: Trim, then truncate
                pendingString = pendingString.Trim();
                pendingString = //Truncate to 16 characters
                    ByteArrayUtil.Truncate(pendingString, AppDeviceLabelsMsg.LABEL_TEXT_LENGTH_SHORT);
            }
            else //pendingString is null, treat it as empty string
                pendingString = "";

            port.Label.CurrentValue = pendingString;
        }

		static void MergerPortCfgChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			MergerPortCfgId cfgId = (MergerPortCfgId)e.PendingValue;
			DeviceData dev = (DeviceData)di.Parent.Device;

			// Check that the device still exists and has ports
			// This kind of error can occur after change process is suspended by the application
			if ((dev == null) || (dev.Merger.PortList.Count == 0))
			{
				//Send error to change processor
				di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
				return;
			}

			// The configuration is device-wide: the value goes to dev.Merger.MergerPortCfg, not to
			// a per-port item.
			dev.Merger.MergerPortCfg.CurrentValue = cfgId;
		}
	}
}
