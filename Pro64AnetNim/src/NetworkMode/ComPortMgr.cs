/*
 * Bridges the data store and the serial port layer in ComInterface. Initialize registers handlers
 * by data item name. Pending handlers take requested values for the port-open and test flags and
 * set the current value themselves. Current handlers react to outgoing messages, update state,
 * compatibility, CRC and the one-second CurrentTime tick. Control messages are held back while an
 * update runs and replayed when it ends, and GET status requests are remembered and resent on the
 * tick. Port callbacks carry the root store's handle and are mapped back to that store's local
 * data.
 */
#region Using directives

using System;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetCom.CodeUpdateMsg;
using Pro64ANetUtil;
using Pro64AnetNim;

#endregion

namespace Pro64AnetNim.NetworkMode {
  public class ComPortMgr : DataStoreChangeProcessor {
    /// <summary>
    /// Age in seconds after which an unanswered status request is resent; it also limits which GET
    /// messages are tracked for retry in txCtrlBusMsgChanged.
    /// </summary>
    const int MSG_RETRY_TIMETOUT_SECONDS = 3;

    public override void Initialize(Pro64AnetNimApi apiObj) {
      base.Initialize(apiObj);

      // Subscribes to change events of the whole root store; the handler tables below choose which
      // item names this class acts on.
      apiObj.DS.DataItemChangedEvent.AddEventHandler(this);

      _pendingChangeHandler.Add("ComPortOpenFlag", ComPortOpenFlag_PendingChanged);
      _pendingChangeHandler.Add("ComTestActive", ComTestActive_PendingChanged);
      _currentChangedHandler.Add("TxCodeUpdateMsg", txCodeUpdateMsgChanged);
      _currentChangedHandler.Add("TxCtrlBusMsg", txCtrlBusMsgChanged);
      _currentChangedHandler.Add("NetworkManagerCompatible", networkManagerCompatibleChanged);
      _currentChangedHandler.Add("UpdateInProgress", updateInProgressChanged);
      _currentChangedHandler.Add("CurrentTime", oneSecondTickHandler);
      _currentChangedHandler.Add("ComPortCrcEnableFlag", comPortCrcEnableFlagChanged);
    }

    public override void StartProcessing( ) {
      base.StartProcessing();

      // Opens the port library; StopProcessing closes it again with CloseDll.
      ComInterface.OpenDll();
    }

    public override void StopProcessing() {
      base.StopProcessing();

      ComInterface.CloseDll();

      // Clears the test flag and drops parked control messages so updateInProgressChanged cannot
      // replay anything from this session later.
      Root.Local.ComTestActive.CurrentValue = false;
      Root.Local.PendingTxCtrlBusMsgs.Clear();
    }

    private static void ComPortOpenFlag_PendingChanged(IDataItem di, IDataItemChangeEventArgs e) {
      bool pendingValue = (bool) e.PendingValue;
      LocalData localData  = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;
      string portName    = localData.ComPortName.CurrentValue;

      // A true request opens the port; the open flag only becomes true when OpenPort does not
      // return -1, so a failed open leaves it false.
      if (pendingValue ) {
        // The root store's Handle is passed so that processComPortEventData and
        // processComPortLoggingEvent can find this store again through RootDataStore.DataStores.
        int result = ComInterface.OpenPort(portName,
                                           ((RootDataStore) ((IDataNode) di).Parent.Root).Handle,
                                           processComPortEventData,
                                           processComPortLoggingEvent);
        if (result != -1 ) {
          ComInterface.SetComPortEchoSettings(portName,
                                              new PortEchoSettingsData (
                                              localData.ComPortDataEchoToUdpFlag.CurrentValue,
                                              localData.ComPortRxDataEchoUdpPort.CurrentValue,
                                              localData.ComPortTxDataEchoUdpPort.CurrentValue));
          // The open flag must be true before configureTxInterPktDelay runs, because that method
          // only pushes the delay to a port while the flag is set.
          localData.ComPortOpenFlag.CurrentValue             = true;

          configureTxInterPktDelay(((RootDataStore) ((IDataNode) di).Parent.Root));

          // Restarts the count of far-end resets that processComPortEventData increments on
          // CommOtherDevRst.
          localData.ComPortFarEndConnectionResetCt.CurrentValue = 0;

          // Each newly opened port starts with network CRC off; comPortCrcEnableFlagChanged
          // switches it later.
          ComInterface.SetNetworkCrcComFlag(portName, false);
        } else
          localData.ComPortOpenFlag.CurrentValue = false;
	  } else {
        // Closing also marks the connection type invalid so no stale connection state remains.
        ComInterface.ClosePort(portName);
        localData.ComPortConnectionType.CurrentValue = ConnectionType.INVALID_CONNECTION;
        localData.ComPortOpenFlag.CurrentValue       = false;
      }
    }

