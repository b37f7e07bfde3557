/*
 * Screens user requests for the update flags in the CodeUpdate node. Each pending handler compares
 * the requested value with current state and writes the current value itself, raising
 * API_ERROR_CHANGE_DENIED on the item when a request cannot be accepted now.
 */
using Pro64ANetUtil;
using Pro64AnetNim;

namespace Pro64AnetNim.NetworkMode {
  /// <summary>
  /// This state machine accepts all user requests and filters them in relation to the current device state.
  /// Then it passes through only updates that the state machine can handle.
  /// </summary>
  public class CodeUpdateUserRequestMgr : DataStoreChangeProcessor {

    public override void Initialize(Pro64AnetNimApi apiObj) {
      base.Initialize(apiObj);

      // Subscribes only to the CodeUpdate node, so the names below are matched within it.
      apiObj.DS.CodeUpdate.DataItemChangedEvent.AddEventHandler(this);

      _pendingChangeHandler.Add("DoUpdatesFlag", doUpdatesFlagChangeRequest);
      _pendingChangeHandler.Add("CancelUpdatesFlag", cancelUpdatesFlagChangeRequest);
      _pendingChangeHandler.Add("UpdateAllDevices", updateAllDevicesChangeRequest);
    }

    private static void doUpdatesFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e) {
      bool pendingValue = (bool) e.PendingValue;

      // Updates start only on a false-to-true request while NetworkPresent is NETWORK_INFO_READY;
      // any other request, including true while already true, leaves the flag false.
      if (!((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue && pendingValue) {
        if (((RootDataStore) ((IDataNode) di).Parent.Root).Local.NetworkPresent.CurrentValue == NetworkPresentId.NETWORK_INFO_READY) {
          ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue = true;
        } else {
          ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue = false;
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED); /* Not a valid time ro perform an update. */
        }
	  } else {
        ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue = false;
      }
    }

    private static void cancelUpdatesFlagChangeRequest(IDataItem di, IDataItemChangeEventArgs e) {
      bool pendingValue = (bool) e.PendingValue;

      // A cancel is accepted only while updates are running; otherwise the flag is forced false.
      if (((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue && pendingValue) {
        ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.CancelUpdatesFlag.CurrentValue = true;
	  } else {
        ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.CancelUpdatesFlag.CurrentValue = false;
      }
    }

    private static void updateAllDevicesChangeRequest(IDataItem di, IDataItemChangeEventArgs e) {
      bool pendingValue = (bool) e.PendingValue;

	  // Updating all devices can be chosen only while no update runs; a request during an update
	  // is refused with an error and the flag stays false.
	  if (pendingValue && !((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.UpdateAllDevices.CurrentValue) {
        if (!((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.DoUpdatesFlag.CurrentValue) {
          ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.UpdateAllDevices.CurrentValue = true;
        } else {
          ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.UpdateAllDevices.CurrentValue = false;
          di.OnError(ApiErrorId.API_ERROR_CHANGE_DENIED); /* Not a valid time ro perform an update. */
        }
	  } else {
        ((RootDataStore) ((IDataNode) di).Parent.Root).CodeUpdate.UpdateAllDevices.CurrentValue = false;
      }
    }
  }
}
