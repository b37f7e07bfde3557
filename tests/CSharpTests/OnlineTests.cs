using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using System.Windows.Threading;
using Pro64_A_Net_File_IO;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;
using Pro64AnetNim.DataInterface.NetworkManager;
using Pro64ANetUtil;
using Xunit;

/// <summary>
/// The program's online path run against the device-network stand-in (stubs/DeviceNetwork) or
/// against the test itself, on a pseudo-terminal pair made by socat. The classes share the
/// com layer's one static port thread, so they run one after the other.
/// </summary>
static class Online
{
    /// <summary>
    /// A socat pty pair: the program opens Pc, the far end opens Far. A shell watches the test
    /// process and ends socat should the test process die first.
    /// </summary>
    public sealed class PtyPair : IDisposable
    {
        readonly Process _socat;
        readonly string _dir = Path.Combine(Path.GetTempPath(), "anet-" + Guid.NewGuid().ToString("N"));
        readonly string _pc;
        public string Pc { get { return _pc ?? Path.Combine(_dir, "pc"); } }
        public string Far { get { return Path.Combine(_dir, "far"); } }

        public PtyPair(string pcLink = null)
        {
            Directory.CreateDirectory(_dir);
            _pc = pcLink;
            string watch = "socat pty,raw,echo=0,link=" + Pc + " pty,raw,echo=0,link=" + Far + " & echo $!; " +
                "while kill -0 " + Process.GetCurrentProcess().Id + " $! 2>/dev/null; do sleep 1; done; kill $! 2>/dev/null";
            Process sh = Process.Start(new ProcessStartInfo("sh", "-c '" + watch + "'")
                { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true });
            _socat = Process.GetProcessById(int.Parse(sh.StandardOutput.ReadLine()));
            for (int i = 0; i < 50 && !(File.Exists(Pc) && File.Exists(Far)); i++)
                Thread.Sleep(50);
        }

        public void Dispose()
        {
            if (!_socat.HasExited) _socat.Kill();
            _socat.WaitForExit(2000);
            if (_pc != null) File.Delete(_pc);      // a killed socat leaves its link behind
            try { Directory.Delete(_dir, true); } catch (IOException) { }
        }
    }

    /// <summary>The stand-in, run under mono on the far end.</summary>
    public sealed class StandIn : IDisposable
    {
        readonly Process _p;
        public StandIn(string far, string options = "")
        {
            string exe = Path.Combine(Path.GetDirectoryName(typeof(Online).Assembly.Location), "DeviceNetwork.exe");
            _p = Process.Start(new ProcessStartInfo("mono", "\"" + exe + "\" \"" + far + "\" " + options)
                { UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true });
            _p.OutputDataReceived += (s, e) => { };
            _p.ErrorDataReceived += (s, e) => { };
            _p.BeginOutputReadLine();
            _p.BeginErrorReadLine();
            Thread.Sleep(300);
        }

        public void Dispose()
        {
            if (!_p.HasExited) _p.Kill();
            _p.WaitForExit(2000);
        }
    }

    /// <summary>The test itself as the far end: raw frames in and out of the far side.</summary>
    public sealed class FarEnd : IDisposable
    {
        readonly FileStream _rx, _tx;
        public readonly BlockingCollection<byte[]> Frames = new BlockingCollection<byte[]>();

        public FarEnd(string far)
        {
            _rx = new FileStream(far, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1);
            _tx = new FileStream(far, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1);
            Thread t = new Thread(() =>
            {
                var chunk = new List<byte>();
                byte[] buf = new byte[512];
                int n;
                try
                {
                    while ((n = _rx.Read(buf, 0, buf.Length)) > 0)
                        for (int i = 0; i < n; i++)
                        {
                            if (buf[i] != 0) chunk.Add(buf[i]);
                            else if (chunk.Count > 0) { Frames.Add(chunk.ToArray()); chunk.Clear(); }
                        }
                }
                catch (IOException) { }
            });
            t.IsBackground = true;
            t.Start();
        }

        /// <summary>Writes one frame: 00, the COBS form of the bytes, 00.</summary>
        public void Send(params byte[] d)
        {
            var o = new List<byte> { 0, 0 };
            int code = 1, at = 1;
            foreach (byte b in d)
            {
                if (b != 0) { o.Add(b); code++; continue; }
                o[at] = (byte)code; at = o.Count; o.Add(0); code = 1;
            }
            o[at] = (byte)code;
            o.Add(0);
            _tx.Write(o.ToArray(), 0, o.Count);
            _tx.Flush();
        }

