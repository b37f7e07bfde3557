/*
 * Exercises the data model behind `Pro64AnetNimApi` in offline (local) and live execution modes.
 * In local mode the demo processor handles changes: a value set through `Value` becomes current at
 * once, or it is refused with a PENDING_CHANGE_ERROR event carrying an error id. Other tests stand
 * in for device status replies by calling `SetCurrentValue` directly. They then check how linked
 * records follow, such as channel presence and serial slot ownership. One test feeds a
 * deserialized capabilities reply into `RxCtrlBusMsg`, the way received traffic arrives, and
 * checks the addressed device's stored count.
 */
using System;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;
using Pro64AnetNim;
using Xunit;

public class Pro64AnetNimTests
{
    // An offline data model with two 16-channel input devices at 48 kHz, as a project load makes.
    private static Pro64AnetNimApi offlineApi(out DeviceData dev1, out DeviceData dev2)
    {
        Pro64AnetNimApi api = new Pro64AnetNimApi();
        // The mode is set before the devices are added, so the demo processor is running when the
        // tests change channel data.
        api.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE;
        api.DS.Network.SampleRate.SetCurrentValue(SampleRateId.SAMPLE_RATE_048_0);
        dev1 = api.DS.DeviceList.AddDevice(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i", Guid.NewGuid(), DateTime.UtcNow);
        dev2 = api.DS.DeviceList.AddDevice(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i", Guid.NewGuid(), DateTime.UtcNow);
        return api;
    }

    private static AudioInputChanData chan(DeviceData dev, int i)
    {
        // Channels is read through a cast, which assumes the device's input channels are
        // AudioInputChanData.
        return (AudioInputChanData)dev.AudioInput.Channels[i];
    }

    [Fact]
    public void ExecMode_Local_StartsDemoProcessor()
    {
        Pro64AnetNimApi api = new Pro64AnetNimApi();
        Assert.Equal(NetworkPresentId.NO_DEVICE_PRESENT, api.DS.Local.NetworkPresent.GetCurrentValue());

        api.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE;

        // The demo processor presents a synced network: there is no link to wait for offline.
        Assert.Equal(NetworkPresentId.NETWORK_INFO_READY, api.DS.Local.NetworkPresent.GetCurrentValue());
        Assert.Equal(100, api.DS.Local.NetworkSyncProgress.GetCurrentValue());
    }

    [Fact]
    public void ExecMode_LiveThenLocal_PortManagerNoLongerActs()
    {
        Pro64AnetNimApi api = new Pro64AnetNimApi();
        api.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE;
        api.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE;

        // Offline the network port manager is stopped, so nothing takes up a com test request.
        api.DS.Local.ComTestActive.Value = true;

        // The request is not reported back as true, because no stopped component picks it up.
        Assert.False(api.DS.Local.ComTestActive.Value);
    }

    [Fact]
    public void DemoMode_PendingChange_BecomesCurrent()
    {
        DeviceData dev1, dev2;
        offlineApi(out dev1, out dev2);

        chan(dev1, 3).AnetSlot.Value = (byte)20;
        chan(dev1, 3).ActiveFlag.Value = true;

        Assert.Equal((byte)20, chan(dev1, 3).AnetSlot.Value);
        Assert.True(chan(dev1, 3).ActiveFlag.Value);
        // There is no pending state left: the demo processor accepted the change in the same call.
        Assert.False(chan(dev1, 3).ActiveFlag.IsChangePending);
    }

    [Fact]
    public void DemoMode_SlotInUse_ActivationRefusedWithChangeDenied()
    {
        DeviceData dev1, dev2;
        Pro64AnetNimApi api = offlineApi(out dev1, out dev2);
        // The slot conflict check is made with the automatic mode flag set.
        api.DS.Network.AutoModeFlag.SetCurrentValue(true);
        chan(dev1, 0).AnetSlot.Value = (byte)5;
        chan(dev1, 0).ActiveFlag.Value = true;
        // Assigning the slot is accepted while dev2's channel is inactive. Only the activation
        // below conflicts with dev1.
        chan(dev2, 0).AnetSlot.Value = (byte)5;

        ApiErrorId? error = null;
        chan(dev2, 0).ActiveFlag.DataItemChangedEvent.AddEventHandler(new CustomEventHandlerProxy((s, a) =>
        {
            IDataItemChangeEventArgs e = (IDataItemChangeEventArgs)a;
            // Only the error notification is recorded; other change notifications pass through the
            // same event.
            if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
                error = e.ErrorId;
        }));
        chan(dev2, 0).ActiveFlag.Value = true;

        Assert.Equal(ApiErrorId.API_ERROR_CHANGE_DENIED, error);
        Assert.False(chan(dev2, 0).ActiveFlag.Value);
        // The refused request leaves the channel that already held slot 5 untouched.
        Assert.True(chan(dev1, 0).ActiveFlag.Value);
    }

    [Fact]
    public void DemoMode_SlotBeyondRateSlotCount_RefusedAsInvalidSlot()
    {
        DeviceData dev1, dev2;
        Pro64AnetNimApi api = offlineApi(out dev1, out dev2);
        api.DS.Network.SampleRate.SetCurrentValue(SampleRateId.SAMPLE_RATE_096_0);   // 32 slots
        // Slot 40 is accepted while the channel is inactive. At 96 kHz only 32 slots exist, so the
        // activation is what gets refused.
        chan(dev1, 1).AnetSlot.Value = (byte)40;

        ApiErrorId? error = null;
        chan(dev1, 1).ActiveFlag.DataItemChangedEvent.AddEventHandler(new CustomEventHandlerProxy((s, a) =>
        {
            IDataItemChangeEventArgs e = (IDataItemChangeEventArgs)a;
            if (e.ChangeType == DataItemChangeTypeId.PENDING_CHANGE_ERROR)
                error = e.ErrorId;
        }));
        chan(dev1, 1).ActiveFlag.Value = true;

        Assert.Equal(ApiErrorId.API_ERROR_INVALID_SLOT, error);
        Assert.False(chan(dev1, 1).ActiveFlag.Value);
    }

    [Fact]
    public void ChannelCount_DropAndRise_ChannelsPresentAgain()
    {
        DeviceData dev1, dev2;
        Pro64AnetNimApi api = offlineApi(out dev1, out dev2);
        // The digital in/out device starts with 16 input and 16 output channels, per the replies
        // modelled below.
        DeviceData dio = api.DS.DeviceList.AddDevice(DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0, "6416dio", Guid.NewGuid(), DateTime.UtcNow);

        // As a device's status reply sets its channel counts: 16, then 8, then 16 again.
        dio.AudioInput.ChannelCt.SetCurrentValue(8);
        dio.AudioOutput.ChannelCt.SetCurrentValue(8);
        dio.AudioInput.ChannelCt.SetCurrentValue(16);
        dio.AudioOutput.ChannelCt.SetCurrentValue(16);

        // Channel 12 lies above 8, so it is marked absent after the drop and must become present
        // again after the rise.
        Assert.Equal(true, chan(dio, 12).PresentFlag.GetCurrentValue());
        Assert.Equal(true, ((AudioOutputChanData)dio.AudioOutput.Channels[12]).PresentFlag.GetCurrentValue());
    }

    [Fact]
    public void CapabilitiesReply_MicInputCountDiffers_StoredCountFollows()
    {
        Pro64AnetNimApi api = new Pro64AnetNimApi();
        api.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE;
        DeviceData mic = api.DS.DeviceList.AddDevice(DeviceTypeId.DEVICE_TYPE_MIC_IN_0, "6416m", Guid.NewGuid(), DateTime.UtcNow);
        // The capabilities reply is matched to this device by network id 7.
        mic.Standard.NetworkId.SetCurrentValue((ushort)7);

        // As received from device 7: 16 inputs, no outputs, 8 of them mic inputs, two ports.
        byte[] raw = { 0x02, 0x13, 0x00, 0x34, 0x00, 16, 0, 8, 2, 0, 0, 1, 0, 0, 0, 0, 0, 0, 0, 0x3F, 0x07, 0x00 };
        AppDeviceCapabilitiesMsg msg = new AppDeviceCapabilitiesMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP);
        msg.DeSerialize(raw, raw.Length, 0);
        // The raw message carries no sender, so the source id is set after deserializing.
        msg.SrcDestId = 7;
        // Setting the received-message item hands the reply to the live-mode handlers, as arriving
        // network traffic would.
        api.DS.Local.RxCtrlBusMsg.SetCurrentValue(msg);

        Assert.Equal((byte)8, mic.Standard.MicInputChannelCt.GetCurrentValue());
    }

    [Fact]
    public void ValidateData_FrameAsInitialised_Passes()
    {
        Pro64AnetNimApi api = new Pro64AnetNimApi();
        api.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE;
        api.DS.DeviceList.AddDevice(DeviceTypeId.DEVICE_TYPE_ALLFRAME_0, "AllFrame", Guid.NewGuid(), DateTime.UtcNow);

        // A frame device with only its initial data must pass validation.
        Assert.True(api.DS.ValidateData());
    }

    [Fact]
    public void VdcPort_TransmitSlotMovedWhileTransmitting_SlotRecordsFollow()
    {
        DeviceData dev1, dev2;
        Pro64AnetNimApi api = offlineApi(out dev1, out dev2);
        VDCPortData port = (VDCPortData)dev1.Vdc.PortList[0];

        // As a device's status reply reports the port: transmitting on slot 3, then on slot 5.
        port.TxSlot.SetCurrentValue((byte)3);
        port.TxActiveFlag.SetCurrentValue(true);
        // Moving the slot while transmitting must release slot 3 and claim slot 5 in the network's
        // slot list.
        port.TxSlot.SetCurrentValue((byte)5);

        Assert.Null(((SerialSlotInfo)api.DS.Network.SerialSlotList[3]).TxPort.GetCurrentValue());
        Assert.Same(port, ((SerialSlotInfo)api.DS.Network.SerialSlotList[5]).TxPort.GetCurrentValue());
    }
}
