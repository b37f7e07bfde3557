/*
 * Bundles five data processors, including the audio input and output change validators. It
 * forwards Initialize, StartProcessing and StopProcessing to each in one fixed order: input
 * channel list, output channel list, audio slot info, input validation, output validation.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /**
     * @brief Container class for common data processors that need to know about information in multiple data stores.
     * This object has the ability to initialize all contained data processors.
     */
    class CommonDataProcessor : SysInit, IDataProcessor
    {
        private ActiveAudioInputChanListMgr _activeAudioInputChanListMgr = new ActiveAudioInputChanListMgr();
        private ActiveAudioOutputChanListMgr _activeAudioOutputChanListMgr = new ActiveAudioOutputChanListMgr();
        /// <summary>
        /// This validator's path filter and handler table are filled only in its Initialize, so the
        /// call in Initialize below is what installs them.
        /// </summary>
        private DeviceAudioInputChangeValidation _deviceAudioInputChangeValidation = new DeviceAudioInputChangeValidation();
        private DeviceAudioOutputChangeValidation _deviceAudioOutputChangeValidation = new DeviceAudioOutputChangeValidation();
        private AudioSlotInfoListMgr _audioSlotInfoListMgr = new AudioSlotInfoListMgr();

        public void Initialize(Pro64AnetNimApi apiObj)
        {
            _activeAudioInputChanListMgr.Initialize(apiObj);
            _activeAudioOutputChanListMgr.Initialize(apiObj);
            _audioSlotInfoListMgr.Initialize(apiObj);
            _deviceAudioInputChangeValidation.Initialize(apiObj);
            _deviceAudioOutputChangeValidation.Initialize(apiObj);
        }

        public void StartProcessing()
        {
            _activeAudioInputChanListMgr.StartProcessing();
            _activeAudioOutputChanListMgr.StartProcessing();
            _audioSlotInfoListMgr.StartProcessing();
            _deviceAudioInputChangeValidation.StartProcessing();
            _deviceAudioOutputChangeValidation.StartProcessing();
        }

        public void StopProcessing()
        {
            // Stopping uses the same order as starting, not the reverse.
            _activeAudioInputChanListMgr.StopProcessing();
            _activeAudioOutputChanListMgr.StopProcessing();
            _audioSlotInfoListMgr.StopProcessing();
            _deviceAudioInputChangeValidation.StopProcessing();
            _deviceAudioOutputChangeValidation.StopProcessing();
        }
    }
}