        /// <summary>The next frame's first decoded byte (its pipe), or -1 after the timeout.</summary>
        public int NextPipe(int ms)
        {
            byte[] f;
            return Frames.TryTake(out f, ms) ? (f[0] > 1 ? f[1] : 0) : -1;
        }

        public void Dispose()
        {
            _rx.Dispose();
            _tx.Dispose();
        }
    }

    /// <summary>
    /// ComInterface opened on a thread that pumps its Dispatcher, so port events arrive there and
    /// are queued for the test.
    /// </summary>
    public sealed class Com : IDisposable
    {
        public readonly BlockingCollection<PortEventData> Events = new BlockingCollection<PortEventData>();
        readonly string _port;
        Dispatcher _client;

        public Com(string port)
        {
            _port = port;
            ManualResetEvent ready = new ManualResetEvent(false);
            Thread t = new Thread(() =>
            {
                ComInterface.OpenDll();
                _client = Dispatcher.CurrentDispatcher;
                ready.Set();
                Dispatcher.Run();
            });
            t.IsBackground = true;
            t.Start();
            ready.WaitOne();
            Assert.NotEqual(-1, ComInterface.OpenPort(port, this, (h, e) => Events.Add(e), (h, l) => { }));
        }

        /// <summary>The next event that passes the filter, or null after the timeout.</summary>
        public PortEventData Wait(Func<PortEventData, bool> filter, int seconds)
        {
            DateTime end = DateTime.Now.AddSeconds(seconds);
            PortEventData e;
            while (Events.TryTake(out e, Math.Max(0, (int)(end - DateTime.Now).TotalMilliseconds)))
                if (filter(e)) return e;
            return null;
        }

        public T Reply<T>(ushort from, int seconds) where T : CtrlBusMsgBase
        {
            PortEventData e = Wait(x => x.RxCtrlBusMsg is T && x.RxCtrlBusMsg.SrcDestId == from, seconds);
            return e == null ? null : (T)e.RxCtrlBusMsg;
        }

        public void Send(CtrlBusMsgBase msg, ushort dest)
        {
            msg.SrcDestId = dest;
            ComInterface.SendCtrlBusMsg(_port, msg, false);
        }

        public void Dispose()
        {
            ComInterface.ClosePort(_port);
            ComInterface.CloseDll();
            _client.InvokeShutdown();
        }
    }

    public static bool Network(PortEventData e)
    {
        return e.ConnectionType == ConnectionType.NETWORK_DEVICE_CONNECTED;
    }

    /// <summary>Answers the connection query as a network device does.</summary>
    public static void Connect(FarEnd far, Com com)
    {
        byte[] q;
        Assert.True(far.Frames.TryTake(out q, 5000));
        Assert.Equal(new byte[] { 0x01, 0x09 }, q);
        far.Send(0x01);
        Assert.NotNull(com.Wait(Network, 3));
    }
}