    private static void ComTestActive_PendingChanged(IDataItem di, IDataItemChangeEventArgs e) {
      bool pendingValue = (bool) e.PendingValue;

      // The port layer is told first, then the current value mirrors the request;
      // oneSecondTickHandler polls statistics only while it is true.
      ComInterface.SetComTestActiveStatus(((RootDataStore) ((IDataNode) di).Parent.Root).Local.ComPortName.CurrentValue, 
        pendingValue);

      ((RootDataStore) ((IDataNode) di).Parent.Root).Local.ComTestActive.CurrentValue = pendingValue;
    }

    private static void txCodeUpdateMsgChanged(IDataItem di, IDataItemChangeEventArgs e) {
      CodeUpdateMsgBase msg = (CodeUpdateMsgBase) e.CurrentValue;
      LocalData localData     = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;

      if (localData.ComPortOpenFlag.CurrentValue) {
        // Code update messages are always sent with relative addressing.
        bool absoluteAddress = false;


        // In effect a code update goes out for broadcast id 65535 or any id that indexes
        // DeviceConnectionList; other ids are logged and dropped.
        if (msg.SrcDestId == 65535 ||
            ((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList.Count > msg.SrcDestId ||
            (((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList.Count > msg.SrcDestId
              && ((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList[msg.SrcDestId].Present 
              && !((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList[msg.SrcDestId].Functional)  )  {

          ComInterface.SendCodeUpdateMsg(localData.ComPortName.CurrentValue, msg, absoluteAddress);
        } else
          localData.LogDebugMsg.CurrentValue = "Dropping tx code update message - target not valid.";
      }
    }

    private static void txCtrlBusMsgChanged(IDataItem di, IDataItemChangeEventArgs e) {
      CtrlBusMsgBase msg = (CtrlBusMsgBase) e.CurrentValue;
      LocalData localData  = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;

      if (localData.ComPortOpenFlag.CurrentValue) {
        bool absoluteAddress = false;

        // Only a broadcast core write of PARAM_ID_CORE_CODE_UPDATE_PREPARE uses absolute
        // addressing; all other messages, including those whose upcast is null, stay relative.
        CoreCtrlBusMsg coreCtrlBusMsg = msg.CoreCtrlBusMsgUpcast;
        if (coreCtrlBusMsg != null && coreCtrlBusMsg.SrcDestId == 65535 
          && coreCtrlBusMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_WRITE && coreCtrlBusMsg.CoreParamId ==  CoreCtrlBusMsgParamId.PARAM_ID_CORE_CODE_UPDATE_PREPARE)  {
          absoluteAddress = true;
        }


        // Because && binds tighter than ||, ids 0 and 65535 pass outright, while any other id
        // needs a listed device that is present, functional and free of communication errors.
        if (msg.SrcDestId == 0 ||
            msg.SrcDestId == 65535 ||
            ((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList.Count > msg.SrcDestId 
            && ((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList[msg.SrcDestId].Present 
            && ((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList[msg.SrcDestId].Functional
            && !((RootDataStore) ((IDataNode) di).Parent.Root).Network.DeviceConnectionList[msg.SrcDestId].CommError )  {

          // While a code update runs, messages are parked in PendingTxCtrlBusMsgs instead of sent;
          // updateInProgressChanged replays them when the update ends.
          if (!((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.UpdateInProgress.CurrentValue ) {
            ComInterface.SendCtrlBusMsg(localData.ComPortName.CurrentValue, msg, absoluteAddress);

            // Sent status requests are kept for retry: core requests always, app requests only
            // while their age is within MSG_RETRY_TIMETOUT_SECONDS, so an app request resent at
            // age 4 is not tracked again.
            if ((msg.MessageAge.Seconds <= MSG_RETRY_TIMETOUT_SECONDS
                && msg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
                  || msg.CmdId == CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ )  {
              localData.OutstandingStatusRequestMsgs.EnqueueCurrentUnique(msg);
            }
          } else {
            localData.PendingTxCtrlBusMsgs.EnqueueCurrent(msg);
          }
        } else
          localData.LogDebugMsg.CurrentValue = "Dropping outstanding status request - target not valid. (Dest: " 
            + msg.SrcDestId.ToString("X2") + ", Cmd Id: " + msg.CmdId + ", Param Id: " + msg.ParamId.ToString("X2") + ")";
      }
    }

    private static void updateInProgressChanged(IDataItem di, IDataItemChangeEventArgs e) {
      LocalData localData  = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;

      // The delay is recomputed first, so messages drained below go out with the delay for the new
      // state.
      configureTxInterPktDelay(((RootDataStore) ((IDataNode) di).Parent.Root));

      if ((bool) e.CurrentValue == false) {
        // Each dequeued message is assigned to TxCtrlBusMsg, which runs txCtrlBusMsgChanged again;
        // with UpdateInProgress now false it is sent rather than parked.
        while (localData.PendingTxCtrlBusMsgs.CurrentValue.Count > 0) {
          ((RootDataStore) ((IDataNode) di).Parent.Root).Local.TxCtrlBusMsg.CurrentValue = localData.PendingTxCtrlBusMsgs.DequeueCurrent();
        }
      }
    }

    private static void networkManagerCompatibleChanged(IDataItem di, IDataItemChangeEventArgs e) {
      configureTxInterPktDelay(((RootDataStore) ((IDataNode) di).Parent.Root));
    }

    private static void comPortCrcEnableFlagChanged(IDataItem di, IDataItemChangeEventArgs e) {
      LocalData localData     = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;

      ComInterface.SetNetworkCrcComFlag(localData.ComPortName.CurrentValue, (bool) e.CurrentValue);
    }

    private static void oneSecondTickHandler(IDataItem di, IDataItemChangeEventArgs e) {
      LocalData localData  = ((RootDataStore) ((IDataNode) di).Parent.Root).Local;

      if (localData.ComTestActive.CurrentValue) {
        PortTestStats testStats = ComInterface.GetComTestStats(localData.ComPortName.CurrentValue);
        localData.ComTestDuration.CurrentValue          = testStats.ComTestDuration;
        localData.ComTestPacketsFarEndRxError.CurrentValue = testStats.ComTestPktsFarEndRxErrors;
        localData.ComTestPacketsNearEndRxError.CurrentValue = testStats.ComTestPktsNearEndRxErrors;
        localData.ComTestPacketsReceived.CurrentValue   = testStats.ComTestPktsReceived;
        localData.ComTestPacketsSent.CurrentValue       = testStats.ComTestPktsSent;
        localData.ComTestStartTime.CurrentValue         = testStats.ComTestStartTime;
      }

      if (localData.ComPortOpenFlag.CurrentValue) {

        // Example with the 3-second limit: on a tick with an empty transmit queue, a request aged
        // 4 seconds is resent and one aged 2 seconds waits.
        if (ComInterface.GetQueuedTxComPacketCt(localData.ComPortName.CurrentValue) == 0) { // nothing to send right now, check to retry outstanding updates.
          // Walking from the end keeps RemoveAt from shifting entries not yet visited; each resend
          // passes through txCtrlBusMsgChanged before the old entry is removed.
          for (int outStatusRequestIndex = localData.OutstandingStatusRequestMsgs.Value.Count - 1; outStatusRequestIndex >= 0; outStatusRequestIndex--) {
            CtrlBusMsgBase msg = localData.OutstandingStatusRequestMsgs.Value[outStatusRequestIndex];

            if (msg.MessageAge.Seconds > MSG_RETRY_TIMETOUT_SECONDS) {
              localData.TxCtrlBusMsg.CurrentValue = msg;
              localData.OutstandingStatusRequestMsgs.Value.RemoveAt(outStatusRequestIndex);

              localData.LogDebugMsg.CurrentValue = "Re-try outstanding status request. (Dest: " + msg.SrcDestId.ToString("X2") 
                + ", Cmd Id: " + msg.CmdId + ", Param Id: " + msg.ParamId.ToString("X2") + ")";
            }
          }
        } else { // port is busy, be patient.
		  // Every tracked request gets a fresh timestamp, so time spent behind queued packets does
		  // not count toward the retry limit.
		  int outStatusRequestIndex = 0;
		  while (outStatusRequestIndex < localData.OutstandingStatusRequestMsgs.Value.Count) {
			localData.OutstandingStatusRequestMsgs.Value[outStatusRequestIndex].RefreshCreationTimeStamp();
            outStatusRequestIndex++;
		  }
        }
      }
    }

    /// <summary>
    /// Runs as the port layer's callback; the handle is the root store Handle given to OpenPort,
    /// and any exception while handling is caught and discarded.
    /// </summary>
    private static void processComPortEventData(object handle, PortEventData eventData) {
      try {
        LocalData localData = ((RootDataStore) RootDataStore.DataStores[handle]).Local;

        // A communication error on an open port clears the open flag; an unplugged cable is
        // reported on that flag as a connection interruption.
        if (localData.ComPortOpenFlag.CurrentValue && eventData.ConnectionType == ConnectionType.INVALID_CONNECTION) {
          localData.ComPortOpenFlag.CurrentValue = false;

          if (eventData.ErrorId == ErrorId.ERROR_CABLE_UNPLUGGED) {
            localData.ComPortOpenFlag.OnError(ApiErrorId.API_ERROR_COM_PORT_CONNECTION_INTERRUPTED);
          }
        }


        localData.ComPortConnectionType.CurrentValue = eventData.ConnectionType;

        // At most one received message is published per event, and a code update message takes
        // precedence over a control bus message.
        if (eventData.RxCodeUpdateMsg != null) {
          localData.RxCodeUpdateMsg.CurrentValue = eventData.RxCodeUpdateMsg;
        } else if (eventData.RxCtrlBusMsg != null) {
          localData.RxCtrlBusMsg.CurrentValue = eventData.RxCtrlBusMsg;
        }
        if (eventData.ErrorId == ErrorId.ERROR_FAR_END_CONNECTION_RESET) {
          localData.ComPortFarEndConnectionResetCt.CurrentValue++;
        }
      } catch {
      }
    }

    /// <summary>
    /// Copies each log text to the log item matching its severity; other severities are ignored and
    /// exceptions are discarded.
    /// </summary>
    private static void processComPortLoggingEvent(object handle, PortLogData logData) {
      try {
        LocalData localData  = ((RootDataStore) RootDataStore.DataStores[handle]).Local;

        switch (logData.Severity) {
          case LogInfoSeverity.SEVERITY_DEBUG:
            localData.LogDebugMsg.CurrentValue = logData.Info;
            break;
          case LogInfoSeverity.SEVERITY_ERROR:
            localData.LogErrMsg.CurrentValue   = logData.Info;
            break;
          case LogInfoSeverity.SEVERITY_INFO:
            localData.LogInfoMsg.CurrentValue  = logData.Info;
            break;
          case LogInfoSeverity.SEVERITY_WARNING:
            localData.LogWarnMsg.CurrentValue  = logData.Info;
            break;
        }
      } catch {
      }
    }

    /// <summary>
    /// The 150 ms inter-packet delay applies only when the network is not manager compatible and no
    /// update runs: both false gives 150, either true gives 0.
    /// </summary>
    private static void configureTxInterPktDelay(RootDataStore root) {
      if (!root.Network.NetworkManagerCompatible.CurrentValue && !root.CodeUpdate.UpdateInProgress.CurrentValue) {
        root.Local.ComPortTxInterPktDelayMsec.CurrentValue = 150;
      } else {
        root.Local.ComPortTxInterPktDelayMsec.CurrentValue = 0;
      }

      // The value is always stored but only sent to an open port; opening the port calls this
      // again to apply it.
      if (root.Local.ComPortOpenFlag.CurrentValue) {
        ComInterface.SetInterPacketDelay(root.Local.ComPortName.CurrentValue, root.Local.ComPortTxInterPktDelayMsec.CurrentValue);
      }
    }
  }
}
