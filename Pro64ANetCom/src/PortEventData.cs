/*
 * Holds an immutable record of one port event: the port it came from, its connection type, and
 * either an error, a received control-bus message or a received code-update message. Each
 * constructor fills only its own group of fields, and the rest keep their defaults. The timestamp
 * is taken when the object is created, not when the event happened on the wire.
 */
using System;

namespace Pro64ANetCom
{
    public class PortEventData
    {
        public PortEventData(String portName, Pro64ANetUtil.ConnectionType connectionType)
        {
            _connectionType = connectionType;
            _portName = portName;
        }

        public PortEventData(String portName, Pro64ANetUtil.ConnectionType connectionType, ErrorId errorId)
        {
            _errorId = errorId;
            _connectionType = connectionType;
            _portName = portName;
        }

        public PortEventData(String portName, Pro64ANetUtil.ConnectionType connectionType,
                             Pro64ANetCom.CtrlBusMsg.CtrlBusMsgBase rxMsg, DataType rxDataType)
        {
            _connectionType = connectionType;
            _portName = portName;
            _rxDataType = rxDataType;
            _ctrlBusMsg = rxMsg;
        }

        public PortEventData(String portName, Pro64ANetUtil.ConnectionType connectionType,
                             Pro64ANetCom.CodeUpdateMsg.CodeUpdateMsgBase rxMsg, DataType rxDataType)
        {
            _connectionType = connectionType;
            _portName = portName;
            _rxDataType = rxDataType;
            _codeUpdateMsg = rxMsg;
        }

        /// <summary>
        /// Defaults shown here apply to whichever constructor leaves a field unset. For example,
        /// RxDataType stays DATA_TYPE_INVALID and both message references stay null for the error
        /// constructor.
        /// </summary>
        String _portName = "";
        public String PortName
        {
            get { return _portName; }
        }

        Pro64ANetUtil.ConnectionType _connectionType = Pro64ANetUtil.ConnectionType.INVALID_CONNECTION;
        public Pro64ANetUtil.ConnectionType ConnectionType
        {
            get { return _connectionType; }
        }

        /// <summary>
        /// Only the second constructor assigns this, so events made by the other constructors
        /// report the enum's default value.
        /// </summary>
        ErrorId _errorId;
        public ErrorId ErrorId
        {
            get { return _errorId; }
        }
 
        Pro64ANetCom.CtrlBusMsg.CtrlBusMsgBase _ctrlBusMsg;
        public Pro64ANetCom.CtrlBusMsg.CtrlBusMsgBase RxCtrlBusMsg
        {
            get { return _ctrlBusMsg; }
        }

        /// <summary>
        /// At most one of RxCtrlBusMsg and RxCodeUpdateMsg is set, chosen by the constructor that
        /// was used.
        /// </summary>
        Pro64ANetCom.CodeUpdateMsg.CodeUpdateMsgBase _codeUpdateMsg;
        public Pro64ANetCom.CodeUpdateMsg.CodeUpdateMsgBase RxCodeUpdateMsg
        {
            get { return _codeUpdateMsg; }
        }

        DataType _rxDataType = DataType.DATA_TYPE_INVALID;
        public DataType RxDataType
        {
            get { return _rxDataType; }
        }

        /// <summary>
        /// Field initializers run before the constructor body, so this is the local time at
        /// construction.
        /// </summary>
        DateTime _timeStamp = DateTime.Now;
        public DateTime TimeStamp
        {
            get { return _timeStamp; }
        }
    }
}
