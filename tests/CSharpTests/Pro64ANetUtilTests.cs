/*
 * Checks update-file header parsing, event dispatch while handlers change, and the thread a
 * one-shot timer fires on. Update files are written as temporary ASCII files and deleted right
 * after `Path` is set. The assertions run afterwards, which shows `Path` reads and checks the file
 * during assignment. The timer test runs a dispatcher on a worker thread, then shuts it down and
 * joins the thread.
 */
using System;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows.Threading;
using Pro64ANetUtil;
using Xunit;

public class Pro64ANetUtilTests
{
    // Version 0 update file: 16 hex characters of header (format 0, device type 1, version 2.05,
    // CRC 1A03, checksum), then the image as hex text; the checksum is the 16-bit sum of the
    // characters after the header.
    private static string writeUpd(int checksumDelta, string format = "00", string body = "0102030405060708090A")
    {
        // For the default body the sum is ten '0's (480) plus '1' to '9' (477) plus 'A' (65), or
        // 1022. The checksum field is therefore 03FE.
        int sum = 0;
        foreach (char c in body)
            sum += c;
        // Masking keeps the sum to four hex digits. A delta of 1 makes the stored checksum wrong
        // by one, which is what the refusal test needs.
        string header = format + "0102051A03" + ((sum + checksumDelta) & 0xFFFF).ToString("X4");
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".UPD");
        File.WriteAllText(path, header + body, Encoding.ASCII);
        return path;
    }

    [Fact]
    public void UpdFile_GoodChecksum_HeaderAccepted()
    {
        string path = writeUpd(0);
        UpdFileInfo upd = new UpdFileInfo();
        upd.Path = path;
        File.Delete(path);

        Assert.True(upd.IsFileValid);
        Assert.Equal(path, upd.Path);
        Assert.Equal((DeviceTypeId)1, upd.SwDeviceType);
        Assert.Equal("2.05", upd.SwVersion);
        Assert.Equal("1A03", upd.SwCrc);
        Assert.True(upd.IsImagePresent(UpdFileInfo.IMAGE_ID_APP0));
    }

    [Fact]
    public void UpdFile_BadChecksum_Refused()
    {
        string path = writeUpd(1);
        UpdFileInfo upd = new UpdFileInfo();
        upd.Path = path;
        File.Delete(path);

        Assert.False(upd.IsFileValid);
        // A refused file clears the state: Path goes back to empty and the device type to
        // undefined.
        Assert.Equal("", upd.Path);
        Assert.Equal(DeviceTypeId.DEVICE_TYPE_UNDEFINED, upd.SwDeviceType);
        Assert.False(upd.IsImagePresent(UpdFileInfo.IMAGE_ID_APP0));
    }

    [Fact]
    public void UpdFile_NextFileWithoutChipImage_ChipImageNotPresent()
    {
        // Format 1: a CHP0 sub-header (name, a spare byte, size 2 big-endian, version 1.02, CRC
        // ABCD) and its two image bytes.
        string chipPath = writeUpd(0, "01", "43485030" + "00" + "00000002" + "0102" + "ABCD" + "0102");
        string appPath = writeUpd(0);
        UpdFileInfo upd = new UpdFileInfo();
        upd.Path = chipPath;
        Assert.True(upd.IsImagePresent(UpdFileInfo.IMAGE_ID_CHIP0));

        // Loading a format 0 file after the format 1 one must drop the chip image flag, not carry
        // it over.
        upd.Path = appPath;
        File.Delete(chipPath);
        File.Delete(appPath);

        Assert.True(upd.IsFileValid);
        Assert.True(upd.IsImagePresent(UpdFileInfo.IMAGE_ID_APP0));
        Assert.False(upd.IsImagePresent(UpdFileInfo.IMAGE_ID_CHIP0));
    }

    [Fact]
    public void CustomEvent_HandlerRemovingItself_NextHandlerStillCalled()
    {
        CustomEvent ev = new CustomEvent();
        int nextCalls = 0;
        CustomEventHandlerProxy first = null;
        // `first` is assigned before any raise, so the lambda removes the right handler when it
        // runs.
        first = new CustomEventHandlerProxy((s, a) => ev.RemoveEventHandler(first));
        ev.AddEventHandler(first);
        ev.AddEventHandler(new CustomEventHandlerProxy((s, a) => nextCalls++));

        // The first handler changes the list during this raise, yet the second one must still be
        // called once.
        ev.RaiseEventHandlers(this, null);
        ev.Shutdown();

        Assert.Equal(1, nextCalls);
    }

    [Fact]
    public void OneShotTimer_FiresOnCreatingDispatcherThread()
    {
        int firedOn = 0;
        object firedHandle = null;
        ManualResetEvent fired = new ManualResetEvent(false);
        Dispatcher dispatcher = null;
        OneShotTimer timer = null;
        // The timer is created and started on this thread, whose dispatcher must then run for the
        // callback to be delivered.
        Thread worker = new Thread(() =>
        {
            dispatcher = Dispatcher.CurrentDispatcher;
            timer = new OneShotTimer(20, (t, handle) =>
            {
                firedOn = Thread.CurrentThread.ManagedThreadId;
                firedHandle = handle;
                fired.Set();
            });
            timer.Start("tick");
            // Blocks here pumping messages until InvokeShutdown below ends it.
            Dispatcher.Run();
        });
        worker.Start();

        // The event's Set and Wait also make the values written on the worker visible here.
        Assert.True(fired.WaitOne(5000));
        Assert.Equal(worker.ManagedThreadId, firedOn);
        Assert.Equal("tick", firedHandle);

        timer.Dispose();
        // Ends Dispatcher.Run on the worker so Join can return.
        dispatcher.InvokeShutdown();
        Assert.True(worker.Join(5000));
    }
}
