/*
 * Runs a WPF Dispatcher message loop on a dedicated background thread, or adopts an existing
 * dispatcher, so other threads can queue work onto it. StartThread starts the thread, waits until
 * threadMain has published the dispatcher and raised ThreadBegin, and then can start a 200 ms
 * System.Threading.Timer. The timer fires on the thread pool and only posts OnTick200MSec to the
 * dispatcher, so Tick200MSec and Tick1Sec handlers always run on the worker thread. StopThread
 * reverses the steps: first the timer, then the dispatcher (owned threads only), then ThreadEnd.
 * The two raised flags limit each notification to one per start and stop cycle.
 */
using System;
using System.Linq;
using System.Threading;
using System.Windows.Threading;

namespace Pro64AnetNim
{
    /// <summary>
    /// Wraps a System.Threading.Thread instance to provide #Net instance-specific thread
    /// functionality.  An instance of this class is created for each Pro64 #Net instance.
    /// This object provides both event notification and work directing capabilities.
    /// The system timer driven events raised by this thread object are:
    ///     - 200MSec Tick - use to process inputs/control logic in a deterministic order
    ///     - 1Sec Tick -  use to process background cyclic events
    /// </summary>
    public class DispatchedThread
    {
        /* Define generic timer tick handler event */
        public event EventHandler<EventArgs> Tick200MSec;
        public event EventHandler<EventArgs> Tick1Sec;

        /* Define thread startup/shutdown notifications */
        public event EventHandler<EventArgs> ThreadBegin;
        public event EventHandler<EventArgs> ThreadEnd;

        private Thread thread = null;
        private string name = "";
        private Dispatcher workerDispatcher = null;
        /// <summary>
        /// False for an adopted dispatcher, so StopThread never shuts down a loop this object did
        /// not create.
        /// </summary>
        private bool stoppable = true;          // Is this thread capable of being stopped's
        private bool threadBeginRaised = false; // Has the ThreadBegin event been raised
        private bool threadEndRaised = false;   // Has the ThreadEnd event been raised
        
        // Timer related properties
        private System.Threading.Timer timer200MSec = null;
        /// <summary>
        /// Counts accepted ticks only. Tick1Sec is raised when this count is a multiple of 5.
        /// </summary>
        private uint ticks200MSec = 0;
        /// <summary>
        /// Counts timer callbacks rejected for arriving less than 200 ms after the last accepted
        /// tick. It is reset whenever the timer starts.
        /// </summary>
        private uint droppedTicks200MSec = 0;
        /// <summary>
        /// Baseline for the early-tick check, advanced to the time of each accepted tick.
        /// </summary>
        private DateTime last200MSecTick;


        // DispatchedThread properties
        public bool ThreadStarted
        {
            // Needs both a published dispatcher and ThreadBegin. For an adopted dispatcher this
            // stays false until StartThread raises ThreadBegin, so PostWork returns null before
            // then.
            get { return (workerDispatcher != null) && (threadBeginRaised == true); }
        }

        public bool TimersStarted
        {
            get { return (timer200MSec != null); }
        }

        public Dispatcher ThreadDispatcher
        {
            get { return workerDispatcher; }
        }

        
        
        /// <summary>
        /// Constructor for this class creates and runs a thread with the chosen name.
        /// Subscribe to the delegates exposed in this class to receive notifications
        /// about when the thread has started/stopped, and when to perform work in the
        /// context of the thread.
        /// <para>threadName: the name of the thread for debugging purposes</para>
        /// </summary>
        public DispatchedThread(string threadName)
        {
            this.name = threadName;
            this.stoppable = true;
        }

        /// <summary>
        /// Constructor for this class wraps the supplied dispatcher
        /// and manages its lifespan.  This constructor is for an adopted thread
        /// where we do not want to terminate the thread upon destruction of this object.
        /// The instance of the dispatcher chosen will handle all events and work
        /// in the context of the supplied dispatcher.
        /// 
        /// Dont start a thread then wrap it with a DispatchedThread iwth this ctor
        /// until after Wrapper.Initialize() has been performed (if using API interface)
        /// 
        /// Derived classes can call this constructor from their own ctor to perform
        /// initialization.
        /// </summary>
        public DispatchedThread(Dispatcher existingDispatcher)
        {
            this.thread = existingDispatcher.Thread;
            this.workerDispatcher = existingDispatcher;
            this.stoppable = false;
        }


