/*
 * Tests the network manager interface in local mode, with no hardware: a created device is listed,
 * a label set reads back and raises PropertyChanged, and a refused change raises PropertyErrored.
 * The constructor starts a background thread that builds the interface, sets local mode and runs
 * its Dispatcher. Every read and write then goes through Invoke onto that thread, and Dispose
 * shuts the Dispatcher down.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Windows.Threading;
using Pro64AnetNim.DataInterface.NetworkManager;
using Pro64ANetUtil;
using Xunit;

// The interface is created and used on one thread that runs its Dispatcher, as the program's main
// thread does; property events are posted to that Dispatcher.
public class NetworkManagerInterfaceTests : IDisposable
{
    private readonly Thread _thread;
    private Dispatcher _dispatcher;
    private NetworkManagerInterface _nmi;

    public NetworkManagerInterfaceTests()
    {
        ManualResetEvent ready = new ManualResetEvent(false);
        _thread = new Thread(() =>
        {
            _dispatcher = Dispatcher.CurrentDispatcher;
            _nmi = new NetworkManagerInterface();
            _nmi.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE;
            // Set only once the interface exists and local mode is set, so tests never see a
            // half-built interface.
            ready.Set();
            // Blocks, draining posted work, until Dispose calls InvokeShutdown.
            Dispatcher.Run();
        });
        _thread.IsBackground = true;
        _thread.Start();
        // A thread that never signals fails the test after 10 s instead of hanging it.
        Assert.True(ready.WaitOne(10000));
    }

    public void Dispose()
    {
        _dispatcher.InvokeShutdown();
        // The bounded join keeps a stuck Run from hanging teardown.
        _thread.Join(5000);
    }

    private T OnNmiThread<T>(Func<T> f)
    {
        // Blocks until f has run on the interface's thread; an exception from f is rethrown here.
        return (T)_dispatcher.Invoke(f);
    }

    private NMIDevice createDevice(Guid id)
    {
        return OnNmiThread(() => _nmi.CreateDeviceListItem(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i", id, DateTime.Now));
    }

    [Fact]
    public void OfflineCreatedDevice_IsListed()
    {
        Guid id = Guid.NewGuid();
        NMIDevice dev = createDevice(id);

        Assert.NotNull(dev);
        Assert.Equal(id, OnNmiThread(() => dev.UniqueId));
        Assert.True(OnNmiThread(() => _nmi.DeviceList.Any(d => d.UniqueId == id)));
        Assert.True(OnNmiThread(() => _nmi.FilteredDeviceList.Any(d => d.UniqueId == id)));
    }

    [Fact]
    public void UserLabelSet_ReadsBackAndRaisesPropertyChanged()
    {
        NMIDevice dev = createDevice(Guid.NewGuid());
        ManualResetEvent changed = new ManualResetEvent(false);
        // The event is raised on the interface's thread, so the ManualResetEvent carries it back
        // to the test thread.
        dev.PropertyChanged += (s, e) => { if (e.PropertyName == "UserLabel") changed.Set(); };

        OnNmiThread(() => dev.UserLabel = "  Stage Left  ");

        Assert.True(changed.WaitOne(5000));
        Assert.Equal("Stage Left", OnNmiThread(() => dev.UserLabel));
    }

    [Fact]
    public void RefusedChange_RaisesPropertyErroredWithErrorId()
    {
        NMIDevice dev = createDevice(Guid.NewGuid());
        NMIPropertyChangedEventArgs error = null;
        ManualResetEvent errored = new ManualResetEvent(false);
        dev.PropertyErrored += (s, e) => { error = e; errored.Set(); };

        // A GPIO source beyond the device's module slots is refused by the offline handler.
        OnNmiThread(() => dev.GpioSrcSlot = 100);

        Assert.True(errored.WaitOne(5000));
        Assert.Equal("GpioSrcSlot", error.PropertyName);
        Assert.Equal(ApiErrorId.API_ERROR_CHANGE_DENIED, error.ErrorId);
        // Checks that the refused value was not stored.
        Assert.NotEqual((byte)100, OnNmiThread(() => dev.GpioSrcSlot));
    }
}
