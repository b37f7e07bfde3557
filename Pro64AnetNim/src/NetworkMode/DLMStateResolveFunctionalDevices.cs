/*
 * Builds the device list from the network's connection tables. It requests parent id, parent port,
 * non-functional, communication error and device type tables in blocks that cover every enumerated
 * id, and fills DeviceConnectionList from the replies. Each request stays in outstandingMsgs until
 * its reply arrives, and everything is requested again after a five-second timeout. When nothing
 * is outstanding, OnProcessState removes one exited device, creates DeviceData for changed entries
 * and moves to StateResolveNonFunctionalDevices. A join or leave reported while waiting restarts
 * this state, so the tables are read again.
 */
using System;
using System.Collections.Generic;
using Pro64ANetUtil;
using Pro64ANetCom.CtrlBusMsg;

namespace Pro64AnetNim.NetworkMode
{
  public class DLMStateResolveFunctionalDevices : DLMState
  {
    /// <summary>
    /// Seconds to wait for all replies before SendRequest repeats the whole set.
    /// </summary>
    private const int TIMEOUT = 5;
    private const int SYNC_PERCENT_BASE = 30;

    /// <summary>
    /// Counts down once per second from TIMEOUT; zero while outstanding messages remain means a
    /// resend.
    /// </summary>
    private int timer;
    /// <summary>
    /// Requests sent but not yet answered; SendRequest rebuilds it, and ResolveOutstandingMsg
    /// removes entries as replies arrive.
    /// </summary>
    private List<AppCtrlBusMsg> outstandingMsgs = new List<AppCtrlBusMsg>();

    public DLMStateResolveFunctionalDevices(StateMachine stateMachine, RootDataStore dsRef)
      : base("StateResolveFunctionalDevices", stateMachine, false, dsRef)
    {
    }

    protected override void OnEnterState()
    {
      // Clear flags that we need to run again from the latest data read
      DS.Network.DataChangedFlags[2] = false;
      // Clearing the flags on entry keeps the pending-change check from re-entering this state at
      // once, while a change reported later still restarts it.
      DS.Network.DataChangedFlags[3] = false;
      DS.Network.DataChangedFlags[12] = false;

      outstandingMsgs.Clear();
      DS.Local.NetworkPresent.CurrentValue = NetworkPresentId.GATHERING_NETWORK_INFO;
      DS.Local.NetworkSyncProgress.CurrentValue = SYNC_PERCENT_BASE;
      base.OnEnterState();
      SendRequest();
    }

