/*
 * Runs states kept in one dictionary that also holds three reserved slots for the current, initial
 * and previous state. StartProcessing enters the initial state and, with timers enabled, starts a
 * 200 ms one-shot timer. The timer's handler ticks the current state, adds a 1 s tick on every
 * fifth expiry and re-arms itself while a state is current. StopProcessing aborts the current
 * state and disposes the timer.
 */
using System.Collections.Generic;
using System;

namespace Pro64ANetUtil
{
    /// <summary>
    /// State Machine
    /// </summary>
    public class StateMachine : IDataProcessor
    {
        private OneShotTimer _timer;
        private bool _enableTimer;
        private int _200MSecTickCt;

        /// <summary>
        /// These keys share stateTable with the states themselves, so AddState throws for a state
        /// whose StateId equals one of them.
        /// </summary>
        private static string CURRENT_STATE = "CurrentState";
        private static string INITIAL_STATE = "InitialState";
        private static string PREVIOUS_STATE = "PreviousState";

        private Dictionary<string, StateBase> stateTable = new Dictionary<string, StateBase>();

        public StateBase CurrentState
        {
            get
            {
                return stateTable[CURRENT_STATE];
            }
            set
            {
                // A slot may only be filled when empty, or cleared; replacing one state with
                // another throws, so the old state must exit before the next one enters.
                if ((value != null) && (stateTable[CURRENT_STATE] != null))
                    throw new Exception("Invalid state transition.");

                stateTable[CURRENT_STATE] = value;
            }
        }

        public StateBase InitialState
        {
            get
            {
                return stateTable[INITIAL_STATE];
            }
            set
            {
                if ((value != null) && (stateTable[INITIAL_STATE] != null))
                    throw new Exception("Initial state already set.");

                stateTable[INITIAL_STATE] = value;
            }
        }

        public StateBase PreviousState
        {
            get
            {
                return stateTable[PREVIOUS_STATE];
            }
            set
            {
                stateTable[PREVIOUS_STATE] = value;
            }
        }

        public string CurrentStateId
        {
            get
            {
                if (CurrentState != null)
                {
                    return CurrentState.StateId;
                }
                else
                {
                    return "INVALID";
                }
            }
        }

        public StateMachine(bool enableTimers)
        {
            // Adding the reserved slots up front keeps the property getters from throwing
            // KeyNotFoundException.
            stateTable.Add(CURRENT_STATE, null);
            stateTable.Add(INITIAL_STATE, null);
            stateTable.Add(PREVIOUS_STATE, null);
            _enableTimer = enableTimers;
        }

        public virtual void StartProcessing()
        {
            if (InitialState != null)
            {
                InitialState.Init();
                if (_enableTimer)
                {
                    _timer = new OneShotTimer(200, processOneShotTimerExpired);
                    _timer.Start(this);  // 200 msec tick counter
                }
            }
        }

        public virtual void StopProcessing()
        {
            if (CurrentState != null)
            {
                CurrentState.Abort();
            }
            if (_enableTimer && (_timer != null))
            {
                _timer.Dispose();
                _timer = null;
            }
        }

        public virtual void AddState(StateBase state)
        {
            stateTable.Add(state.StateId, state);
        }

        public StateBase GetState(string stateId)
        {
            StateBase state = null;
            // Returns null instead of throwing when no state has this id.
            stateTable.TryGetValue(stateId, out state);
            return state;
        }

        /// <summary>
        /// Handler for when a one-shot timer expires.
        /// </summary>
        /// <param name="timerObj">The reference to the one-shot timer object that expired.</param>
        /// <param name="handle">The handle to the object specified when the timer was started.</param>
        public static void processOneShotTimerExpired(OneShotTimer timerObj, object handle)
        {
            StateMachine me = (StateMachine)handle;

            if (me.CurrentState != null)
            {
                // Five 200 ms expiries make one second: the count runs from 1 to 5, and the fifth
                // raises Process1SecTick and resets the count to 0.
                me._200MSecTickCt++;
                me.CurrentState.Process200MSecTick();
                // Checked again because the 200 ms hook may have exited the state, which leaves
                // the slot null.
                if ((me.CurrentState != null) && (me._200MSecTickCt == 5))
                {
                    me.CurrentState.Process1SecTick();
                    me._200MSecTickCt = 0;
                }
                // Re-arm the timer to call our handler again
                if (me.CurrentState != null)
                {
                    // Once no state is current the timer is left unarmed, and ticks stop until
                    // StartProcessing creates a new timer.
                    OneShotTimer timer = me._timer;
                    if (timer != null)
                        timer.ReArmTimer();
                }
            }
        }

    } // public class StateMachine : IDataProcessor
}