/// <summary>The com layer and its link rules, against the stand-in or the test as far end.</summary>
[Collection("Online")]
public class OnlineLinkTests
{
    /// <summary>Legacy firmware: the device answers a write with its status reply itself.</summary>
    [Fact]
    public void ComLayer_LegacyStandIn_AnswersHostQueryAndConfirmsMute()
    {
        using (Online.PtyPair pty = new Online.PtyPair())
        using (new Online.StandIn(pty.Far, "-legacy"))
        using (Online.Com com = new Online.Com(pty.Pc))
        {
            Assert.NotNull(com.Wait(Online.Network, 8));

            com.Send(new AppRevisionMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ), 0xFFFF);
            AppRevisionMsg rev = com.Reply<AppRevisionMsg>(0, 5);
            Assert.NotNull(rev);
            Assert.True(ByteArrayUtil.UnicodeToFloat(rev.AppVer) < 3.0f);

            AppDeviceAudioInputMuteMsg mute = new AppDeviceAudioInputMuteMsg(CtrlBusMsgCmdId.CMD_ID_APP_WRITE);
            mute.Channel = 5;
            mute.MuteFlag = true;
            com.Send(mute, 1);
            AppDeviceAudioInputMutesMsg mutes = com.Reply<AppDeviceAudioInputMutesMsg>(1, 5);
            Assert.NotNull(mutes);
            Assert.True(mutes.MuteFlags.Get(5));
            Assert.False(mutes.MuteFlags.Get(4));
        }
    }

    [Fact]
    public void Link_SendsNextPacketOnlyAfterReadyCts()
    {
        using (Online.PtyPair pty = new Online.PtyPair())
        using (Online.FarEnd far = new Online.FarEnd(pty.Far))
        using (Online.Com com = new Online.Com(pty.Pc))
        {
            Online.Connect(far, com);
            com.Send(new AppRevisionMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ), 0xFFFF);
            com.Send(new AppRevisionMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ), 2);

            Assert.Equal(0x03, far.NextPipe(2000));     // local-use pipe for id 0xFFFF
            Assert.Equal(-1, far.NextPipe(1500));       // held: no clear-to-send yet
            far.Send(0x02);
            Assert.Equal(0x04, far.NextPipe(2000));     // control-bus pipe for id 2
        }
    }

    [Fact]
    public void Link_SilentFarEnd_DropsToConnectionQuery()
    {
        using (Online.PtyPair pty = new Online.PtyPair())
        using (Online.FarEnd far = new Online.FarEnd(pty.Far))
        using (Online.Com com = new Online.Com(pty.Pc))
        {
            Online.Connect(far, com);
            DateTime up = DateTime.Now;
            Assert.NotNull(com.Wait(e => e.ConnectionType == ConnectionType.NO_CONNECTION, 10));
            Assert.InRange((DateTime.Now - up).TotalSeconds, 6, 9);
        }
    }

    /// <summary>A driver port whose driver is missing cannot tell its status: it reads as closed.</summary>
    [Fact]
    public void ComLayer_PortWithUnreadableStatus_ReadsClosed()
    {
        const string port = "Pro64 Device #1";
        ComInterface.OpenDll();
        try
        {
            Assert.Equal(-1, ComInterface.OpenPort(port, null, (h, e) => { }, (h, l) => { }));
            Assert.False(ComInterface.IsPortOpen(port));
        }
        finally
        {
            ComInterface.ClosePort(port);
            ComInterface.CloseDll();
        }
    }

    [Fact]
    public void Link_QueryAnsweredWithFurtherPackets_SelectsNetworkMode()
    {
        using (Online.PtyPair pty = new Online.PtyPair())
        using (Online.FarEnd far = new Online.FarEnd(pty.Far))
        using (Online.Com com = new Online.Com(pty.Pc))
        {
            byte[] q;
            Assert.True(far.Frames.TryTake(out q, 5000));
            for (int i = 0; i < 5; i++)
                far.Send(0x01);                          // 20 bytes queued before the next tick
            Assert.NotNull(com.Wait(Online.Network, 3));
        }
    }

    [Fact]
    public void Link_ChecksummedFrame_RefusedWhenSumIsWrong()
    {
        using (Online.PtyPair pty = new Online.PtyPair())
        using (Online.FarEnd far = new Online.FarEnd(pty.Far))
        using (Online.Com com = new Online.Com(pty.Pc))
        {
            Online.Connect(far, com);
            ComInterface.SetNetworkCrcComFlag(pty.Pc, true);

            // Pipe 04 + 0x40, from id 1: mutes reply with channel 0 muted, then sequence 7, sum.
            byte[] f = { 0x44, 0x01, 0x00, 0x02, 0x0A, 0x00, 0x42, 0x00, 0x01, 0, 0, 0, 0, 0, 0, 0, 0x07, 0x00, 0, 0 };
            ushort sum = 0;
            for (int i = 0; i < f.Length - 2; i++) sum += f[i];
            f[f.Length - 2] = (byte)(sum + 1);
            f[f.Length - 1] = (byte)((sum + 1) >> 8);
            far.Send(f);
            Assert.Equal(-1, far.NextPipe(1500));        // no acknowledgement
            Assert.Null(com.Reply<AppDeviceAudioInputMutesMsg>(1, 1));

            f[f.Length - 2] = (byte)sum;
            f[f.Length - 1] = (byte)(sum >> 8);
            far.Send(f);
            byte[] ack;
            Assert.True(far.Frames.TryTake(out ack, 2000));
            Assert.Equal(0x81, ack[1]);                  // acknowledgement of sequence 7
            Assert.Equal(0x07, ack[2]);
            Assert.True(com.Reply<AppDeviceAudioInputMutesMsg>(1, 2).MuteFlags.Get(0));
        }
    }
}

