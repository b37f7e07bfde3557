/*
 * Holds the counters and timing of a port communication test as plain settable values with no
 * logic of their own.
 */
using System;

namespace Pro64ANetCom
{
    public class PortTestStats
    {
        /// <summary>
        /// This is only a flag: changing it starts nothing and resets no counters.
        /// </summary>
        public bool ComTestActive
        {
            get { return this._comTestActive; }
            set { this._comTestActive = value; }
        }

        public int ComTestPktsSent
        {
            get { return this._comTestPktsSent; }
            set { this._comTestPktsSent = value; }
        }

        public int ComTestPktsReceived
        {
            get { return this._comTestPktsRecevied; }
            set { this._comTestPktsRecevied = value; }
        }

        /// <summary>
        /// Near-end and far-end errors are counted separately, and neither is subtracted from the
        /// sent or received totals here.
        /// </summary>
        public int ComTestPktsNearEndRxErrors
        {
            get { return this._comTestPktsNearEndRxErrors; }
            set { this._comTestPktsNearEndRxErrors = value; }
        }

        public int ComTestPktsFarEndRxErrors
        {
            get { return this._comTestPktsFarEndRxErrors; }
            set { this._comTestPktsFarEndRxErrors = value; }
        }

        public DateTime ComTestStartTime
        {
            get { return this._comTestStartTime; }
            set { this._comTestStartTime = value; }
        }

        /// <summary>
        /// Not computed from ComTestStartTime; whoever updates these stats must set it.
        /// </summary>
        public TimeSpan ComTestDuration
        {
            get { return this._comTestDuration; }
            set { this._comTestDuration = value; }
        }

        private bool _comTestActive = false;
        private int _comTestPktsSent = 0;
        private int _comTestPktsRecevied = 0;
        private int _comTestPktsNearEndRxErrors = 0;
        private int _comTestPktsFarEndRxErrors = 0;

        /// <summary>
        /// Holds DateTime.MinValue and a zero TimeSpan until set.
        /// </summary>
        private DateTime _comTestStartTime = new DateTime();
        private TimeSpan _comTestDuration = new TimeSpan();
    }
}