        /// <summary>
        /// Owned case: creates the background thread and spins with Sleep(0) until threadMain has
        /// set workerDispatcher and raised ThreadBegin on the worker thread. Adopted case: the
        /// thread already exists, so ThreadBegin is raised below on the caller's thread. A repeat
        /// call creates nothing new, and startTimerEvents ignores an already-running timer.
        /// </summary>
        public virtual void StartThread(bool enableTimerEvents)
        {
            if (workerDispatcher == null)
            {
                this.thread = new Thread(this.threadMain);
                this.thread.Name = this.name;
                this.thread.IsBackground = true;
                threadBeginRaised = false;
                this.thread.Start();

                while (this.ThreadStarted == false)
                {
                    Thread.Sleep(0);
                }
                threadEndRaised = false;
            }

            if (threadBeginRaised == false)
            {
                OnThreadBegin();
                threadEndRaised = false;
            }

            if (enableTimerEvents)
                startTimerEvents();
        }

        /// <summary>
        /// The timer is stopped and fully drained first, so no tick is posted once shutdown starts.
        /// Join waits at most 500 ms, and the fields are cleared whether or not the thread has
        /// exited by then.
        /// </summary>
        public virtual void StopThread()
        {
            stopTimerEvents();

            // stop dispatcher thread
            if (this.ThreadStarted && this.stoppable)
            {
                // Makes Dispatcher.Run in threadMain return, after which threadMain raises
                // ThreadEnd on the worker thread.
                workerDispatcher.InvokeShutdown();
                thread.Join(500);
                workerDispatcher = null;
                thread = null;
            }

            // NOTE: this will only be raised if StartThread() is called between calls to StopThread()
            if (threadBeginRaised && (threadEndRaised == false))
            {
                OnThreadEnd();
                threadBeginRaised = false;
            }
        }



        /// <summary>
        /// This method runs on the main dispatcher routine.  The main routine
        /// does not return from the Run() call until StopThread() is called
        /// to exit the thread.
        /// </summary>
        protected void threadMain()
        {
            // start dispatcher loop within external caller context
            workerDispatcher = Dispatcher.CurrentDispatcher;
            OnThreadBegin();

            Dispatcher.Run();  // this will block until thread exits...

            OnThreadEnd();
        }

        #region Dispatcher work loading methods
        
        // These methods are thin wrappers around System.Windows.Threading.Dispatcher
        // BeginInvoke/Invoke methods to allow caller code to run in context of this thread.

        /// <summary>
        /// Post work to the worker thread's dispatcher using the default priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        public object PostWork(Delegate methodName)
        {
            // Normal priority.
            return (PostWork(DispatcherPriority.Normal, methodName));
        }

        /// <summary>
        /// Post work to the worker thread's dispatcher using the default priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="arg">an argument to the delegate method</param>
        /// <param name="args">an array of optional arguments to the delegate method</param>
        public object PostWork(Delegate methodName, object arg, params object[] args)
        {
            return (PostWork(DispatcherPriority.Normal, methodName, arg, args));
        }

        /// <summary>
        /// Post work to the worker thread's dispatcher using the specified priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="priority">the DispatcherPriority at which the work should be run</param>
        public object PostWork(DispatcherPriority priority, Delegate methodName)
        {
            // Returns the DispatcherOperation from BeginInvoke and does not wait. Before the
            // thread starts, the work is dropped and null is returned.
            Dispatcher dispatcher = workerDispatcher;
            if (ThreadStarted && (dispatcher != null))
                return (dispatcher.BeginInvoke(priority, methodName));
            else
                return (null);
        }
        
        /// <summary>
        /// Post work to the worker thread's dispatcher using the specified priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="priority">the DispatcherPriority at which the work should be run</param>
        /// <param name="arg">an argument to the delegate method</param>
        /// <param name="args">an array of optional arguments to the delegate method</param>
        public object PostWork(DispatcherPriority priority, Delegate methodName, object arg, params object[] args)
        {
            // The optional args array is passed on as it is, alongside arg, in BeginInvoke's own
            // argument form.
            Dispatcher dispatcher = workerDispatcher;
            if (ThreadStarted && (dispatcher != null))
                return (dispatcher.BeginInvoke(priority, methodName, arg, args));
            else
                return (null);
        }

        // /////////////////////////////////////////////////////////////////////

        /// <summary>
        /// Block until the work item is performed, using the default priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        public object BlockingPostWork(Delegate methodName)
        {
            return (BlockingPostWork(DispatcherPriority.Normal, methodName));
        }

        /// <summary>
        /// Block until the work item is performed, using the default priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="args">an array of optional arguments to the delegate method</param>
        public object BlockingPostWork(Delegate methodName, object arg, params object[] args)
        {
            return (BlockingPostWork(DispatcherPriority.Normal, methodName, arg, args));
        }