/// <summary>
/// The program's network interface (007 NetworkManagerInterface over 003 and 005) taken online
/// through a pty to the stand-in, once for all job tests. The pty's program end is linked as a
/// /dev/ttyUSB name when /dev is writable, so the port list shows it as it shows a real port.
/// </summary>
public sealed class OnlineNetwork : IDisposable
{
    readonly Online.PtyPair _pty;
    readonly Online.StandIn _sim;
    Dispatcher _d;
    public NetworkManagerInterface Nmi;
    public readonly string Port;

    public OnlineNetwork()
    {
        string dev = "/dev/ttyUSB" + new Random().Next(90, 99);
        bool devWritable = Directory.Exists("/dev") && Environment.UserName == "root"
                           && Directory.GetFiles("/dev", Path.GetFileName(dev)).Length == 0;
        _pty = new Online.PtyPair(devWritable ? dev : null);
        Port = _pty.Pc;
        _sim = new Online.StandIn(_pty.Far);
        ManualResetEvent ready = new ManualResetEvent(false);
        Thread t = new Thread(() =>
        {
            _d = Dispatcher.CurrentDispatcher;
            Nmi = new NetworkManagerInterface();
            ready.Set();
            Dispatcher.Run();
        });
        t.IsBackground = true;
        t.Start();
        ready.WaitOne();
        // As ConnectingToNetworkDialog does it: mode and port first, then open.
        Do(() =>
        {
            Nmi.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE;
            Nmi.ComPortName = Port;
            Nmi.ComPortOpenFlag = true;
        });
    }

    public T On<T>(Func<T> f) { return (T)_d.Invoke(f); }
    public void Do(Action a) { _d.Invoke(a); }

    /// <summary>Polls the condition on the interface's thread until it holds or time runs out.</summary>
    public bool Until(Func<bool> cond, int seconds)
    {
        DateTime end = DateTime.Now.AddSeconds(seconds);
        while (!On(cond))
        {
            if (DateTime.Now > end) return false;
            Thread.Sleep(200);
        }
        return true;
    }

    public NMIDevice Dev(int id)
    {
        return Nmi.DeviceList.Cast<NMIDevice>().FirstOrDefault(d => d.NetworkId == id);
    }

    /// <summary>Synced: the stand-in's four devices listed, functional, network info ready.</summary>
    public void Ready()
    {
        Assert.True(Until(() => Nmi.NetworkPresent == NetworkPresentId.NETWORK_INFO_READY
                                && Nmi.DeviceList.Count == 4
                                && Nmi.DeviceList.Cast<NMIDevice>().All(d => d.DeviceFunctionalFlag), 40));
    }

    public void Dispose()
    {
        Do(() =>
        {
            Nmi.ComPortOpenFlag = false;
            Nmi.ExecMode = ApiExecMode.API_EXEC_MODE_NONE;
        });
        _d.InvokeShutdown();
        _sim.Dispose();
        _pty.Dispose();
    }
}

/// <summary>One test a job: a user change goes out and the stand-in's status reply makes it current.</summary>
[Collection("Online")]
public class OnlineTests : IClassFixture<OnlineNetwork>
{
    readonly OnlineNetwork net;

    public OnlineTests(OnlineNetwork network)
    {
        net = network;
        net.Ready();
    }

    NMIAudioInputChan In(int dev, int ch) { return (NMIAudioInputChan)net.Dev(dev).AudioInChans[ch]; }
    NMIAudioOutputChan Out(int dev, int ch) { return (NMIAudioOutputChan)net.Dev(dev).AudioOutChans[ch]; }

    [Fact]
    public void Job39_GoOnline_SyncsWithTheStandInsDevices()
    {
        if (net.Port.StartsWith("/dev/"))
            Assert.Contains(net.Port, net.On(() => net.Nmi.PotentialDeviceConnectionPorts));
        Assert.Equal(new[] { DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0,
                             DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0, DeviceTypeId.DEVICE_TYPE_ALLFRAME_0 },
                     net.On(() => Enumerable.Range(0, 4).Select(i => net.Dev(i).TypeId).ToArray()));
        Assert.Equal(100, net.On(() => net.Nmi.NetworkSyncProgress));
        Assert.Equal(0, net.On(() => net.Nmi.ControlMasterDev.NetworkId));
        Assert.Equal("5.10", net.On(() => net.Dev(3).AppFirmwareRev));
    }

