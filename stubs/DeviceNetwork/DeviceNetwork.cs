/*
 * Stands for the network of audio devices that the program reaches through its serial port: four
 * devices of different types (a digital in/out unit, id 0, the control and clock master; an
 * analog input unit; an analog output unit; a frame with modules), one of them connected to the
 * port. It sits on the far end of a pseudo-terminal pair, whose path is given on the command line,
 * and speaks the link the program's com layer speaks: zero-delimited COBS frames, a clear-to-send
 * after every data frame, the connection query, control-bus messages on pipes 03/04, bootloader
 * messages on pipes 05/06 and the echo of the com test. Each device keeps its own state (type,
 * place in the tree, firmware revision, capabilities, mutes, labels, slot maps, flags, clock
 * source, sample rate); every reply is built from what is asked and what is held. The devices run
 * network-manager firmware (5.10): the program's frames carry checksums and are acknowledged, and
 * after each write the control master tells which data changed, so the program asks for it. With
 * -legacy they run 2.10 firmware instead: no checksums, a device tells its settings once the
 * program has asked for its revision, and each write is answered by the status reply the device
 * pushes. A device told to prepare for a code update drops into its bootloader (the connected one
 * then speaks raw bytes instead of frames), takes the image frame by frame (one OK per frame) and,
 * once the frames stop, restarts into its application.
 *
 * Usage: mono DeviceNetwork.exe <pty path> [connected device id] [-legacy] [-v]
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;

namespace DeviceNetwork
{
    /// <summary>One device on the network and the settings it holds.</summary>
    class Device
    {
        public ushort Id;
        public byte Type;
        public byte Inputs, Outputs, InBase, OutBase;  // channel counts, first slots
        public ushort Parent;
        public byte Port;
        public byte AppMajor = 2, AppMinor = 10;   // legacy; 5.10 with network-manager firmware
        public bool Boot;               // running its bootloader (not functional, type unknown)
        public bool Updating;           // a begin-update came: image frames follow
        public readonly List<byte> Image = new List<byte>();
        public int Frames;
        public DateTime LastFrame;
        public readonly Dictionary<ushort, byte[]> Param = new Dictionary<ushort, byte[]>();
        public readonly Dictionary<byte, byte[]> Labels = new Dictionary<byte, byte[]>();

        public Device(ushort id, byte type, ushort parent, byte port, byte ins, byte inBase, byte outs, byte outBase)
        {
            Id = id; Type = type; Parent = parent; Port = port;
            Inputs = ins; InBase = inBase; Outputs = outs; OutBase = outBase;
            Reset();
        }

        /// <summary>Factory settings.</summary>
        public void Reset()
        {
            Param.Clear();
            Labels.Clear();
            Param[0x03] = new byte[] { (byte)(Id + 1), 0 };          // app id
            Param[0x0A] = new byte[] { 0 };                          // beacon
            Param[0x0B] = new byte[] { (byte)(Id == 0 ? 1 : 0) };    // clock master flag
            Param[0x0D] = new byte[] { 0, 0 };                       // clock master id
            Param[0x15] = new byte[] { 0 };                          // user network mute
            Param[0x09] = new byte[] { 2 };                          // sample rate 48 kHz
            Param[0x38] = new byte[] { 0, 0 };                       // clock source actual, desired
            Param[0x4E] = new byte[] { 0 };                          // edit lock
            Param[0x3E] = new byte[8];                               // active inputs
            Param[0x42] = new byte[8];                               // input mutes
            Param[0x44] = new byte[4];                               // input stereo links
            Param[0x46] = new byte[8];                               // active outputs
            Param[0x40] = Enumerable.Repeat((byte)0xFF, 64).ToArray(); // input slot map: slot -> channel
            Param[0x48] = Enumerable.Repeat((byte)0xFF, 64).ToArray(); // output slot map: channel -> slot
            Param[0x3D] = new byte[] { InBase, OutBase }.Concat(new byte[16]).ToArray(); // base slots, extensions
            Param[0x3B] = new byte[] { 3, 1 };                       // manual mode: send on A or B, receive on A
            Param[0x3A] = new byte[] { 1 };                          // auto mode
            Param[0x3C] = new byte[] { 1 };                          // managed mode
            Param[0x31] = new byte[] { 0 };                          // managing program connected (0x30 sets it)
            Param[0x2B] = new byte[] { 0 };                          // no stored SA values
            Param[0x16] = new byte[16];                              // serial slot data types
            Param[0x4A] = new byte[4];                               // output stereo links
            Param[0x5E] = new byte[4];                               // AES clock slip errors
            for (int i = 0; i < Inputs && InBase + i < 64; i++) Param[0x40][InBase + i] = (byte)i;
            for (int i = 0; i < Outputs && OutBase + i < 64; i++) Param[0x48][i] = (byte)(OutBase + i);
            // Capabilities: channel counts, no mic inputs, two network ports, clock sources,
            // all six sample rates, no data ports; the control master may be control and clock
            // master.
            byte[] caps = new byte[17];
            caps[0] = Inputs; caps[1] = Outputs; caps[3] = 2;
            caps[6] = (byte)(Id == 0 ? 0x0F : 0x01);
            caps[14] = 0x3F;
            caps[16] = (byte)(Id == 0 ? 0x06 : 0x00);
            Param[0x34] = caps;
            if (Type == 13)
            {
                Param[0x58] = new byte[] { 6, 3, 3, 3, 1, 1, 1 };    // six cards: 3 analog in, 3 analog out
                Param[0x59] = new byte[] { 0, 0, 6, 0, 0, 0, 0, 0, 0 }; // standby, read-only, card switches
            }
            Labels[0] = Text("Device " + Id);
        }

        public static byte[] Text(string s) { return s.Select(c => (byte)c).Concat(new byte[16]).Take(16).ToArray(); }

        public ushort AppCrc { get { return (ushort)(0x4100 + Type * 16 + AppMinor); } }
    }

    static class Program
    {
        const byte CONNECTED = 0x01, READY_CTS = 0x02, LOCAL_USE = 0x03, CTRL_BUS = 0x04;
        const byte FROM_BOOT = 0x05, TO_BOOT = 0x06, ECHO_REQ = 0x88, ECHO_GOOD = 0x89, ECHO_BAD = 0x8A;
        const ushort MAX_DEVICES = 8;
        const int RESTART_AFTER_MS = 3000;   // quiet time after the last image frame

        static readonly object _lock = new object();
        static Stream _tx;
        static bool _verbose;
        static ushort _host;
        static bool _nm;        // network-manager firmware: checksummed frames, change flags
        static readonly List<Device> _devs = new List<Device>
        {
            new Device(0, 5, 0, 0xFF, 16, 0, 16, 16),  // digital in/out, control and clock master (no parent port)
            new Device(1, 0, 0, 1, 16, 16, 0, 0),   // analog in
            new Device(2, 1, 0, 2, 0, 0, 16, 0),    // analog out
            new Device(3, 13, 1, 1, 24, 32, 24, 0), // frame with modules, behind device 1
        };

        static int Main(string[] args)
        {
            if (args.Length < 1)
            {
                Console.Error.WriteLine("usage: DeviceNetwork.exe <pty path> [connected device id] [-legacy] [-v]");
                return 2;
            }
            _verbose = args.Contains("-v");
            ushort h;
            if (args.Length > 1 && ushort.TryParse(args[1], out h) && h < _devs.Count) _host = h;
            _nm = !args.Contains("-legacy");
            if (_nm)
                foreach (Device d in _devs) { d.AppMajor = 5; d.AppMinor = 10; }

            Stream rx = new FileStream(args[0], FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1);
            _tx = new FileStream(args[0], FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1);
            Console.WriteLine("device network on " + args[0] + ": " + _devs.Count + " devices, host " + _host);

            new Thread(Restarts) { IsBackground = true }.Start();

            List<byte> chunk = new List<byte>();
            byte[] buf = new byte[512];
            int n;
            while ((n = rx.Read(buf, 0, buf.Length)) > 0)
            {
                for (int i = 0; i < n; i++)
                {
                    lock (_lock)
                    {
                        if (_devs[_host].Boot) { Raw(buf[i]); continue; }
                        if (buf[i] != 0) { chunk.Add(buf[i]); continue; }
                        if (chunk.Count > 0) Frame(chunk);
                        chunk.Clear();
                    }
                }
            }
            return 0;
        }

        /// <summary>One zero-delimited chunk from the program.</summary>
        static void Frame(List<byte> chunk)
        {
            // The connection query is written raw, not as a COBS frame.
            if (chunk.Count == 2 && chunk[0] == 0x01 && chunk[1] == 0x09)
            {
                Log("query -> connected");
                Send(new byte[] { CONNECTED });
                return;
            }
            byte[] f = Unstuff(chunk);
            if (f == null || f.Length < 1)
            {
                Log("refused malformed frame of " + chunk.Count + " bytes");
                return;
            }
            if (f[0] > 0x40 && f[0] < 0x58 && f.Length > 4)
            {
                // Checksummed frame: [pipe + 40][payload][sequence 2][sum 2]; acknowledged with
                // [81][sequence 2][sum 2], refused without a word when the sum is wrong.
                if (Sum(f, f.Length - 2) != Get16(f, f.Length - 2))
                {
                    Log("refused frame with a wrong checksum");
                    return;
                }
                byte[] ack = { 0x81, f[f.Length - 4], f[f.Length - 3], 0, 0 };
                Set16(ack, 3, Sum(ack, 3));
                Send(ack);
                Array.Resize(ref f, f.Length - 4);
                f[0] -= 0x40;
            }
            switch (f[0])
            {
                case LOCAL_USE:
                    if (f.Length >= 3 + 5) CtrlBus(_devs[_host], f.Skip(3).ToArray());
                    break;
                case CTRL_BUS:
                    if (f.Length >= 3 + 5) CtrlBus(Find(Get16(f, 1)), f.Skip(3).ToArray());
                    break;
                case TO_BOOT:
                    if (f.Length >= 4) Bootloader(Find(Get16(f, 1)), f.Skip(3).ToArray());
                    break;
                case ECHO_REQ:
                    Echo(f);
                    break;
                default:
                    Log("ignored pipe " + f[0].ToString("X2"));
                    return;
            }
            Send(new byte[] { READY_CTS });
        }

        static Device Find(ushort id) { return id < _devs.Count ? _devs[id] : null; }

        // ---- control bus ----

        static void CtrlBus(Device d, byte[] m)
        {
            byte cmd = m[0];
            ushort len = Get16(m, 1), pid = Get16(m, 3);
            byte[] data = m.Skip(5).Take(Math.Max(0, len - 2)).ToArray();
            if (d == null || d.Boot)
            {
                Log("no answer from " + (d == null ? "absent device" : "device " + d.Id + " (bootloader)"));
                return;
            }
            Log("dev " + d.Id + " cmd " + cmd.ToString("X2") + " param " + pid.ToString("X2") + " [" + Hex(data) + "]");
            switch (cmd)
            {
                case 0x81:
                    if (pid == 0x01)
                        Reply(d, 0x82, pid, new byte[] { (byte)d.Id, (byte)(d.Id >> 8), 0 });
                    else if (pid == 0x02)
                        Reply(d, 0x82, pid, new byte[] { 0xFF, 0xFF, (byte)_devs.Count, 0, (byte)MAX_DEVICES, 0 });
                    break;
                case 0x83:
                    if (pid == 0x0A && data.Length >= 3)
                    {
                        // Code-update prepare: the device restarts into its bootloader, leaves the
                        // network as a functional device and comes back non-functional.
                        d.Boot = true;
                        d.Updating = false;
                        _rawQueried = false;
                        if (d.Id != _host) NetworkChanged();
                    }
                    break;
                case 0x01:
                    byte[] status = Status(d, pid, data);
                    if (status != null) Reply(d, 0x02, pid, status);
                    // Legacy firmware has no change flags to poll: once asked for its revision, a
                    // device tells its capabilities and settings itself.
                    if (pid == 0x22 && !_nm)
                        foreach (ushort p in new ushort[] { 0x34, 0x0D, 0x09, 0x38, 0x3E, 0x42, 0x40, 0x46, 0x48 })
                            Reply(d, 0x02, p, d.Param[p]);
                    break;
                case 0x03:
                    List<KeyValuePair<ushort, byte[]>> replies = Write(d, pid, data);
                    if (_nm)
                        Changed(d, pid, data);      // the program asks for what changed
                    else
                        foreach (KeyValuePair<ushort, byte[]> r in replies)
                            Reply(d, 0x02, r.Key, r.Value);
                    break;
            }
        }

        /// <summary>The data of a status reply, or null when the device has none.</summary>
        static byte[] Status(Device d, ushort pid, byte[] q)
        {
            ushort start = q.Length >= 2 ? Get16(q, 0) : (ushort)0;
            int end = Math.Min(_devs.Count, start + 124);
            List<byte> r = new List<byte> { (byte)start, (byte)(start >> 8) };
            switch (pid)
            {
                case 0x22:  // revision: boot 1.05, app, chips
                    return new byte[] { 1, 5, 0x34, 0x12, d.AppMajor, d.AppMinor, (byte)d.AppCrc, (byte)(d.AppCrc >> 8),
                                        0x11, 0x21, 0, 0, 0 };
                case 0x1C:  // parent ids
                    for (int i = start; i < end; i++) { r.Add((byte)_devs[i].Parent); r.Add((byte)(_devs[i].Parent >> 8)); }
                    return r.ToArray();
                case 0x27:  // parent ports
                    for (int i = start; i < end; i++) r.Add(_devs[i].Port);
                    return r.ToArray();
                case 0x1D:  // device types, unknown while in the bootloader
                    for (int i = start; i < end; i++) r.Add(_devs[i].Boot ? (byte)0xFF : _devs[i].Type);
                    return r.ToArray();
                case 0x25:  // non-functional bitmap
                case 0x24:  // communication-error bitmap
                    byte[] bits = new byte[(MAX_DEVICES + 7) / 8];
                    for (int i = start; i < end; i++)
                        if (pid == 0x25 && _devs[i].Boot) bits[(i - start) / 8] |= (byte)(1 << ((i - start) % 8));
                    r.AddRange(bits);
                    return r.ToArray();
                case 0x35:  // unique id (16 bytes) and time stamp (8 bytes)
                    byte[] uid = new byte[24];
                    System.Text.Encoding.ASCII.GetBytes("DeviceNetwork").CopyTo(uid, 0);
                    uid[14] = d.Type;
                    uid[15] = (byte)d.Id;
                    return uid;
                case 0x1F:  // audio slot owners: the device whose active input channel sits in the slot
                    byte[] own = Enumerable.Repeat((byte)0xFF, 128).ToArray();
                    foreach (Device o in _devs)
                        for (int s = 0; s < 64; s++)
                        {
                            int ch = o.Param[0x40][s];
                            if (ch < 64 && (o.Param[0x3E][ch / 8] & 1 << ch % 8) != 0) { own[2 * s] = (byte)o.Id; own[2 * s + 1] = (byte)(o.Id >> 8); }
                        }
                    r.AddRange(own);
                    return r.ToArray();
                case 0x1E:  // serial slot owners: no device here has data ports
                    return new[] { (byte)start }.Concat(Enumerable.Repeat((byte)0xFF, 32)).ToArray();
                case 0x50:  // network ports: port 0 faces the parent (control and clock master), children on theirs
                    byte up = d.Parent == d.Id ? (byte)0xFF : (byte)0;
                    int links = (up == 0 ? 1 : 0) | _devs.Where(c => c.Parent == d.Id && c.Id != d.Id).Aggregate(0, (a, c) => a | 1 << c.Port);
                    return new byte[] { up, up, up, 0xFF, (byte)links, (byte)(links >> 8) };
                case 0x36:  // one label
                    if (q.Length < 1) return null;
                    byte[] text;
                    if (!d.Labels.TryGetValue(q[0], out text)) text = new byte[16];
                    return new[] { q[0] }.Concat(text).ToArray();
            }
            byte[] v;
            return d.Param.TryGetValue(pid, out v) ? v : null;
        }

        /// <summary>Applies a write and returns the status replies it causes.</summary>
        static List<KeyValuePair<ushort, byte[]>> Write(Device d, ushort pid, byte[] w)
        {
            List<KeyValuePair<ushort, byte[]>> r = new List<KeyValuePair<ushort, byte[]>>();
            switch (pid)
            {
                case 0x3F: SetBit(d, 0x3E, w, r); break;    // one input active -> active inputs
                case 0x43: SetBit(d, 0x42, w, r); break;    // one input mute -> input mutes
                case 0x45: SetBit(d, 0x44, w, r); break;    // one stereo link -> stereo links
                case 0x47: SetBit(d, 0x46, w, r); break;    // one output active -> active outputs
                case 0x41:                                  // input slot: slot (255 none), channel
                    if (w.Length < 2) break;
                    byte[] inMap = d.Param[0x40];
                    for (int s = 0; s < inMap.Length; s++)
                        if (inMap[s] == w[1]) inMap[s] = 0xFF;
                    if (w[0] < inMap.Length) inMap[w[0]] = w[1];
                    r.Add(Pair(0x40, inMap));
                    break;
                case 0x49:                                  // output slot: channel, slot
                    if (w.Length < 2 || w[0] >= 64) break;
                    d.Param[0x48][w[0]] = w[1];
                    r.Add(Pair(0x48, d.Param[0x48]));
                    break;
                case 0x36:                                  // label: id, 16 bytes
                    if (w.Length < 1) break;
                    d.Labels[w[0]] = w.Skip(1).Concat(new byte[16]).Take(16).ToArray();
                    r.Add(Pair(0x36, new[] { w[0] }.Concat(d.Labels[w[0]]).ToArray()));
                    break;
                case 0x38:                                  // desired clock source; it locks at once
                    if (w.Length > 0) r.Add(Pair(0x38, d.Param[0x38] = new byte[] { w[0], w[0] }));
                    break;
                case 0x39:                                  // device sample rate
                    if (w.Length > 0) r.Add(Pair(0x39, d.Param[0x09] = new byte[] { w[0] }));
                    break;
                case 0x3D:                                  // base slots: input, output; 255 leaves that one as it is
                    for (int i = 0; i < 2 && i < w.Length; i++)
                        if (w[i] != 0xFF) d.Param[0x3D][i] = w[i];
                    r.Add(Pair(0x3D, d.Param[0x3D]));
                    break;
                case 0x59:                                  // frame standby
                    if (w.Length < 1 || !d.Param.ContainsKey(0x59)) break;
                    d.Param[0x59][0] = (byte)(w[0] != 0 ? 1 : 0);
                    r.Add(Pair(0x59, d.Param[0x59]));
                    break;
                case 0x60:                                  // bulk configuration: the sections its applicability flags name
                    if (w.Length < 191) break;
                    if ((w[1] & 1) != 0)                    // edit lock, app id, clock source, manual-mode send and receive ports
                    {
                        d.Param[0x4E] = new[] { w[2] };
                        d.Param[0x03] = new[] { w[3], w[4] };
                        d.Param[0x38] = new[] { w[5], w[5] };
                        d.Param[0x3B] = new[] { w[7], w[93] };
                    }
                    if ((w[1] & 2) != 0)                    // input base slot, active flags, slot map, mutes, stereo links
                    {
                        d.Param[0x3D][0] = w[8];
                        Array.Copy(w, 9, d.Param[0x3E], 0, 8);
                        Array.Copy(w, 17, d.Param[0x40], 0, 64);
                        Array.Copy(w, 81, d.Param[0x42], 0, 8);
                        Array.Copy(w, 89, d.Param[0x44], 0, 4);
                    }
                    if ((w[1] & 4) != 0)                    // output base slot, active flags, channel map
                    {
                        d.Param[0x3D][1] = w[94];
                        Array.Copy(w, 95, d.Param[0x46], 0, 8);
                        Array.Copy(w, 103, d.Param[0x48], 0, 64);
                    }
                    for (int s = 0; s < 3; s++)
                        if ((w[1] & 1 << s) != 0)
                            foreach (ushort p in BulkParams[s]) r.Add(Pair(p, d.Param[p]));
                    break;
                case 0x30:                                  // the managing program connects
                    d.Param[0x31] = new byte[] { 1 };
                    break;
                case 0x51:                                  // restore factory defaults
                    d.Reset();
                    foreach (ushort p in new ushort[] { 0x03, 0x3B, 0x3D, 0x0A, 0x38, 0x4E, 0x3E, 0x42, 0x44, 0x40, 0x46, 0x48 })
                        r.Add(Pair(p, d.Param[p]));
                    r.Add(Pair(0x36, new byte[] { 0 }.Concat(d.Labels[0]).ToArray()));
                    break;
                default:                                    // a plain setting: held as written
                    if (w.Length == 0) break;
                    d.Param[pid] = w;
                    r.Add(Pair(pid, w));
                    break;
            }
            return r;
        }

        static void SetBit(Device d, ushort plural, byte[] w, List<KeyValuePair<ushort, byte[]>> r)
        {
            byte[] bits = d.Param[plural];
            if (w.Length < 2 || w[0] >= bits.Length * 8) return;
            if (w[1] != 0) bits[w[0] / 8] |= (byte)(1 << (w[0] % 8));
            else bits[w[0] / 8] &= (byte)~(1 << (w[0] % 8));
            r.Add(Pair(plural, bits));
        }

        static KeyValuePair<ushort, byte[]> Pair(ushort pid, byte[] data)
        {
            return new KeyValuePair<ushort, byte[]>(pid, (byte[])data.Clone());
        }

        static void Reply(Device d, byte cmd, ushort pid, byte[] data)
        {
            Log("  dev " + d.Id + " reply " + cmd.ToString("X2") + " param " + pid.ToString("X2") + " [" + Hex(data) + "]");
            byte[] m = new byte[5 + data.Length];
            m[0] = cmd;
            Set16(m, 1, (ushort)(2 + data.Length));
            Set16(m, 3, pid);
            data.CopyTo(m, 5);
            SendFrom(CTRL_BUS, d, m);
        }

        /// <summary>A frame from a device: [pipe][sender id 2][message].</summary>
        static void SendFrom(byte pipe, Device d, byte[] msg)
        {
            byte[] f = new byte[3 + msg.Length];
            f[0] = pipe;
            Set16(f, 1, d.Id);
            msg.CopyTo(f, 3);
            Send(f);
        }

        /// <summary>Device change flag for each written setting (bit numbers as the program's).</summary>
        static readonly Dictionary<ushort, int> DeviceFlag = new Dictionary<ushort, int> {
            { 0x03, 2 }, { 0x3B, 3 }, { 0x3D, 4 }, { 0x0A, 5 }, { 0x38, 6 }, { 0x0B, 9 }, { 0x3F, 10 }, { 0x41, 11 },
            { 0x43, 12 }, { 0x45, 13 }, { 0x47, 14 }, { 0x49, 15 }, { 0x4E, 28 }, { 0x59, 38 } };
        /// <summary>The settings of each bulk configuration section (misc, inputs, outputs).</summary>
        static readonly ushort[][] BulkParams = {
            new ushort[] { 0x4E, 0x03, 0x38, 0x3B }, new ushort[] { 0x3D, 0x3E, 0x40, 0x42, 0x44 }, new ushort[] { 0x3D, 0x46, 0x48 } };
        /// <summary>Device change flags of each bulk configuration section.</summary>
        static readonly int[][] BulkFlags = { new[] { 2, 3, 6, 28 }, new[] { 4, 10, 11, 12, 13 }, new[] { 4, 14, 15 } };
        /// <summary>Network change flag for each network-wide setting.</summary>
        static readonly Dictionary<ushort, int> NetworkFlag = new Dictionary<ushort, int> { { 0x04, 0 }, { 0x09, 1 }, { 0x39, 1 }, { 0x15, 5 } };

        /// <summary>The control master tells which of a device's data changed.</summary>
        static void Changed(Device d, ushort pid, byte[] w)
        {
            byte[] flags = new byte[8];
            Action<int> set = n => flags[2 + n / 8] |= (byte)(1 << (n % 8));
            int bit;
            if (NetworkFlag.TryGetValue(pid, out bit))
            {
                Reply(_devs[0], 0x02, 0x26, new[] { (byte)(1 << bit), (byte)0 });
                return;
            }
            if (DeviceFlag.TryGetValue(pid, out bit)) set(bit);
            else if (pid == 0x36 && w.Length > 0) set(w[0] < 2 ? 20 : 21);
            else if (pid == 0x51)
            {
                foreach (int b in new[] { 2, 3, 4, 5, 6, 10, 11, 12, 13, 14, 15, 20, 21, 28, 38 }) set(b);
                if (d.Id == 0) Reply(_devs[0], 0x02, 0x26, new byte[] { 0x22, 0 });   // the master's sample rate and network mute
            }
            else if (pid == 0x60 && w.Length >= 191)
            {
                for (int s = 0; s < 3; s++)
                    if ((w[1] & 1 << s) != 0) foreach (int b in BulkFlags[s]) set(b);
            }
            else return;
            flags[0] = (byte)d.Id;
            flags[1] = (byte)(d.Id >> 8);
            Reply(_devs[0], 0x02, 0x33, flags);
        }

        /// <summary>The control master tells that devices left and joined.</summary>
        static void NetworkChanged()
        {
            Reply(_devs[0], 0x02, 0x26, new byte[] { 0x0C, 0x00 });
        }

        // ---- bootloader ----

        static void Bootloader(Device d, byte[] m)
        {
            if (d == null || !d.Boot) return;
            if (d.Updating)
            {
                Image(d, m, ok => SendFrom(FROM_BOOT, d, ok));
                return;
            }
            Log("dev " + d.Id + " bootloader msg " + m[0].ToString("X2"));
            switch (m[0])
            {
                case 0x01:  // device info request
                    SendFrom(FROM_BOOT, d, InfoStatus(d));
                    break;
                case 0x03:  // begin update
                    d.Updating = true;
                    d.Image.Clear();
                    d.Frames = 0;
                    d.LastFrame = DateTime.Now;
                    Log("  dev " + d.Id + " begin update");
                    break;
                case 0x04:  // run the application
                    d.Boot = false;
                    if (d.Id != _host) NetworkChanged();
                    break;
            }
        }

        /// <summary>Image frames: [length BE][length bytes]; each whole frame is acknowledged.</summary>
        static void Image(Device d, byte[] m, Action<byte[]> ack)
        {
            d.Image.AddRange(m);
            while (d.Image.Count >= 2 && d.Image.Count >= 2 + (d.Image[0] << 8 | d.Image[1]))
            {
                d.Image.RemoveRange(0, 2 + (d.Image[0] << 8 | d.Image[1]));
                d.Frames++;
                d.LastFrame = DateTime.Now;
                Log("  dev " + d.Id + " image frame " + d.Frames + " ok");
                ack(new byte[] { 0x11 });
            }
        }

        /// <summary>The bootloader's 18-byte device-info status.</summary>
        static byte[] InfoStatus(Device d)
        {
            byte[] s = new byte[18];
            s[0] = 0x02; s[1] = d.Type; s[2] = 1; s[3] = 5; s[4] = 0x34; s[5] = 0x12;
            s[6] = d.AppMajor; s[7] = d.AppMinor; s[8] = (byte)d.AppCrc; s[9] = (byte)(d.AppCrc >> 8);
            s[10] = (byte)((d.Id + 1) >> 8); s[11] = (byte)(d.Id + 1); s[12] = 0x01; s[13] = 0x11; s[14] = 0x21;
            return s;
        }

        static readonly List<byte> _raw = new List<byte>();
        static readonly byte[] QUERY = { 0x00, 0x01, 0x09, 0x00 };
        static bool _rawQueried;

        /// <summary>
        /// The locally connected device in its bootloader speaks raw bytes, not frames: the
        /// connection query or a device-info request gets the 18-byte status, 03 begins an update
        /// (image frames follow, each answered by 11) and 04 starts the application.
        /// </summary>
        static void Raw(byte b)
        {
            Device d = _devs[_host];
            if (d.Updating)
            {
                Image(d, new[] { b }, m => Send(m, false));
                return;
            }
            // Until the program has asked with the query, what comes is the rest of its framed
            // traffic and is not read as commands.
            _raw.Add(b);
            if (_raw.Count > 4) _raw.RemoveAt(0);
            if (_raw.SequenceEqual(QUERY))
            {
                _rawQueried = true;
                Send(InfoStatus(d), false);
                _raw.Clear();
            }
            else if (!_rawQueried || _raw[0] == 0x00) { }
            else if (_raw[0] == 0x01 && _raw.Count == 2)
            {
                Send(InfoStatus(d), false);
                _raw.Clear();
            }
            else if (_raw[0] == 0x03 || _raw[0] == 0x04)
            {
                Bootloader(d, _raw.ToArray());
                _raw.Clear();
            }
            else if (_raw[0] != 0x01)
                _raw.Clear();
        }

        /// <summary>A device whose image frames have stopped restarts into its new application.</summary>
        static void Restarts()
        {
            while (true)
            {
                Thread.Sleep(200);
                lock (_lock)
                    foreach (Device d in _devs.Where(x => x.Updating && x.Frames > 0
                                                          && (DateTime.Now - x.LastFrame).TotalMilliseconds > RESTART_AFTER_MS))
                    {
                        d.Updating = false;
                        d.Boot = false;
                        Log("dev " + d.Id + " update complete after " + d.Frames + " frames; restarting");
                        if (d.Id != _host) NetworkChanged();
                    }
            }
        }

        // ---- echo (com test) ----

        static void Echo(byte[] f)
        {
            bool good = f.Length >= 5 && Sum(f, f.Length - 2) == Get16(f, f.Length - 2);
            byte[] r = (byte[])f.Clone();
            r[0] = good ? ECHO_GOOD : ECHO_BAD;
            if (r.Length >= 5) Set16(r, r.Length - 2, Sum(r, r.Length - 2));
            Send(r);
        }

        // ---- framing ----

        static void Send(byte[] payload, bool framed = true)
        {
            byte[] enc = framed ? Stuff(payload) : payload;
            _tx.Write(enc, 0, enc.Length);
            _tx.Flush();
        }

        /// <summary>COBS with a zero on each side.</summary>
        static byte[] Stuff(byte[] d)
        {
            List<byte> o = new List<byte> { 0, 0 };
            int codeAt = 1;
            byte code = 1;
            foreach (byte b in d)
            {
                if (b != 0)
                {
                    o.Add(b);
                    if (++code < 0xFF) continue;
                }
                o[codeAt] = code;       // a zero, or a full block of 254, ends the block
                codeAt = o.Count;
                o.Add(0);
                code = 1;
            }
            o[codeAt] = code;
            o.Add(0);
            return o.ToArray();
        }

        static byte[] Unstuff(List<byte> c)
        {
            List<byte> o = new List<byte>();
            int i = 0;
            while (i < c.Count)
            {
                int code = c[i++];
                if (i + code - 1 > c.Count) return null;
                for (int k = 1; k < code; k++) o.Add(c[i++]);
                if (code < 0xFF && i < c.Count) o.Add(0);
            }
            return o.ToArray();
        }

        static ushort Get16(IList<byte> b, int i) { return (ushort)(b[i] | b[i + 1] << 8); }
        static void Set16(byte[] b, int i, ushort v) { b[i] = (byte)v; b[i + 1] = (byte)(v >> 8); }

        static ushort Sum(byte[] b, int n) { return (ushort)b.Take(n).Sum(x => x); }
        static string Hex(byte[] b) { return BitConverter.ToString(b.Take(24).ToArray()) + (b.Length > 24 ? "..." : ""); }

        static void Log(string s)
        {
            if (_verbose) Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff ") + s);
        }
    }
}
