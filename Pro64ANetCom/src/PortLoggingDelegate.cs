/*
 * Callback signature taking an untyped handle and the log data to record.
 */
using System;

namespace Pro64ANetCom
{
    public delegate void PortLoggingDelegate(Object handle,PortLogData logData);
}