    [Fact]
    public void Job18_InputChannel_MuteNameSlotActiveConfirmed()
    {
        net.Do(() => In(1, 5).MuteFlag = true);
        Assert.True(net.Until(() => In(1, 5).MuteFlag, 10));
        Assert.False(net.On(() => In(1, 4).MuteFlag));

        net.Do(() => In(1, 2).Label = "Kick");
        Assert.True(net.Until(() => In(1, 2).Label == "Kick", 10));

        net.Do(() => In(1, 3).AnetSlot = 60);
        Assert.True(net.Until(() => In(1, 3).AnetSlot == 60, 10));
        net.Do(() => In(1, 3).ActiveFlag = true);
        Assert.True(net.Until(() => In(1, 3).ActiveFlag, 10));
    }

    [Fact]
    public void Job20_OutputChannel_SlotAndActiveConfirmed()
    {
        net.Do(() => Out(2, 1).AnetSlot = 61);
        Assert.True(net.Until(() => Out(2, 1).AnetSlot == 61, 10));
        net.Do(() => Out(2, 1).ActiveFlag = true);
        Assert.True(net.Until(() => Out(2, 1).ActiveFlag, 10));
    }

    [Fact]
    public void Job12_Job13_Identify_And_PanelLock_OnAndOff()
    {
        net.Do(() => net.Dev(1).BeaconModeFlag = true);
        Assert.True(net.Until(() => net.Dev(1).BeaconModeFlag, 10));
        net.Do(() => net.Dev(1).BeaconModeFlag = false);
        Assert.True(net.Until(() => !net.Dev(1).BeaconModeFlag, 10));

        net.Do(() => net.Dev(2).EditLockFlag = true);
        Assert.True(net.Until(() => net.Dev(2).EditLockFlag, 10));
        net.Do(() => net.Dev(2).EditLockFlag = false);
        Assert.True(net.Until(() => !net.Dev(2).EditLockFlag, 10));
    }

    [Fact]
    public void Job22_SampleRate_SetOnTheClockMaster()
    {
        net.Do(() => net.Nmi.SampleRate = SampleRateId.SAMPLE_RATE_096_0);
        Assert.True(net.Until(() => net.Nmi.SampleRate == SampleRateId.SAMPLE_RATE_096_0, 10));
        net.Do(() => net.Nmi.SampleRate = SampleRateId.SAMPLE_RATE_048_0);
        Assert.True(net.Until(() => net.Nmi.SampleRate == SampleRateId.SAMPLE_RATE_048_0, 10));
    }

    [Fact]
    public void Job28_FrameStandby_OnAndOff()
    {
        net.Do(() => net.Dev(3).StandbySoftFlag = true);
        Assert.True(net.Until(() => net.Dev(3).StandbySoftFlag, 10));
        net.Do(() => net.Dev(3).StandbySoftFlag = false);
        Assert.True(net.Until(() => !net.Dev(3).StandbySoftFlag, 10));
    }

    [Fact]
    public void Job29_RestoreDefaults_ClearsTheDevicesSettings()
    {
        net.Do(() => { In(0, 7).MuteFlag = true; net.Dev(0).AudioInBaseSlot = 254; });
        Assert.True(net.Until(() => In(0, 7).MuteFlag && net.Dev(0).AudioInBaseSlot == 254, 10));
        Assert.Equal(16, net.On(() => net.Dev(0).AudioOutBaseSlot));
        net.Do(() => net.Dev(0).RestoreFactoryDefaults());
        Assert.True(net.Until(() => !In(0, 7).MuteFlag && net.Dev(0).AudioInBaseSlot == 0, 10));
    }

    [Fact]
    public void Job41_MuteAll_ConfirmedAndReleased()
    {
        net.Do(() => net.Nmi.MuteAllFlag = true);
        Assert.True(net.Until(() => net.Nmi.MuteAllFlag, 10));
        net.Do(() => net.Nmi.MuteAllFlag = false);
        Assert.True(net.Until(() => !net.Nmi.MuteAllFlag, 10));
    }

