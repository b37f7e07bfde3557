/*
 * Owns the root data store and offers callers a few operations on the whole store. The constructor
 * builds the root and initializes it with this object, so DS is ready as soon as the constructor
 * returns. Every operation acts on that one shared root. They clear device and network state,
 * write the store and the registered event handlers to an XML file, and post log text into items
 * chosen by severity.
 */
using System;
using System.Xml;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    // Used by the UI to interface with data store.
    public class Pro64AnetNimApi
    {
        private RootDataStore _root;
        public RootDataStore DS { get { return _root; } }

        public ApiExecMode ExecMode
        {
            // The mode lives in the root store's ExecMode item, not in this object.
            get { return _root.ExecMode.CurrentValue; }
            set { _root.ExecMode.CurrentValue = value; }
        }

        public Pro64AnetNimApi()
        {
            _root = new RootDataStore();
            _root.Initialize(this);
        }

        public void ClearDeviceList()
        {
            // Clear gaurantees everything previously in the DataStore is deleted.
            _root.DeviceList.Clear();
            _root.Network.DeviceConnectionList.Clear();
            _root.Network.ControlMasterDev.CurrentValue = null;
            _root.Network.ClockMasterDev.CurrentValue = null;
            _root.Network.SampleRate.CurrentValue = SampleRateId.SAMPLE_RATE_NONE;
            // The slot lists are reset with ResetEntries rather than cleared, while the channel
            // lists are emptied.
            _root.Network.AudioSlotList.ResetEntries();
            _root.Network.SerialSlotList.ResetEntries();
            _root.Network.ActiveAudioInChanList.Clear();
            _root.Network.ActiveAudioOutChanList.Clear();
            _root.Network.AudioOutChanList.Clear();
            _root.Network.AudioInChanList.Clear();
        }

        public bool DumpStateToXmlFile(string filename)
        {
            bool isSuccess;
            XmlWriter writer = null;
            try {
                // Create xml writer.
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                settings.NewLineOnAttributes = false;
                // XmlWriter.Create opens the file at once and overwrites any existing one. The
                // document is then built fully in memory and written in a single WriteContentTo
                // call.
                writer = XmlWriter.Create(filename, settings);
                // Create xml heirarchy black hole.
                XmlDocument doc = new XmlDocument();
                XmlElement root = doc.CreateElement("Pro64AnetNim");
                XmlElement ds = doc.CreateElement("DataStore");
                XmlElement events = doc.CreateElement("Events");
                doc.AppendChild(doc.CreateComment("Copyright Garvavik, Inc.  All rights reserved."));
                doc.AppendChild(root);
                root.AppendChild(ds);
                // Populate data store.
                ds.AppendChild(this.DS.GetCurrentState(doc));
                root.AppendChild(events);
                // Each event records its name, its shutdown flag and its handlers, and each
                // handler is given by its id and its ToString text.
                events.SetAttribute("Count", CustomEventRegistry.Events.Count.ToString());
                foreach (CustomEvent ce in CustomEventRegistry.Events) {
                    XmlElement eventEle = doc.CreateElement("Event");
                    eventEle.SetAttribute("Name", ce.Name);
                    eventEle.SetAttribute("IsShutdown", ce.IsShutdown.ToString());
                    foreach (ICustomEventHandler eh in ce.EventHandlers) {
                        XmlElement ehEle = doc.CreateElement("EventHandler");
                        ehEle.SetAttribute("Id", eh.EHId.ToString());
                        ehEle.SetAttribute("Name", eh.ToString());
                        eventEle.AppendChild(ehEle);
                    }
                    events.AppendChild(eventEle);
                }
                // Write out xml text file in one fell swoop.
                doc.WriteContentTo(writer);
                writer.Close();
                isSuccess = true;
            } catch (Exception) {
                // Any exception while building or writing becomes a false result, and the
                // exception itself is discarded.
                if (writer != null) {
                    try { writer.Close(); } catch (Exception) { }
                }
                isSuccess = false;
            }
            return isSuccess;
        }


        public void WriteEventLogEntry(EventLogServerityId severity, string text)
        {
            // Each severity goes to its own log item, and a severity not listed here is ignored.
            switch (severity) {
                case EventLogServerityId.INFO:
                    _root.Local.LogInfoMsg.CurrentValue = text;
                    break;
                case EventLogServerityId.WARNING:
                    _root.Local.LogWarnMsg.CurrentValue = text;
                    break;
                case EventLogServerityId.ERROR:
                    _root.Local.LogErrMsg.CurrentValue = text;
                    break;
                case EventLogServerityId.DEBUG:
                    _root.Local.LogDebugMsg.CurrentValue = text;
                    break;
            }
        }
    }
}
