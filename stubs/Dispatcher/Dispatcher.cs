/*
 * Stands for the part of System.Windows.Threading (WindowsBase) that the program calls; Mono's
 * own is mostly unimplemented. A Dispatcher belongs to the thread that first asks for
 * CurrentDispatcher. On a thread that runs a Windows Forms message loop, work is posted to that
 * loop; on any other thread it waits in a queue that Dispatcher.Run drains until InvokeShutdown.
 * Invoke from another thread posts and waits for the result; on the own thread it runs at once.
 * Priorities are accepted; work runs in the order it was posted.
 */
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;

namespace System.Windows.Threading
{
    public enum DispatcherPriority { Normal = 9 }

    /// <summary>A delegate with its arguments, posted to a Dispatcher.</summary>
    public sealed class DispatcherOperation
    {
        private readonly Delegate _method;
        private readonly object[] _args;
        private bool _completed;
        private object _result;
        private Exception _error;

        internal bool Waited;   // an Invoke waits for it: its exception goes back to that caller

        internal DispatcherOperation(Delegate method, object[] args) { _method = method; _args = args; }

        internal void Run()
        {
            try
            {
                _result = _method.DynamicInvoke(_args);
            }
            catch (TargetInvocationException e)
            {
                _error = e.InnerException;
                if (!Waited)
                    ExceptionDispatchInfo.Capture(_error).Throw();
            }
            finally
            {
                Complete();
            }
        }

        internal void Complete()
        {
            lock (this)
            {
                _completed = true;
                Monitor.PulseAll(this);
            }
        }

        internal object Wait()
        {
            lock (this)
            {
                while (!_completed)
                    Monitor.Wait(this);
            }
            if (_error != null)
                ExceptionDispatchInfo.Capture(_error).Throw();
            return _result;
        }
    }

    public sealed class Dispatcher
    {
        [ThreadStatic]
        private static Dispatcher _current;

        private readonly Queue<DispatcherOperation> _queue = new Queue<DispatcherOperation>();
        private SynchronizationContext _loop;   // the thread's Windows Forms message loop, once seen
        private bool _running;                  // Run is draining the queue

        private Dispatcher() { Thread = Thread.CurrentThread; }

        public static Dispatcher CurrentDispatcher
        {
            get
            {
                if (_current == null)
                    _current = new Dispatcher();
                _current.findLoop();
                return _current;
            }
        }

        public Thread Thread { get; private set; }

        public bool HasShutdownStarted { get; private set; }

        /// <summary>Runs the current thread's queued work until InvokeShutdown.</summary>
        public static void Run()
        {
            Dispatcher d = CurrentDispatcher;
            lock (d._queue)
                d._running = true;
            for (DispatcherOperation op; (op = d.next(true)) != null; )
                op.Run();
        }

        public void InvokeShutdown()
        {
            DispatcherOperation[] dropped;
            lock (_queue)
            {
                HasShutdownStarted = true;
                dropped = _queue.ToArray();
                _queue.Clear();
                Monitor.PulseAll(_queue);
            }
            foreach (DispatcherOperation op in dropped)
                op.Complete();   // an Invoke still waiting gets null
        }

        public DispatcherOperation BeginInvoke(Delegate method, params object[] args)
        {
            var op = new DispatcherOperation(method, args);
            post(op);
            return op;
        }

        public DispatcherOperation BeginInvoke(DispatcherPriority priority, Delegate method) => BeginInvoke(method, null);

        public DispatcherOperation BeginInvoke(DispatcherPriority priority, Delegate method, object arg, params object[] args)
            => BeginInvoke(method, combine(arg, args));

        public object Invoke(Delegate method, params object[] args)
        {
            DispatcherOperation op = new DispatcherOperation(method, args);
            op.Waited = true;
            if (Thread == Thread.CurrentThread)
                op.Run();
            else if (!post(op))
                return null;
            return op.Wait();
        }

        public object Invoke(DispatcherPriority priority, Delegate method) => Invoke(method, null);

        public object Invoke(DispatcherPriority priority, Delegate method, object arg, params object[] args)
            => Invoke(method, combine(arg, args));

        private static object[] combine(object arg, object[] args)
        {
            object[] all = new object[1 + (args == null ? 0 : args.Length)];
            all[0] = arg;
            if (args != null)
                args.CopyTo(all, 1);
            return all;
        }

        // Called on the own thread: adopts its Windows Forms message loop, if one runs there.
        private void findLoop()
        {
            lock (_queue)
            {
                if (_loop != null || _running)
                    return;
                _loop = SynchronizationContext.Current as WindowsFormsSynchronizationContext;
                if (_loop != null && _queue.Count > 0)
                    _loop.Post(drain, null);   // work posted before the loop was seen
            }
        }

        private bool post(DispatcherOperation op)
        {
            SynchronizationContext loop;
            lock (_queue)
            {
                if (HasShutdownStarted)
                    return false;
                loop = _running ? null : _loop;
                if (loop == null)
                {
                    _queue.Enqueue(op);
                    Monitor.Pulse(_queue);
                }
            }
            if (loop != null)
                loop.Post(o => ((DispatcherOperation)o).Run(), op);
            return true;
        }

        private void drain(object state)
        {
            for (DispatcherOperation op; (op = next(false)) != null; )
                op.Run();
        }

        private DispatcherOperation next(bool wait)
        {
            lock (_queue)
            {
                while (wait && _queue.Count == 0 && !HasShutdownStarted)
                    Monitor.Wait(_queue);
                return (_queue.Count > 0) ? _queue.Dequeue() : null;
            }
        }
    }

    /// <summary>An object tied to the Dispatcher of the thread that created it.</summary>
    public abstract class DispatcherObject
    {
        private readonly Dispatcher _dispatcher = Dispatcher.CurrentDispatcher;

        public Dispatcher Dispatcher => _dispatcher;
    }
}
