/*
 * Holds one typed setting that can carry a pending value beside its committed value. Writes go
 * through Value: with AutoCommit they commit at once, otherwise they become pending, stamped with
 * a start time and announced to listeners. BulkValue and ValidateData run the attached validation
 * handlers on a pending change, and those handlers may clear it. A pending change is also dropped
 * when a value is committed, when an error is reported, or when ServiceTimerTick finds it older
 * than the time limit in external-commit mode. PendingChangeStatus is the single state that all of
 * these read and reset.
 */
namespace Pro64AnetNim
{
	using System;
	using Pro64ANetCom;
	using Pro64ANetCom.CtrlBusMsg;
	using Pro64ANetUtil;

    public class DataItem<T> : ReadOnlyDataItem<T>
    {
        /// <summary>
        /// Meaningful only while PendingChangeStatus is not API_PENDING_NONE; it is reset to
        /// default(T) when the status returns to none.
        /// </summary>
        T pendingValue;
        DateTime pendingChangeStartTime = new DateTime();
        /// <summary>
        /// Seconds a requested change may wait before ServiceTimerTick reports
        /// API_ERROR_CHANGE_REQUEST_TIMEOUT and drops it.
        /// </summary>
        int pendingChangeTimeLimitSec = 5;
        bool blockOnPendingChanges;
        bool forcePendingChanges;
        ApiPendingStatusId pendingChangeStatus = ApiPendingStatusId.API_PENDING_NONE;
        /// <summary>
        /// Set once BulkValue has run the validation handlers on the current pending value, so
        /// repeated reads do not validate again; every new pending value clears it.
        /// </summary>
        bool pendingChangeBulkValidated;
        bool readOnly;

        public DataItem(string diName, IDataStore container, int instNum, T curVal)
            : base(diName, container, instNum, curVal)
        {
        }

        public DataItem(string diName, IDataStore container, T curVal) : base(diName, container, -1, curVal)
        {
        }

        internal T PendingValue
        {
            get
            {
            	// Reads fall back to the committed value when nothing is pending, so callers never
            	// see the default(T) left in pendingValue.
            	if (IsChangePending)
            	{
            		return this.pendingValue;
            	}
            	else
            	{
            		return CurrentValue;
            	}
            }
            // A value equal to the committed one, with nothing pending and no force flag, is
            // ignored and raises no notification.
            set
            {
                // If make changes pending if either ForcePendingChanges flag is on or if
                // new value is different from current value or if a pending change is 
                // already in process
                if (ForcePendingChanges || IsChangePending || !DataItemBase.AreValuesEqual(value, CurrentValue))
                {
                    pendingValue = value;
                    // Setting this status also restarts the timeout clock, so each new pending
                    // value gets a fresh time limit.
                    PendingChangeStatus = ApiPendingStatusId.API_PENDING_CHANGE_REQUESTED;
                    pendingChangeBulkValidated = false;
					RaisePendingDataChangedNofication(value);
                }
            }
        }

        public ApiPendingStatusId PendingChangeStatus
        {
            get
            {
                return pendingChangeStatus;
            }

            set
            {
                // Only the requested and none states touch the timing fields; any other status is
                // stored while the start time and pending value are kept.
                switch (value)
                {
                    case ApiPendingStatusId.API_PENDING_CHANGE_REQUESTED:
                        pendingChangeStartTime = DateTime.Now;
                        break;

                    case ApiPendingStatusId.API_PENDING_NONE:
                        // Clearing when nothing is pending leaves the fields as they are; clearing
                        // an active change resets the start time and discards the pending value.
                        if (pendingChangeStatus != ApiPendingStatusId.API_PENDING_NONE)
                        {
                            pendingChangeStartTime = new DateTime();
                            pendingValue = default(T);
                        }
                        break;

                    default:
                        break;
                }

                pendingChangeStatus = value;
            }
        }

        public int PendingChangeTimeLimitSec
        {
            get { return pendingChangeTimeLimitSec; }
            set { pendingChangeTimeLimitSec = value; }
        }

        public bool BlockOnPendingChanges
        {
            get { return blockOnPendingChanges; }
            internal set { blockOnPendingChanges = value; }
        }

        public bool ForcePendingChanges
        {
            get { return forcePendingChanges; }
            internal set { forcePendingChanges = value; }
        }

        public override bool IsChangePending
        {
            get
            {
                return (pendingChangeStatus != ApiPendingStatusId.API_PENDING_NONE);
            }
        }

