/*
 * Drives the library's internal packet, factory and COBS framing classes through reflection and
 * checks each byte layout against hand-built buffers. Messages built by their classes are
 * serialized, wrapped in a received-packet header and parsed back through the two factories that
 * `receive` chains. The COBS tests feed the encoder's output straight into the decoder through a
 * queue. This shows the encoder and decoder agree with each other and with the asserted frame
 * shape. The reply tests build raw packets whose length fields are counted by hand, so each
 * asserted field depends on those counts being exact.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Text;
using Pro64ANetCom.CtrlBusMsg;
using Pro64ANetUtil;
using Xunit;

public class Pro64ANetComTests
{
    // The packet, factory and framing classes are internal to the library.
    private static readonly Assembly com = typeof(CtrlBusMsgBase).Assembly;

    /// <summary>
    /// Looks up a public static method by its full type name and exact parameter types, then
    /// invokes it with no target. GetType is passed `true`, so a misspelled type name throws. When
    /// `Invoke` returns, by-ref arguments are written back into `args`.
    /// </summary>
    private static object call(string type, string method, Type[] types, params object[] args)
    {
        try
        {
            return com.GetType(type, true).GetMethod(method, types).Invoke(null, args);
        }
        catch (TargetInvocationException e)
        {
            // Rethrows the method's own exception rather than the reflection wrapper, so a test
            // fails or asserts on the real error type.
            throw e.InnerException;
        }
    }

    // Received bytes -> managed packet -> app control-bus message, as the network state does it.
    private static AppCtrlBusMsg receive(byte[] pkt)
    {
        // Passes the whole array length, so any bytes past the frame are offered to the parser
        // too.
        object managed = call("Pro64ANetCom.ManagedPkt.ManagedPktFactory", "CreateManagedPkt",
                              new[] { typeof(byte[]), typeof(int) }, pkt, pkt.Length);
        Assert.NotNull(managed);
        return (AppCtrlBusMsg)call("Pro64ANetCom.CtrlBusMsg.AppCtrlBusMsgFactory", "CreateAppCtrlBusMsg",
                                   new[] { managed.GetType() }, managed);
    }

    [Fact]
    public void CtrlBusMsg_BuiltByClass_ReadBackThroughFactory()
    {
        AppDeviceAudioInputMutesMsg sent = new AppDeviceAudioInputMutesMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP);
        sent.SrcDestId = 0x0012;
        sent.MuteFlags = new CustomBitArray(new byte[8]);
        sent.MuteFlags.Set(3, true);
        sent.MuteFlags.Set(63, true);

        byte[] raw = new byte[sent.SerialMsgLength];
        sent.Serialize(raw, 0);
        // 13 bytes: 1 command id, 2 length, 2 param id and 8 data bytes for the 64 flags.
        Assert.Equal(13, raw.Length);
        Assert.Equal(0x02, raw[0]);                       // command id
        Assert.Equal(new byte[] { 0x0A, 0x00 }, new[] { raw[1], raw[2] });   // param id + 8 data bytes
        Assert.Equal(new byte[] { 0x42, 0x00 }, new[] { raw[3], raw[4] });   // param id
        // Bit n lands in data byte n / 8 under mask 1 << (n % 8). Bit 3 therefore gives 0x08 in
        // byte 5.
        Assert.Equal(0x08, raw[5]);                       // data from byte 5
        // Bit 63 is data byte 7, mask 0x80, which sits at raw index 5 + 7 = 12.
        Assert.Equal(0x80, raw[12]);

        // Pipe 04, sender id 0x0012, then the message.
        byte[] pkt = new byte[3 + raw.Length];
        pkt[0] = 0x04;
        pkt[1] = 0x12;
        // pkt[2] stays zero as the high byte of the little-endian sender id 0x0012, and the
        // message starts at index 3.
        Array.Copy(raw, 0, pkt, 3, raw.Length);

        AppDeviceAudioInputMutesMsg got = Assert.IsType<AppDeviceAudioInputMutesMsg>(receive(pkt));
        Assert.Equal(0x0012, got.SrcDestId);
        Assert.True(got.MuteFlags.Get(3));
        Assert.True(got.MuteFlags.Get(63));
        Assert.False(got.MuteFlags.Get(2));
        Assert.Equal(sent, got);
    }

    [Fact]
    public void Cobs_FrameRoundTrip()
    {
        byte[] data = { 0x04, 0x12, 0x00, 0x03, 0x04, 0x00, 0x43, 0x00, 0x05, 0x01 };
        byte[] enc = new byte[300];
        // The last slot receives the encoded length through the by-ref parameter; args[5] is read
        // back after the call.
        object[] args = { data, data.Length, null, 0, enc, null };
        call("Pro64ANetCom.Driver.COBSConverter", "COBSEncode",
             new[] { typeof(byte[]), typeof(int), typeof(byte[]), typeof(int), typeof(byte[]), typeof(int).MakeByRefType() },
             args);
        // The encoded length comes back through the by-ref slot of args.
        int encLen = (int)args[5];

        // 00 <COBS> 00, and no zero inside the frame.
        Assert.Equal(data.Length + 3, encLen);
        Assert.Equal(0, enc[0]);
        Assert.Equal(0, enc[encLen - 1]);
        for (int i = 1; i < encLen - 1; i++)
            Assert.NotEqual(0, enc[i]);

        Queue<byte> rx = new Queue<byte>(new ArraySegment<byte>(enc, 0, encLen));
        byte[] dec = new byte[300];
        object[] dargs = { rx, dec, null };
        call("Pro64ANetCom.Driver.COBSConverter", "COBSDecode",
             new[] { typeof(Queue<byte>), typeof(byte[]), typeof(int).MakeByRefType() }, dargs);

        Assert.Equal(data.Length, (int)dargs[2]);
        Assert.Equal(data, new ArraySegment<byte>(dec, 0, data.Length));
        // The decoder takes the whole frame off the queue, both delimiters included, so a
        // following frame would start cleanly.
        Assert.Empty(rx);
    }

    [Fact]
    public void Cobs_RunOf254NonZeroBytes_RoundTripsThroughAReusedBuffer()
    {
        // 254 non-zero bytes fill exactly one maximal COBS block, the case where no zero follows
        // the code byte.
        byte[] data = new byte[254];
        for (int i = 0; i < data.Length; i++)
            data[i] = (byte)(i % 255 + 1);
        byte[] enc = new byte[300];
        for (int i = 0; i < enc.Length; i++)
            enc[i] = 0xAA;                                // left from an earlier frame
        object[] args = { data, data.Length, null, 0, enc, null };
        call("Pro64ANetCom.Driver.COBSConverter", "COBSEncode",
             new[] { typeof(byte[]), typeof(int), typeof(byte[]), typeof(int), typeof(byte[]), typeof(int).MakeByRefType() },
             args);
        int encLen = (int)args[5];
        Assert.Equal(0, enc[encLen - 1]);

        byte[] dec = new byte[300];
        object[] dargs = { new Queue<byte>(new ArraySegment<byte>(enc, 0, encLen)), dec, null };
        call("Pro64ANetCom.Driver.COBSConverter", "COBSDecode",
             new[] { typeof(Queue<byte>), typeof(byte[]), typeof(int).MakeByRefType() }, dargs);

        Assert.Equal(data.Length, (int)dargs[2]);
        Assert.Equal(data, new ArraySegment<byte>(dec, 0, data.Length));
    }

    [Fact]
    public void LabelReply_TextWithoutTerminator_StopsAtMessageEnd()
    {
        // The receive buffer is larger than the frame and holds stale bytes after it.
        byte[] pkt = new byte[40];
        for (int i = 0; i < pkt.Length; i++)
            pkt[i] = (byte)'X';
        // Pipe 04 and sender 0x0005, then command 0x02. The length 0x0013 = 19 covers param id
        // 0x0036, label byte 0x02 and 16 text bytes. The frame ends at index 3 + 3 + 19 = 25.
        byte[] head = { 0x04, 0x05, 0x00, 0x02, 0x13, 0x00, 0x36, 0x00, 0x02 };
        Array.Copy(head, pkt, head.Length);
        Encoding.ASCII.GetBytes("ABCDEFGHIJKLMNOP").CopyTo(pkt, head.Length);

        AppDeviceLabelsMsg got = Assert.IsType<AppDeviceLabelsMsg>(receive(pkt));
        Assert.Equal(DeviceLabelId.LABEL_ID_USER + 2, got.LabelId);
        // The text has no zero terminator and 15 stale 'X' bytes follow it, so the parser must cut
        // the label at the message length.
        Assert.Equal("ABCDEFGHIJKLMNOP", Encoding.ASCII.GetString(got.LabelText));
    }

    [Fact]
    public void SampleRateReply_DeviceId_MatchesRequest()
    {
        // Sender 0x0000. The length 0x0003 covers param id 0x0039 and one rate byte.
        byte[] pkt = { 0x04, 0x00, 0x00, 0x02, 0x03, 0x00, 0x39, 0x00, (byte)SampleRateId.SAMPLE_RATE_096_0 };

        AppDeviceSampleRateMsg got = Assert.IsType<AppDeviceSampleRateMsg>(receive(pkt));
        Assert.Equal(SampleRateId.SAMPLE_RATE_096_0, got.SampleRate);
        // The request's SrcDestId is never set, and it must still pair with the reply from sender
        // 0.
        Assert.True(new AppDeviceSampleRateMsg(CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ).IsMatchingResponse(got));
    }
}
