/*
 * Holds one port log entry: its text and severity, both set once in the constructor, plus the
 * local time the entry was created, all read-only afterwards.
 */
using System;

namespace Pro64ANetCom
{
    public class PortLogData
    {
        private String _info;
        
        public String Info
        {
            get { return _info; }
        }

        private LogInfoSeverity _severity;
        
        public LogInfoSeverity Severity
        {
            get { return _severity; }
        }

        private DateTime _timeStamp;

        public DateTime TimeStamp
        {
            get { return _timeStamp; }
        }

        public PortLogData(LogInfoSeverity severity, String info)
        {
            _info = info;
            _severity = severity;
            _timeStamp = DateTime.Now;
        }
    }
}
