/*
 * Holds five counters for one port: received bytes and packets, transmitted bytes and packets, and
 * transmit retransmissions. Each is a plain settable int with no range check or overflow handling,
 * and every counter starts at zero.
 */
using System;
using System.Xml.Serialization;
using Pro64ANetUtil;

namespace Pro64ANetCom
{
    /// <summary>
    /// Class to store port activity statistics
    /// </summary>
    public class PortActivityStats
    {
        int _rxBytes;
        /// <summary>
        /// Attribute to hold the number of Rx bytes
        /// </summary>
        public int RxBytes { get { return _rxBytes; } set { _rxBytes = value; } }

        int _rxPkts;
        /// <summary>
        /// Attribute to hold the number of Rx packets
        /// </summary>
        public int RxPkts { get { return _rxPkts; } set { _rxPkts = value; } }

        int _txBytes;
        /// <summary>
        /// Attribute to hold the number of Tx bytes
        /// </summary>
        public int TxBytes { get { return _txBytes; } set { _txBytes = value; } }

        int _txPkts;
        /// <summary>
        /// Attribute to hold the number of Tx packets
        /// </summary>
        public int TxPkts { get { return _txPkts; } set { _txPkts = value; } }

        int _txRetransmissions;
        /// <summary>
        /// Attribute to hold the number of Tx retransmissions
        /// </summary>
        public int TxRetransmissions { get { return _txRetransmissions; } set { _txRetransmissions = value; } }

        /// <summary>
        /// The explicit public parameterless constructor keeps the type creatable without
        /// arguments, as XmlSerializer requires of the types it handles.
        /// </summary>
        public PortActivityStats()
        {
        }
    }
}
