/*
 * Turns user changes to network-wide settings into control bus messages. Initialize subscribes to
 * change events on the Network store and registers one handler per item name with the base change
 * processor. Each handler either builds a message and assigns it to the root store's
 * Local.TxCtrlBusMsg item, or reports an error on the item instead.
 */
namespace Pro64AnetNim.NetworkMode
{
	using System;
	
	using Pro64ANetCom;
	using Pro64ANetCom.CtrlBusMsg;

	using Pro64ANetUtil;

	/// <summary>
	/// Manager for handling User Network Control Requests
	/// </summary> 
	public class NetworkUserRequestMgr : DataStoreChangeProcessor
	{
		public override void Initialize(Pro64AnetNimApi apiObj)
		{
			base.Initialize(apiObj);
			apiObj.DS.Network.DataItemChangedEvent.AddEventHandler(this);

			// add rule handler methods for particular data items
			base._pendingChangeHandler.Add("AutoModeFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(AutoModeFlagChangeRequest));
			base._pendingChangeHandler.Add("CalcSAValuesFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(CalcSAValuesFlagChangeRequest));
			base._pendingChangeHandler.Add("MuteAllFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(MuteFlagChangeRequest));
			base._pendingChangeHandler.Add("SampleRate", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(SampleRateChangeRequest));
			base._pendingChangeHandler.Add("SAStoredValueFlag", new DataItemBaseChangeEventHandler.OnDataItemBaseChangedDelegate(SaStoredValueFlagChangeRequest));
		}

		/// <summary>
		/// This method is an event handler added to the Data Store Change Processor. 
		/// This handler is executed when NIM cleared the pending change
		/// for the specified item.  The decision as to whether to implement the user
		/// request on the device or reject the request is based on the value of the 
		/// pending value above and the capability flags in the data store. Here any
		/// one-time messages must be sent to the device as requested and the data
		/// store should reflect the requested change after these messages have been sent.
		/// </summary>
		private static void AutoModeFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			// The pending value is cast without a check, so these handlers require each item's
			// pending value to be a bool.
			bool value = (bool)e.PendingValue;

			AppDeviceAutoModeFlagMsg msg = new AppDeviceAutoModeFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

			// SrcDestId 0 is used by every network-wide request here; only the sample-rate request
			// addresses a specific device by its network id.
			msg.SrcDestId = 0;
			msg.AutoModeFlag = value;
			((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
		}

		private static void MuteFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			bool value = (bool)e.PendingValue;

			// Unlike the other flags, mute is sent with the Event command id rather than Set.
			AppUserNetworkMuteFlagMsg msg = new AppUserNetworkMuteFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

			msg.SrcDestId = 0;
			msg.NetworkMute = value;
			((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
		}

		private static void SaStoredValueFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			bool value = (bool)e.PendingValue;

			AppSAValueSelectMsg msg = new AppSAValueSelectMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

			msg.SrcDestId = 0;
			msg.StoredValueFlag = value;
			((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
		}

		private static void CalcSAValuesFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			bool value = (bool)e.PendingValue;

			/* NIM does not store this flag */
			if (value == true)
			{
				AppCalcSAValuesMsg msg = new AppCalcSAValuesMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);

				msg.SrcDestId = 0;
				((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;
			}
		}

		private static void SampleRateChangeRequest(IDataItem di, IDataItemChangeEventArgs e)
		{
			DeviceData master = ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue;
			SampleRateId newSR = (SampleRateId)e.PendingValue;

			// The request is rejected when there is no clock master, or when the master runs from
			// a non-internal clock source and no change of its desired source is pending; for
			// example, a master on an external source with no pending source change gets
			// API_ERROR_CHANGE_DENIED.
			if ((master == null) ||
				((master.Clock.ActualClkSource.CurrentValue != DeviceClkSource.CLK_SRC_PRO64) && 
				(!master.Clock.DesiredClkSource.IsChangePending)))
			{
				di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED);
				return;
			}

			// check that the new sample rate is supported by the clkmaster
			bool isValueInArray = false;
			switch (newSR)
			{
				case SampleRateId.SAMPLE_RATE_044_1:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_044_1) - 1))
					{
						isValueInArray = true;
					}
					break;

				case SampleRateId.SAMPLE_RATE_048_0:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_048_0) - 1))
					{
						isValueInArray = true;
					}
					break;

				case SampleRateId.SAMPLE_RATE_088_2:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_088_2) - 1))
					{
						isValueInArray = true;
					}
					break;

				case SampleRateId.SAMPLE_RATE_096_0:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_096_0) - 1))
					{
						isValueInArray = true;
					}
					break;

				case SampleRateId.SAMPLE_RATE_176_4:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_176_4) - 1))
					{
						isValueInArray = true;
					}
					break;

				case SampleRateId.SAMPLE_RATE_192_0:
					if (master.Clock.SampleRateCapableFlags.Get((int)(SampleRateId.SAMPLE_RATE_192_0) - 1))
					{
						isValueInArray = true;
					}
					break;
			}
			
			if (true == isValueInArray)
			{
				// The Set goes to the clock master's network id and is followed by a Get to the
				// same master, whose id is read again from ClockMasterDev.
				AppDeviceSampleRateMsg msg = new AppDeviceSampleRateMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
				msg.SrcDestId = master.Standard.NetworkId.CurrentValue;
				msg.SampleRate = newSR;
				((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg;

				AppDeviceSampleRateMsg msg2 = new AppDeviceSampleRateMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
				msg2.SrcDestId = ((RootDataStore)di.Parent.Root).Network.ClockMasterDev.CurrentValue.Standard.NetworkId.CurrentValue;
				((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg2;
				((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg2;
				((RootDataStore)di.Parent.Root).Local.TxCtrlBusMsg.CurrentValue = msg2;
			}
			else
			{
				// An unsupported rate is reported on the item instead of sending any message.
				di.OnError(ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE);
			}
		}
	}
}