    protected override void OnProcessState()
    {
      base.OnProcessState();

      if (DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.NETWORK_DEVICE_CONNECTED)
      {
        EvalConnectedDeviceExit();
        Transition("StateNoDevicePresent");
        return;
      }
      else if( ConnectionResetRx )
      {
        Transition("StateResolveConnectedDeviceNetId");
        return;
      }
      else if( IsNetworkDeviceEntryExitChangePending() )
      {
        // Restarting this state clears the three flags and reads every table again.
        Transition("StateResolveFunctionalDevices");
        return;
      }
      // !!! NOTE !!!
      // PROCESSING REMAINING OUTSTANDING MESSAGES IN THE CONNECTED DEVICE LIST BUILD IS used
      // AS AN INDICATOR TO CONTINUE PROCESSING TO THE NEXT STATE THAT DEVICE ADDs/EXITs/CHANGEs WILL RUN IN.
      else if( DS.Network.DeviceConnectionList.Count == 0 )
      {
        // With no table entries there is nothing to request, so the device count is fetched again.
        Transition("StateResolveNetworkSupportedDeviceCt");
        return;
      }
      else if (outstandingMsgs.Count == 0)
      {
        // Get more data or fully functional. Look for device exits first.
        DeviceData removeDev = null;
        ushort netId;

        // Only the single device picked here is removed on this pass; further exits stay until the
        // state runs again.
        foreach (DeviceData device in DS.DeviceList)
        {
          netId = device.Standard.NetworkId.CurrentValue;
          if (    !DS.Network.DeviceConnectionList[netId].Present
               && device.Standard.DeviceFunctionalFlag.CurrentValue)
          {
            // More than one device may have "exited" since the last running of this state.  Remove
            // the highest hop device first so that we don't get appended device exits.  Skip the
            // device runking with the CodeUpdater.
            if (   removeDev == null
                || removeDev.Standard.HopsToCtrlMaster.CurrentValue < device.Standard.HopsToCtrlMaster.CurrentValue)
            {
              if (device != DS.CodeUpdate.UpdatingDevice.CurrentValue)
              {
                removeDev = device;
              }
            }
          }
        }

        // Remove exited devcies first
        if (removeDev != null)
        {
          DS.DeviceList.OnDeviceExited(removeDev, DS.DeviceList.IndexOf(removeDev));
        }

        //Handle Device Additions
        ushort enumId;
        DeviceData devData;
        // Removes the old DeviceData of every changed entry before any new objects are made, so a
        // changed id never shows up twice in the list.
        for (enumId = 0; enumId < DS.Network.DeviceConnectionList.Count; enumId++)
        {
          if (DS.Network.DeviceConnectionList[enumId].DeviceChanged)
          {
            devData = DS.DeviceList.FindDeviceByEnumId(enumId);
            if (devData != null)
            {
              DS.DeviceList.Remove(devData);
            }
          }
        }

        for (enumId = 0; enumId < DS.Network.DeviceConnectionList.Count; enumId++)
        {
          DeviceConnectionInfo connInfo = DS.Network.DeviceConnectionList[enumId];
          // Changed entries that are absent, non-functional or untyped keep DeviceChanged set and
          // get no object.
          if (connInfo.DeviceChanged && connInfo.Present && connInfo.Functional && connInfo.DeviceType != DeviceTypeId.DEVICE_TYPE_UNDEFINED)
          {
            DeviceData newDev = DeviceDataFactory.CreateDeviceDataObject(connInfo.DeviceType);
            connInfo.DeviceObj = newDev;
            DS.DeviceList.Add(newDev);
            connInfo.DeviceChanged = false;

            newDev.Standard.CommunicationErrFlag.CurrentValue = connInfo.CommError;
            newDev.Standard.DeviceFunctionalFlag.CurrentValue = true;
            newDev.Standard.NetworkId.CurrentValue = enumId;
            newDev.Standard.ParentNetworkId.CurrentValue = connInfo.ParentNetworkId;
            newDev.Standard.ParentPort.CurrentValue = connInfo.ParentPort;
            if (enumId != 0)
            {
              // Hops count the links up to id 0: for id 7 with parent 3 and parent 3 with parent
              // 0, the walk gives hops 2.
              ushort hops = 1;
              DeviceConnectionInfo parentInfo = connInfo;
              while (parentInfo.ParentNetworkId != 0)
              {
                hops++;
                try
                {
                  parentInfo = DS.Network.DeviceConnectionList[parentInfo.ParentNetworkId];
                }
                catch
                {
                  // Indexing by a parent id read from the tables threw, so the network is resolved
                  // again from the start.
                  Transition("StateResolveConnectedDeviceNetId");
                  return;
                }
              }
              newDev.Standard.HopsToCtrlMaster.CurrentValue = hops;
            }
            else
            {
              newDev.Standard.HopsToCtrlMaster.CurrentValue = 0;
            }

            // Without the network manager protocol, each new device is also asked for its clock
            // master flag and app id.
            if (!DS.Network.NetworkManagerCompatible.CurrentValue)
            {
              AppClkMasterFlagMsg msg1 = new AppClkMasterFlagMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
              msg1.SrcDestId = enumId;
              DS.Local.TxCtrlBusMsg.CurrentValue = msg1;

              AppDeviceAppIdMsg msg2 = new AppDeviceAppIdMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
              msg2.SrcDestId = enumId;
              DS.Local.TxCtrlBusMsg.CurrentValue = msg2;
            }
          }
        }

        if (DS.Network.NetworkManagerCompatible.CurrentValue)
        {
          // Sets every other data-changed flag but leaves the three entry/exit flags alone,
          // because setting those would make the pending-change check true.
          for (int i = 0; i < DS.Network.DataChangedFlags.Count; i++)
          {
            if (i != 2 && i != 3 && i != 12)
            {
              DS.Network.DataChangedFlags[i] = true;
            }
          }
        }

        Transition("StateResolveNonFunctionalDevices");
        return;
      }
      else
      {
        // The resend is held back during a code update; UpdateInProgress_CurrentChanged re-runs
        // this check once the update ends.
        if (timer == 0 && !DS.CodeUpdate.UpdateInProgress.CurrentValue)
        {
          // Timeout waiting for responses
          SendRequest();
        }
      }
    }

    protected override void OnExitState()
    {
      base.OnExitState();
    }

    protected override void OnProcess1SecTick()
    {
      // Decremented before the base tick runs ProcessState, so the resend comes on the fifth tick
      // after SendRequest.
      if (timer > 0)
      {
        timer--;
      }

      base.OnProcess1SecTick();
    }

