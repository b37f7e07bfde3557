/*
 * Holds fixed string names for three communication states, so every reference to a state uses the
 * same text.
 */
namespace Pro64ANetCom.Driver
{
    static class NetworkComStateId
    {
        public const string STATE_RESOLVE_CONNECTION_TYPE = "StateResolveConnectionType";
        public const string STATE_CODE_UPDATE_COM = "StateCodeUpdateCom";
        public const string STATE_NETWORK_COM = "StateNetworkCom";
    }
}