        internal override T CurrentValue
        {
            get
            {
                return base.CurrentValue;
            }

            set
            {
                // Committing a value always discards any pending change first, so a direct write
                // wins over an outstanding request.
                ClearPendingChange();
                base.CurrentValue = value;
            }
        }

        internal override T BulkValue
        {
            get
            {
                if (IsChangePending)
                {
                    // Validation handlers run at most once per pending value; a second read of
                    // BulkValue reuses that result.
                    if (!pendingChangeBulkValidated)
					{
						RaisePendingChangeValidations(this.PendingValue);
						this.pendingChangeBulkValidated = true;
				    }
                        
                    // there may be validation handlers attached which will clear or
                    // modify the pendingChange if there is a problem.
                    if (this.IsChangePending)
                    {
                        return this.PendingValue;
                    }
                    else
                    {
                        // if handlers have cleared the pending change we return Current Value
                        return CurrentValue;
                    }
                }
                else
                {
                    return CurrentValue;
                }
            }
        }

        public override T Value
        {
            get
            {
                return CurrentValue;
            }

            set
            {
                if (DataItemBase.AutoCommit) // setter called by user application
                {
                    CurrentValue = value;
                }
                else                // setter called by runtime library in user server mode
                {
                    // For read-only items the comparison is against PendingValue, which is the
                    // committed value when nothing is pending, so writing the same value back is
                    // accepted.
                    if (ReadOnly)
                    {
                        // if item is already at the desired value there is nothing to do.
                        // Otherwise, signal an error.
                        if (!Object.Equals(PendingValue, value))
                        {
                            OnError(ApiErrorId.API_ERROR_VALUE_IS_READ_ONLY);
                        }
                    }
                    else    // assume user can modify the item - make the change pending
                    {
                        PendingValue = value;
                    }
                }
            } //set
        } //Value

		public override void ClearPendingChange()
		{
	    	PendingChangeStatus = ApiPendingStatusId.API_PENDING_NONE;
		}

        public override void OnError(ApiErrorId errorId)
        {
            // API_ERROR_NONE is ignored entirely and leaves any pending change in place.
            if (errorId != ApiErrorId.API_ERROR_NONE)
            {
                base.OnError(errorId);
                // clear pending change after notification to user that error has occurred
                ClearPendingChange();
            }
        }

        public override bool ReadOnly
        {
        	get
        	{
        		return this.readOnly;
        	}
        	
        	set
        	{
        		this.readOnly = value;
        	}
        }


        public override void SetPendingValue(Object newValue)
        {
            PendingValue = (T)newValue;
        }

        public override Object GetPendingValue()
        {
            return PendingValue;
        }

        public override void ServiceTimerTick(DateTime currentTime)
        {
            // if there is a pending change waiting from the client application
            // and we are in ExecMode::ServerExternalCommit check for pending changes timeout.
            if (PendingChangeStatus == ApiPendingStatusId.API_PENDING_CHANGE_REQUESTED &&
                 ((RootDataStore)Parent.Root).ExecMode.CurrentValue == ApiExecMode.API_EXEC_LIVE_MODE)
            {
                // AllowUserChangeProcessing guards against out-of-order pending change messages. If
                // runtime sees user change during this period, device will not expect set/clear messages.
                if ((Parent.Device == null) ||
                    (((DeviceData)Parent.Device).AllowUserChangeProcessing.CurrentValue == true))
                {

                    // check if time limit for change has been exceeded, if so signal error
                    if ((currentTime - pendingChangeStartTime).TotalSeconds > pendingChangeTimeLimitSec)
                    {
                        // The comparison is strict: with a limit of 5, a tick 5.0 seconds after
                        // the request does nothing and one at 5.1 seconds reports the error, which
                        // also clears the change so it fires only once.
                        OnError(ApiErrorId.API_ERROR_CHANGE_REQUEST_TIMEOUT);
                    }
                }
            }
        }

        public override bool ValidateData()
        {
            if (IsChangePending)
            {
                // Unlike BulkValue, this runs the handlers on every call, whatever
                // pendingChangeBulkValidated holds.
                RaisePendingChangeValidations(this.PendingValue);

                // there may be validation handlers attached which will clear or
                // modify the pendingChange if there is a problem.
                return IsChangePending;
            }
            else
            {
                return base.ValidateData();
            }
        }
	}
}
