/*
 * Encodes and decodes the output gain control message for a run of consecutive channels. A channel
 * count byte and a start channel byte come right after the header. On writes and status replies,
 * one level byte and one attenuation byte per channel follow them. The constructor fixes the
 * payload shape and Length from the command, and on a write the caller fills the
 * OutputGainSettings array before Serialize. DeSerialize accepts only a status reply and rebuilds
 * count, start channel, array and Length from the received bytes. Both directions check the
 * channel range against MAX_CHANNELS before touching per-channel data.
 */
using System;
using Pro64ANetUtil;
using System.Diagnostics;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class AppDeviceOutputGainSettingsMsg : AppCtrlBusMsg
    {
        public const UInt16 NUM_CHANS_LENGTH = 1;
        /// <summary>
        /// The layout after the header is the count at NUM_CHANS_OFFSET, the start channel one byte
        /// later, then the per-channel pairs from AUDIO_SETTINGS_OFFSET.
        /// </summary>
        public const UInt16 NUM_CHANS_OFFSET = APP_PARAM_DATA_OFFSET;

        public const UInt16 START_CHAN_LENGTH = 1;
        public const UInt16 START_CHAN_OFFSET = NUM_CHANS_OFFSET + NUM_CHANS_LENGTH;

        public const UInt16 LEVEL_VAL_LENGTH = 1;
        /// <summary>
        /// LEVEL_VAL_OFFSET and ATTEN_VAL_OFFSET are positions within one channel's two-byte pair,
        /// not within the message; the pair for channel index i starts at AUDIO_SETTINGS_OFFSET + 2
        /// * i.
        /// </summary>
        public const UInt16 LEVEL_VAL_OFFSET = 0;

        public const UInt16 ATTEN_VAL_LENGTH = 1;
        public const UInt16 ATTEN_VAL_OFFSET = LEVEL_VAL_OFFSET + LEVEL_VAL_LENGTH;

        public const UInt16 PRE_AUDIO_SETTINGS_LENGTH = LEVEL_VAL_LENGTH + ATTEN_VAL_LENGTH;

        public const UInt16 AUDIO_SETTINGS_LENGTH = PRE_AUDIO_SETTINGS_LENGTH;
        public const UInt16 AUDIO_SETTINGS_OFFSET = START_CHAN_OFFSET + START_CHAN_LENGTH;

        public const byte MAX_CHANNELS = 64;

        /// <summary>
        /// GainLevelValid and AttenValid return false only for this byte value; every other byte
        /// counts as valid.
        /// </summary>
        public const byte NO_CHANGE = 0xff;

        private byte numChans;
        private byte startChan;
        private OutputGainStruct[] outputGainSettings; 
        
        
        #region Constructors

        public AppDeviceOutputGainSettingsMsg(
            CtrlBusMsgCmdId cmdId, byte chans, byte firstChan)
            : base(cmdId, AppCtrlBusMsgParamId.PARAM_ID_APP_DEVICE_OUTPUT_GAIN_SETTINGS_CFG)
        {
            if (cmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
            {
                this.numChans = chans;
                this.startChan = firstChan;
                this.outputGainSettings = new OutputGainStruct[numChans];
                // Length counts the two leading bytes plus count, start channel and two bytes per
                // channel: for 4 channels, 2 + 1 + 1 + 4 * 2 = 12. The cast to UInt16 cannot
                // overflow because numChans is a byte.
                this.Length = (UInt16)(2 + NUM_CHANS_LENGTH + START_CHAN_LENGTH + numChans * AUDIO_SETTINGS_LENGTH);
            }
            else if (cmdId ==CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
            {
                this.numChans = chans;
                this.startChan = firstChan;
                // A status request carries only count and start channel, so Length is 4 and no
                // settings array is allocated.
                this.Length = (UInt16)(2 + NUM_CHANS_LENGTH + START_CHAN_LENGTH);
            }
            else
            {
                // Any other command gets a zero count, which NumChanAndStartChanValid rejects, so
                // Serialize on such a message writes nothing.
                this.numChans = 0;
                this.startChan = 0;
                this.Length = (UInt16)(2 + NUM_CHANS_LENGTH + START_CHAN_LENGTH);
            }
        }

        #endregion

        public bool GainLevelValid(byte value)
        {
            return (value != NO_CHANGE);
        }


        public bool AttenValid(byte value)
        {
            return (value != NO_CHANGE);
        }

        public bool NumChanAndStartChanValid(byte valueNumChans, byte valueStartChan)
        {
            // The byte sum is computed as int, so it cannot wrap: start 60 with 4 channels gives
            // 64 and passes, start 60 with 5 gives 65 and fails, and a count of 0 always fails.
            return ((valueNumChans >= 1) && (valueStartChan + valueNumChans <= MAX_CHANNELS));
        }

        public override void Process(AppCtrlBusMsgProcessor processor)
        {
            processor.ProcessAppDeviceOutputGainSettingsMsg(this);
        }

        public override void Serialize(byte[] buffer, int offset)
        {
            // When the range check fails, nothing is written at all, not even the base header, and
            // no error is raised.
            if (NumChanAndStartChanValid(numChans, startChan) == true)
            {
                base.Serialize(buffer, offset);

                buffer[NUM_CHANS_OFFSET + offset] = numChans;

                buffer[START_CHAN_OFFSET + offset] = startChan;

                if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_WRITE)
                {
                    // This loop reads the array the caller filled; channel i goes to the two bytes
                    // at AUDIO_SETTINGS_OFFSET + offset + 2 * i, level first, then attenuation.
                    for (byte i = 0; i < numChans; i++)
                    {
                        buffer[AUDIO_SETTINGS_OFFSET + offset + i * PRE_AUDIO_SETTINGS_LENGTH] = this.outputGainSettings[i].levelVal;
                        buffer[AUDIO_SETTINGS_OFFSET + offset + i * PRE_AUDIO_SETTINGS_LENGTH + 1] = this.outputGainSettings[i].attenVal;
                    }
                }
                else if (CmdId != CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REQ)
                {
                    // This throw is reached only after the header, count and start channel are
                    // already in the buffer.
                    throw new Exception("App msg cmd is not valid");
                }
            }
        }

        public override void DeSerialize(byte[] data, int length, int offset)
        {
            base.DeSerialize(data, length, offset);

            // Only a status reply is decoded; any other command throws after the base fields are
            // read.
            if (CmdId == CtrlBusMsgCmdId.CMD_ID_APP_STATUS_REP)
            {
                this.numChans = ByteArrayUtil.Get1ByteInt(data, NUM_CHANS_OFFSET + offset);
                this.startChan = ByteArrayUtil.Get1ByteInt(data, START_CHAN_OFFSET + offset);

                // The array and Length are rebuilt from the received count before the range is
                // checked, so a rejected reply still leaves them changed.
                this.outputGainSettings = new OutputGainStruct[numChans];

                int receivedLength = this.Length;
                this.Length = (UInt16)(2 + NUM_CHANS_LENGTH + START_CHAN_LENGTH + numChans * AUDIO_SETTINGS_LENGTH);

                if (NumChanAndStartChanValid(numChans, startChan) == true)
                {
                    for (byte i = 0; i < numChans; i++)
                    {
                        if (receivedLength < 2 + NUM_CHANS_LENGTH + START_CHAN_LENGTH + PRE_AUDIO_SETTINGS_LENGTH * (i + 1))
                            return;

                        this.outputGainSettings[i].levelVal = ByteArrayUtil.Get1ByteInt(data, offset + AUDIO_SETTINGS_OFFSET + i * PRE_AUDIO_SETTINGS_LENGTH);
                        this.outputGainSettings[i].attenVal = ByteArrayUtil.Get1ByteInt(data, offset + AUDIO_SETTINGS_OFFSET + i * PRE_AUDIO_SETTINGS_LENGTH + 1);

                    }

                }
                else
                {
                    throw new Exception("App msg cmd is not valid: numChans too large");
                }
            }
            else
            {
                throw new Exception("App msg cmd is not valid");
            }
        }

        #region Accessors

        public byte NumChans
        {
            get { return numChans; }
        }

        public byte StartChan
        {
            get { return startChan; }
        }

        public OutputGainStruct[] OutputGainSettings
        {
            get { return outputGainSettings; }
        }
        #endregion

    }
}