    /// <summary>
    /// As the Scene Manager saves and recalls: the scene read from the network and written to a
    /// file, a setting changed, the file loaded, validated and sent; the setting comes back.
    /// </summary>
    [Fact]
    public void Job33_SceneSavedOnline_RecalledOnline()
    {
        string file = Path.GetTempFileName();
        try
        {
            Scene_XML_Class scene = new Scene_XML_Class();
            string saved = net.On(() => In(1, 6).Label);
            net.Do(() => In(1, 6).ActiveFlag = true);
            Assert.True(net.Until(() => In(1, 6).ActiveFlag, 10));
            net.Do(() =>
            {
                FileIOUtil.File_IO_DLL_Init(net.Nmi);
                new UI_Device_Class().Init();       // each device's user data, as the program links it
                scene.TransferSceneFromNIM<Scene_XML_Class>(false);
                scene.SaveToXML(file);
                In(1, 6).Label = "Changed";
                In(1, 6).ActiveFlag = false;
            });
            Assert.True(net.Until(() => In(1, 6).Label == "Changed" && !In(1, 6).ActiveFlag, 10));

            DeviceTransferStatusType? result = null;
            net.Do(() =>
            {
                scene = scene.LoadFromXml<Scene_XML_Class>(file);
                Assert.Equal(ValidationStsType.VALIDATION_SUCCESS, scene.ValidateScene(false));
                scene.TransferSceneToNIMEvent += (sts, err) => result = sts;
                scene.TransferSceneToNIM(false);
            });
            // The transfer steps on a Windows Forms timer of the interface's thread.
            Assert.True(net.Until(() => { Application.DoEvents(); return result.HasValue; }, 60));
            Assert.Equal(DeviceTransferStatusType.TRANSFER_SUCCESS, result);
            Assert.True(net.Until(() => In(1, 6).Label == saved && In(1, 6).ActiveFlag, 10));
        }
        finally
        {
            File.Delete(file);
        }
    }

    [Fact]
    public void Job46_ComTest_EchoesCountedWithoutErrors()
    {
        net.Do(() => net.Nmi.ComTestActive = true);
        Assert.True(net.Until(() => net.Nmi.ComTestPacketsReceived >= 5, 15));
        net.Do(() => net.Nmi.ComTestActive = false);
        Assert.True(net.On(() => net.Nmi.ComTestPacketsSent >= net.Nmi.ComTestPacketsReceived));
        Assert.Equal(0, net.On(() => net.Nmi.ComTestFarEndRxError + net.Nmi.ComTestNearEndRxError));
        net.Ready();
    }

    /// <summary>
    /// Writes a version-0 update file for the type: 8-byte header and three frames
    /// [length BE][bytes], all in ASCII hex; the header's checksum is the 16-bit sum of the
    /// body's characters.
    /// </summary>
    static string UpdFile(string dir, DeviceTypeId type)
    {
        string body = "";
        for (int f = 0; f < 3; f++)
        {
            body += "0020";
            for (int i = 0; i < 32; i++) body += ((byte)(f * 32 + i + 1)).ToString("X2");
        }
        ushort sum = 0;
        foreach (char c in body) sum += c;
        string file = Path.Combine(dir, type + ".UPD");
        File.WriteAllText(file, "00" + ((byte)type).ToString("X2") + "0214BEEF" + sum.ToString("X4") + body);
        return file;
    }

    /// <summary>Updates one device and waits until the update is done and the network is back.</summary>
    void Update(int id)
    {
        string dir = Path.Combine(Path.GetTempPath(), "upd-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        try
        {
            string file = UpdFile(dir, net.On(() => net.Dev(id).TypeId));
            net.Do(() =>
            {
                net.Dev(id).UpdateFirmwarePath = file;
                net.Dev(id).UpdateFirmwareFlag = true;
                net.Nmi.CodeUpdateUpdateAllDevicesFlag = false;
                net.Nmi.CodeUpdateDoUpdatesFlag = true;
            });
            Assert.True(net.Until(() => net.Nmi.CodeUpdateDevicesUpdated.Count + net.Nmi.CodeUpdateDevicesUpdateFailed.Count > 0, 90));
            Assert.Equal(0, net.On(() => net.Nmi.CodeUpdateDevicesUpdateFailed.Count));
            Assert.Equal(1, net.On(() => net.Nmi.CodeUpdateDevicesUpdated.Count));
            net.Do(() => net.Nmi.CodeUpdateDoUpdatesFlag = false);
            net.Ready();
        }
        finally
        {
            Directory.Delete(dir, true);
        }
    }

    [Fact]
    public void Job42_FirmwareUpdate_RemoteDevice_ThroughItsBootloaderPipe()
    {
        Update(2);
    }

    [Fact]
    public void Job42_FirmwareUpdate_ConnectedDevice_OverTheRawBootloaderLink()
    {
        Update(0);
    }
}
