/*
 * Carries one change notification for a data item. The item's name and fully qualified name are
 * copied at construction. One of four Configure methods then sets the change type together with
 * the values that type needs: a pending value, a pending value with an error id, or a previous and
 * current value. Until a Configure method runs, the type is Invalid. Each Configure call
 * overwrites only its own fields, so an instance reused across kinds keeps values from earlier
 * calls.
 */
using System;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// Default implementation of IDataItemChangeEventArgs
    /// </summary>
    public class DataItemChangeEventArgs : IDataItemChangeEventArgs, ICustomEventArgs
    {
        #region public properties
        public DataItemChangeTypeId ChangeType
        {
            set { _changeType = value; }
            get { return _changeType; }
        }
        public string Name
        {
            get { return _name; }
        }
        public string FQName
        {
            get { return _fqname; }
        }
        public ApiErrorId ErrorId
        {
            get { return _errorId; }
        }
        public object PendingValue
        {
            get { return _pendingValue; }
        }
        public object CurrentValue
        {
            get { return _currentValue; }
        }
        public object PreviousValue
        {
            get { return _previousValue; }
        }
        /// <summary>
        /// Splits the qualified name on '/' and turns a leading empty token into "/". For example,
        /// "/Root/Devices" gives ["/", "Root", "Devices"] and an empty name gives ["/"]; a name
        /// without a leading slash is returned exactly as split.
        /// </summary>
        public string[] FQNameTokens
        {
            get
            {
                string[] strs = _fqname.Split('/');
                if (strs[0] == "")
                    strs.SetValue("/", 0);
                return strs;
            }
        }
        #endregion

        #region constructors
        public DataItemChangeEventArgs(DataItemBase di)
        {
            _name = di.Name;
            _fqname = di.FQName;
        }
        #endregion

        #region public methods
        
        /// <summary>
        /// Prepare change type for pending change change notification
        /// </summary>
        public void ConfigurePendingChange(object pendingVal)
        {
            _pendingValue = pendingVal;
            _changeType = DataItemChangeTypeId.PENDING_CHANGED;
        }

        /// <summary>
        /// Prepare change type for validate pending change change notification
        /// </summary>
        public void ConfigureValidatePendingChange(object pendingVal)
        {
            _pendingValue = pendingVal;
            _changeType = DataItemChangeTypeId.VALIDATE_PENDING_CHANGE;
        }

        /// <summary>
        /// Prepare change type for pending change erred change notification
        /// </summary>
        public void ConfigurePendingChangeErred(object pendingVal, ApiErrorId errId)
        {
            // The error id is set only here; other Configure calls leave it unchanged, which is
            // the enum default on a fresh instance.
            _pendingValue = pendingVal;
            _errorId = errId;
            _changeType = DataItemChangeTypeId.PENDING_CHANGE_ERROR;
        }

        /// <summary>
        /// Prepare change type for current value change notification
        /// </summary>
        public void ConfigureCurrentChanged(object prevVal, object curVal)
        {
            // Both values are kept so handlers can compare the old and new value. VDCPortData and
            // RootDataStore do this by casting them back to the item's type.
            _previousValue = prevVal;
            _currentValue = curVal;
            _changeType = DataItemChangeTypeId.CURRENT_CHANGED;
        }
        #endregion

        #region private data members
        private DataItemChangeTypeId    _changeType = DataItemChangeTypeId.INVALID_CHANGE;
        private string                  _name = "";
        private string                  _fqname = "";
        private ApiErrorId              _errorId;
        private object                  _pendingValue;
        private object                  _currentValue;
        private object                  _previousValue;
        #endregion
    } // class DataItemChangeEventArgs
} // namespace
