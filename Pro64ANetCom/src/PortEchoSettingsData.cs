/*
 * Holds port echo settings: whether echo is enabled, and the network port numbers for the receive
 * and transmit sides. Unless given other values, the ports default to 20000 for receive and 20001
 * for transmit, and echo starts disabled.
 */
using System;
using Pro64ANetUtil;

namespace Pro64ANetCom
{
    /// <summary>
    /// Class to hold port echo settings
    /// </summary>
    public class PortEchoSettingsData
    {
        int _rxEchoPort = 20000;
        /// <summary>
        /// Attribute to hold the Rx echo network port number
        /// </summary>
        public int RxEchoPort { get { return _rxEchoPort; } set { _rxEchoPort = value; } }
        int _txEchoPort = 20001;
        /// <summary>
        /// Attribute to hold the Tx echo network port number
        /// </summary>
        public int TxEchoPort { get { return _txEchoPort; } set { _txEchoPort = value; } }
        bool _echoEnable;
        /// <summary>
        /// Attribute to indicate if port echo should be enabled
        /// </summary>
        public bool EchoEnable { get { return _echoEnable; } set { _echoEnable = value; } }
        
        /// <summary>
        /// Default constructor
        /// </summary>
        public PortEchoSettingsData()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="enable">Indicates whether echo should be enabled</param>
        public PortEchoSettingsData(bool enable)
        {
            // Only the enable flag is taken; both ports keep their defaults of 20000 and 20001.
            EchoEnable = enable;
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="enable">Indicates whether echo should be enabled</param>
        /// <param name="rxPort">Network port for this side's Rx</param>
        /// <param name="txPort">Network port for this side's Tx</param>
        public PortEchoSettingsData(bool enable, int rxPort, int txPort)
        {
            // The port numbers are stored as given, with no range check and no test that the two
            // differ.
            EchoEnable = enable;
            RxEchoPort = rxPort;
            TxEchoPort = txPort;
        }
    }
}
