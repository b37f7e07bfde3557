/*
 * Base for states owned by a StateMachine. Init, Abort and ProcessState act only when this state
 * holds the matching slot of its parent. They then run the subclass hook and wrap any failure in a
 * StateException tagged with the operation. Transition exits this state and enters the named one,
 * while tick calls reach the hooks without any slot check.
 */
using System;

namespace Pro64ANetUtil
{
    public abstract class StateBase
    {
        private String stateId = "";
        private StateMachine parent;

        public StateMachine Parent
        {
            get
            {
                return parent;
            }
        }

        public string StateId
        {
            get
            {
                return stateId;
            }
        }

        public StateBase(string name, StateMachine container, bool initialState)
        {
            this.stateId = name;
            this.parent = container;
            if (initialState)
            {
                // A second state built with initialState true on the same machine throws, because
                // InitialState cannot be replaced once it is set.
                this.parent.InitialState = this;
            }
        }

        protected abstract void OnEnterState();

        protected abstract void OnProcessState();

        protected abstract void OnExitState();

        protected abstract void OnProcess200MSecTick();

        protected abstract void OnProcess1SecTick();


        public virtual void Init()
        {
            if (this.Parent.InitialState == this)
            {
                this.EnterState();
            }
        }

        public virtual void Abort()
        {
            if (this.Parent.CurrentState == this)
            {
                this.ExitState();
            }
        }

        private void EnterState()
        {
            if (parent.CurrentState == null)
            {
                // This state needs to be entered
                parent.CurrentState = this;
                // The slot is set before OnEnterState runs, so the hook can already call
                // Transition; if the hook throws, this state stays current.
                try
                {
                    this.OnEnterState();
                }
                catch (Exception e)
                {
                    throw new StateException(StateOpId.ENTER_STATE, e);
                }
            }
        }

        public void ProcessState()
        {
            if (parent.CurrentState == this)
            {
                try
                {
                    this.OnProcessState();
                }
                catch (Exception e)
                {
                    throw new StateException(StateOpId.PROCESS_STATE, e);
                }
            }
        }

        private void ExitState()
        {
            if (parent.CurrentState == this)
            {
                try
                {
                    this.OnExitState();
                }
                catch (Exception e)
                {
                    throw new StateException(StateOpId.EXIT_STATE, e);
                }
                finally
                {
                    // Runs even when OnExitState throws, so this state always moves into the
                    // previous slot and the current slot is cleared.
                    parent.PreviousState = this;
                    parent.CurrentState = null;  // this state is current record into previous
                }
            }
        }

        protected void Transition(string nextState)
        {
            if (parent.CurrentState == this)
            {
                // If ExitState throws, the next state is never entered and the machine is left
                // with no current state; nextState must name a state already added to the parent.
                this.ExitState();
                parent.GetState(nextState).EnterState();
            }
        }

        public void Process200MSecTick()
        {
            this.OnProcess200MSecTick();
        }

        public void Process1SecTick()
        {
            this.OnProcess1SecTick();
        }
    }
}
