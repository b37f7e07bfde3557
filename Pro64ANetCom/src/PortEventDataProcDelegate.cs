/*
 * Callback signature taking an untyped handle and the port's event data.
 */
using System;

namespace Pro64ANetCom
{
    public delegate void PortEventDataProcDelegate(Object handle, PortEventData eventData);
}
