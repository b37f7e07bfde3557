/*
 * Base for the three link states: every processing pass first reads all available port bytes into
 * the parent's assembly queue, so subclasses call base.OnProcessState before parsing it.
 */
using System;

namespace Pro64ANetCom.Driver
{
    abstract class NCState : Pro64ANetUtil.StateBase
    {
        #region NCState Members

        protected NetworkComStateMachine NCParent
        {
            get { return (NetworkComStateMachine)Parent; }
        }

        public NCState(String name, NetworkComStateMachine stateMachine, Boolean initialState) :
            base(name, stateMachine, initialState)
        {
        }

        #endregion

        #region State Members

        protected override void OnProcessState()
        {
            NCParent.ReadPort();
        }

        #endregion
    }
}
