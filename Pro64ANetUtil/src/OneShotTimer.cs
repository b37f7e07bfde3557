/*
 * One-shot timer built on a System.Threading.Timer that stays idle until Start or ReArmTimer arms
 * it for DurationMSec with no period, so each arming fires once. On expiry the thread-pool
 * callback posts the expiry handler to the Dispatcher of the thread that created this object. The
 * handler receives this timer and the stored handle and runs on that creating thread. Dispose
 * stops further firing and waits until the underlying timer is torn down.
 */
using System;
using System.Windows.Threading;
using System.Threading;

namespace Pro64ANetUtil
{
    public class OneShotTimer : DispatcherObject, IDisposable
    {
        private Timer _timer;
        private int _durationMSec;
        private bool _disposed;
        private OneShotTimerHandlerDelegate _expiryHandlerDelegate;
        private object _handle;

        /// <summary>
        /// Gets the duration of the one-shot timer in milliseconds.
        /// </summary>
        public int DurationMSec
        {
            get { return _durationMSec; }
        }

        /// <summary>
        /// Constructs the one-shot timer object.
        /// </summary>
        /// <param name="msecDuration">Duration of the one-shot timer.</param>
        /// <param name="expiryHandler">Handler to call when the one-shot timer expires.</param>
        public OneShotTimer(int msecDuration, OneShotTimerHandlerDelegate expiryHandler)
        {
            _durationMSec = msecDuration;
            _expiryHandlerDelegate = expiryHandler;
            // Created with infinite due time and period, so nothing fires until the timer is
            // armed; the OneShotTimer itself is passed as the callback state.
            _timer = new Timer(new TimerCallback(localExpiryHandler), this, Timeout.Infinite, Timeout.Infinite);
            _handle = null;
        }

        /// <summary>
        /// Starts or restarts the 1-shot timer.
        /// </summary>
        public void Start()
        {
            ReArmTimer();
        }

        /// <summary>
        /// Starts or restarts the 1-shot timer.
        /// </summary>
        /// <param name="handle">An object that will be passed to the expiry handler when
        /// this timer expires.</param>
        public void Start(object handle)
        {
            ReArmTimer(handle);
        }

        /// <summary>
        /// Starts the one-shot timer up count with the duration 
        /// specified in the constructor. Timer is started or restarted
        /// if already running.
        /// </summary>
        public void ReArmTimer()
        {
            if (!_disposed)
            {
                // A period of 0 turns off repetition; calling this again before expiry restarts
                // the countdown from the full duration.
                _timer.Change(_durationMSec, 0);
            }
        }

        /// <summary>
        /// Starts the timer up count specifying an arbitrary
        /// object to be passed back when the handler is called.
        /// </summary>
        /// <param name="handle"></param>
        public void ReArmTimer(object handle)
        {
            if (!_disposed)
            {
                // The handle stays stored for later calls to ReArmTimer without an argument, which
                // is how StateMachine re-arms its tick timer.
                _handle = handle;
                ReArmTimer();
            }
        }

        /// <summary>
        /// This is the handler delegated to when an expiry event occurs.
        /// This delegates to the expiry handler specified in the class constructor.
        /// </summary>
        /// <param name="oneShotTimerObj"></param>
        private static void localExpiryHandler(object oneShotTimerObj)
        {
            OneShotTimer timer = (OneShotTimer)oneShotTimerObj;
            if (!timer._disposed)
            {
                // BeginInvoke only queues the handler, so it runs when the owning thread's
                // dispatcher processes its queue, not on the thread-pool thread.
                timer.Dispatcher.BeginInvoke(new OneShotTimerHandlerDelegate(timer._expiryHandlerDelegate), new object[] { timer, timer._handle });
            }
        }

        #region IDisposable Members

        public void Dispose()
        {
            if (!_disposed)
            {
                // Set before the timer is torn down, so a callback that still runs sees the flag
                // and posts nothing.
                _disposed = true;
                AutoResetEvent resetEvent = new AutoResetEvent(false); //Timer.Dispose() called with a wait handle will block
                // until the timer has been fully disposed.
                if (_timer.Dispose(resetEvent))
                    resetEvent.WaitOne();
                resetEvent.Close();
                _timer = null;
            }
        }
        #endregion

        /// <summary>
        /// Destructor
        /// </summary>
        ~OneShotTimer()
        {
            if (!_disposed)
                Dispose();
        }
    }

}