    public override void RxCtrlBusMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
    {
      AppCtrlBusMsg rxMsg = ((CtrlBusMsgBase)e.CurrentValue).AppCtrlBusMsgUpcast;

      if( rxMsg != null
          && rxMsg.CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP )
      {
        if( rxMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_ENUM_ID_LIST )
        {
          AppParentDeviceEnumIdListMsg parentEnumIdMsg = (AppParentDeviceEnumIdListMsg)rxMsg;
          for (int i = 0; i < 124; i++)
          {
            // Fills from EnumIdStart; ids beyond the reply's list get 65535. Example: with 200
            // ids, the block at 124 sets 124 to 199, then the index reaches 200 and reading stops.
            int enumIndex = i + parentEnumIdMsg.EnumIdStart;
            if (enumIndex < DS.Network.DeviceConnectionList.Count)
            {
              if (i < parentEnumIdMsg.ParentEnumIdList.Length)
              {
                DS.Network.DeviceConnectionList[enumIndex].ParentNetworkId = parentEnumIdMsg.ParentEnumIdList[i];
              }
              else
              {
                DS.Network.DeviceConnectionList[enumIndex].ParentNetworkId = 65535;
              }
            }
            else
            {
              // Stop reading
              i = 124;
            }
          }

          ResolveOutstandingMsg(parentEnumIdMsg);
        }
        else if( rxMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_PARENT_DEVICE_PORT_LIST )
        {
          AppParentDevicePortListMsg parentDevPortListMsg = (AppParentDevicePortListMsg)rxMsg;
          for (int i = 0; i < 128; i++)
          {
            int enumIndex = i + parentDevPortListMsg.EnumIdStart;
            if (enumIndex < DS.Network.DeviceConnectionList.Count)
            {
              if (i < parentDevPortListMsg.PortList.Length)
              {
                DS.Network.DeviceConnectionList[enumIndex].ParentPort = parentDevPortListMsg.PortList[i];
              }
              else
              {
                // Ids not covered by the reply get port 0xff.
                DS.Network.DeviceConnectionList[enumIndex].ParentPort = 0xff;
              }
            }
            else
            {
              // Stop reading
              i = 128;
            }
          }

          ResolveOutstandingMsg(parentDevPortListMsg);
        }
        else if (rxMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_NONFUNCTIONAL_DEVICE_LIST)
        {
          AppNonFunctionalDeviceListMsg nonFunctionalDevMsg = (AppNonFunctionalDeviceListMsg)rxMsg;
          for (int i = 0; i < 128; i++)
          {
            int enumIndex = i + nonFunctionalDevMsg.EnumIdStart;
            if (enumIndex < DS.Network.DeviceConnectionList.Count)
            {
              // Ids missing from the reply are marked not functional.
              if (i < nonFunctionalDevMsg.NonFunctionalDeviceList.Count)
              {
                // This looks a little out of place, but in the the
                // 'PARAM_ID_APP_NONFUNCTIONAL_DEVICE_LIST' API we route the bits indicating if a
                // device is non-functional into a 'DeviceConnectionInfo's 'Functional' flag as
                // 'Functional = !NonFunctional'
                DS.Network.DeviceConnectionList[enumIndex].Functional = !nonFunctionalDevMsg.NonFunctionalDeviceList[i];
              }
              else
              {
                DS.Network.DeviceConnectionList[enumIndex].Functional = false;
              }
            }
            else
            {
              // Stop reading
              i = 128;
            }
          }

          ResolveOutstandingMsg(nonFunctionalDevMsg);
        }
        else if( rxMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_COMMUNICATION_ERR_DEVICE_LIST )
        {
          // While code updates are on, the reply's contents are ignored, but the request is still
          // marked answered so the build is not held up.
          if (!DS.CodeUpdate.DoUpdatesFlag.CurrentValue)
          {
            AppCommunicationErrDeviceListMsg commErrMsg = (AppCommunicationErrDeviceListMsg)rxMsg;
            for (int i = 0; i < 1984; i++)
            {
              int enumIndex = i + commErrMsg.EnumIdStart;
              if (enumIndex < DS.Network.DeviceConnectionList.Count)
              {
                if (i < commErrMsg.CommunicationErrDeviceList.Count)
                {
                  DS.Network.DeviceConnectionList[enumIndex].CommError = commErrMsg.CommunicationErrDeviceList[i];
                }
                else
                {
                  DS.Network.DeviceConnectionList[enumIndex].CommError = false;
                }
              }
              else
              {
                // Stop reading
                i = 1984;
              }
            }
          }

          ResolveOutstandingMsg(rxMsg);
        }
        else if (rxMsg.AppParamId == AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_TYPE_LIST)
        {
          AppDeviceTypeListMsg devTypeMsg = (AppDeviceTypeListMsg)rxMsg;

          for (int i = 0; i < 128; i++)
          {
            int enumIndex = i + devTypeMsg.EnumIdStart;
            if (enumIndex < DS.Network.DeviceConnectionList.Count)
            {
              if (i < devTypeMsg.DeviceTypeList.Length)
              {
                DS.Network.DeviceConnectionList[enumIndex].DeviceType = (DeviceTypeId)devTypeMsg.DeviceTypeList[i];
              }
              else
              {
                DS.Network.DeviceConnectionList[enumIndex].DeviceType = DeviceTypeId.DEVICE_TYPE_UNDEFINED;
              }
            }
            else
            {
              // Stop reading
              i = 128;
            }
          }

          ResolveOutstandingMsg(devTypeMsg);
        }

        // Runs for every reply, so the last outstanding answer triggers the list build at once.
        ProcessState();
      }
    }
    
