namespace Pro64ANetUtil
{
    // defines type of function to be called must match declaration
    public delegate void OneShotTimerHandlerDelegate(OneShotTimer timerObj, object handle);
}
