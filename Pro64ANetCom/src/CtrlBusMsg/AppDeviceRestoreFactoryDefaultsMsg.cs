/*
 * Asks the device to restore factory defaults with a header-only message for any command, and
 * routes itself to the processor's restore handler.
 */
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceRestoreFactoryDefaultsMsg : AppCtrlBusMsg
    {        
        public AppDeviceRestoreFactoryDefaultsMsg(CtrlBusMsgCmdId cmdId) 
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_RESTORE_FACTORY_DEFAULTS)
        {
            Length = APP_PARAM_ID_LENGTH;
        }
        
        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceRestoreFactoryDefaultsMsg(this);
        }     
    }
}