        /// <summary>
        /// Block until the worker item is performed, using the specified priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="priority">the DispatcherPriority at which the work should be run</param>
        public object BlockingPostWork(DispatcherPriority priority, Delegate methodName)
        {
            // Dispatcher.Invoke waits for the delegate and returns its result. Null comes back
            // both when the thread is not started and when the delegate returns null.
            Dispatcher dispatcher = workerDispatcher;
            if (ThreadStarted && (dispatcher != null))
                return (dispatcher.Invoke(priority, methodName));
            else
                return (null);
        }

        /// <summary>
        /// Block until the worker item is performed, using the specified priority
        /// </summary>
        /// <param name="methodName">name of method delegate to be run on worker thread context</param>
        /// <param name="priority">the DispatcherPriority at which the work should be run</param>
        /// <param name="arg">an argument to the delegate method</param>
        /// <param name="args">an array of optional arguments to the delegate method</param>
        public object BlockingPostWork(DispatcherPriority priority, Delegate methodName, object arg, params object[] args)
        {
            // The variant with arguments; it returns null the same way when the thread is not
            // started.
            Dispatcher dispatcher = workerDispatcher;
            if (ThreadStarted && (dispatcher != null))
                return (dispatcher.Invoke(priority, methodName, arg, args));
            else
                return (null);
        }

        #endregion

        #region Thread timer event processing methods


        /// <summary>
        /// Called at thread main loop beginning and also on demand. Raises associated event.
        /// </summary>
        protected virtual void OnThreadBegin()
        {
            // Handlers run on whichever thread calls this: the worker thread from threadMain, or
            // the caller's thread from StartThread.
            if (this.ThreadBegin != null)
                this.ThreadBegin(this, new EventArgs());
            threadBeginRaised = true;
        }

        /// <summary>
        /// Called at thread main loop end and also on demand.  Raises associated event.
        /// </summary>
        protected virtual void OnThreadEnd()
        {
            if (this.ThreadEnd != null)
                this.ThreadEnd(this, new EventArgs());
            threadEndRaised = true;
        }

        /// <summary>
        /// Start the periodic timer on this thread.  The ticks will be used
        /// to drive the device controller update code execution automatically
        /// within the worker thread context.
        /// </summary>
        private void startTimerEvents()
        {
            // Due time and period are both 200 ms. The baseline is reset to now, so the first
            // callback is compared against the start time.
            if (!TimersStarted)
            {
                last200MSecTick = DateTime.UtcNow;
                droppedTicks200MSec = 0;
                timer200MSec = new System.Threading.Timer(
                    (new TimerCallback(this.process200MSec)),
                    this, 200, 200);
            }
        }

        /// <summary>
        /// Stop the periodic timer that drives this thread
        /// to call the device controller update code automatically
        /// </summary>
        private void stopTimerEvents()
        {
            if (TimersStarted)
            {
                // Timer.Dispose(WaitHandle) signals the handle only once every callback already
                // running has finished. Waiting here means process200MSec cannot run after the
                // field is cleared. Work it has already posted may still run later.
                using (AutoResetEvent waitHandle = new AutoResetEvent(false))
                {
                    timer200MSec.Dispose(waitHandle);
                    waitHandle.WaitOne();
                }
                timer200MSec = null;
            }
        }

        /// <summary>
        /// Invoked by the 200MSec timer callback.  Causes the worker thread dispatcher to invoke the onTick200MSec()
        /// method from within the context of the worker thread. 
        /// </summary>
        /// <param name="stateInfo"></param>
        private void process200MSec(object stateInfo)
        {
            // Runs on a thread-pool thread. It only queues the real tick onto the worker thread,
            // and PostWork drops it if the thread is not started.
            this.PostWork(new Callback0Args(this.OnTick200MSec));
        }

        /// <summary>
        /// Timer tick handler (200MSec periodicity): performs work when the timer
        /// expires.  Raises internal events for derived classes.
        /// </summary>
        protected virtual void OnTick200MSec()
        {
            // Adding the measured period moves the baseline to the moment of acceptance, not the
            // nominal schedule. Example: last tick at 0 ms, posted tick runs at 230 ms and is
            // accepted, baseline becomes 230; next runs at 400 ms, only 170 ms later, and is
            // dropped; next at 600 ms (370 ms) is accepted. Dispatcher delays can therefore drop
            // ticks.
            TimeSpan period = DateTime.UtcNow - last200MSecTick;

            if (period.TotalMilliseconds >= 200)
            {
                last200MSecTick += period;
                ticks200MSec++;

                // Raise our events
                if (Tick200MSec != null)
                    this.Tick200MSec(this, new EventArgs());

                // raise the 1Sec tick on every fifth 200MSec tick
                if ((Tick1Sec != null) &&
                    ((ticks200MSec % 5) == 0))
                {
                        this.Tick1Sec(this, new EventArgs());
                }
            }
            else
            {
                // next tick too early, skip
                droppedTicks200MSec++;
            }
        }

        #endregion
    }
}