    /// <summary>
    /// Example: 200 entries give maxEnumIndex 199 and requests at 0 and 124 for parents, and at 0
    /// and 128 for ports, non-functional flags and types, plus one communication error request at 0
    /// when compatible; that makes nine outstanding. An empty table sends nothing and leaves the
    /// timer as it was.
    /// </summary>
    private void SendRequest()
    {
      if( DS.Network.DeviceConnectionList.Count > 0)
      {
        ushort maxEnumIndex = (ushort)(DS.Network.DeviceConnectionList.Count - 1);
        ushort i = 0;

        // Requests that were still unanswered are dropped, so late replies to them no longer match
        // anything.
        outstandingMsgs.Clear();
        for (i = 0; i <= maxEnumIndex; i += 124)
        {
          AppParentDeviceEnumIdListMsg msg = new AppParentDeviceEnumIdListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
          msg.EnumIdStart = i;
          msg.SrcDestId = 0;
          DS.Local.TxCtrlBusMsg.CurrentValue = msg;
          outstandingMsgs.Add(msg);
        }

        for (i = 0; i <= maxEnumIndex; i += 128)
        {
          AppParentDevicePortListMsg msg = new AppParentDevicePortListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
          msg.EnumIdStart = i;
          msg.SrcDestId = 0;
          DS.Local.TxCtrlBusMsg.CurrentValue = msg;
          outstandingMsgs.Add(msg);
        }

        for (i = 0; i <= maxEnumIndex; i += 128)
        {
          AppNonFunctionalDeviceListMsg msg = new AppNonFunctionalDeviceListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
          msg.EnumIdStart = i;
          msg.SrcDestId = 0;
          DS.Local.TxCtrlBusMsg.CurrentValue = msg;
          outstandingMsgs.Add(msg);
        }

        if (DS.Network.NetworkManagerCompatible.CurrentValue)
        {
          for (i = 0; i <= maxEnumIndex; i += 1984)
          {
            AppCommunicationErrDeviceListMsg msg = new AppCommunicationErrDeviceListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
            msg.EnumIdStart = i;
            msg.SrcDestId = 0;
            DS.Local.TxCtrlBusMsg.CurrentValue = msg;
            outstandingMsgs.Add(msg);
          }
        }

        for (i = 0; i <= maxEnumIndex; i += 128)
        {
          AppDeviceTypeListMsg msg = new AppDeviceTypeListMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ);
          msg.EnumIdStart = i;
          msg.SrcDestId = 0;
          DS.Local.TxCtrlBusMsg.CurrentValue = msg;
          outstandingMsgs.Add(msg);
        }

        timer = TIMEOUT;
      }
    }

    /// <summary>
    /// Removes only the first request with the same parameter and starting id; replies that match
    /// nothing change nothing.
    /// </summary>
    private void ResolveOutstandingMsg(AppCtrlBusMsg rxMsg)
    {
      for (int i = 0; i < outstandingMsgs.Count; i++)
      {
        if (    rxMsg.AppParamId == outstandingMsgs[i].AppParamId
             && rxMsg.StartingNetworkId == outstandingMsgs[i].StartingNetworkId)
        {
          outstandingMsgs.RemoveAt(i);
          i = outstandingMsgs.Count;
        }
      }
    }

    /// <summary>
    /// Any change of the flag re-runs ProcessState, so a timed-out resend held back during an
    /// update goes out as soon as the update ends.
    /// </summary>
    public override void UpdateInProgress_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
    {
      // This event is generated by the CodeUpdater.  We don't expect any device exits to be detected by the Pro64 before
      // the CodeUpdater will.  Resync data when they finish.
      ProcessState();
    }
  }
}
