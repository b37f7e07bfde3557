/*
 * Holds network-model helpers built around the shared RootDataStore. There is a static table of
 * module-type names, and per-port ASI data that infers a port's base slot from the slot numbers of
 * its output channels. Two managers keep the network's active audio input and output channel lists
 * in step with each channel's ActiveFlag and with device removal. SlotUtil converts between
 * base-slot register values and range ids, and finds which input channels or VDC ports claim an
 * audio or serial slot. The sample rate sets how many audio slots exist, and AudioSlotList and
 * each device's VDC port list hold who uses which slot.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Pro64ANetUtil;
using System.Collections.Specialized;

namespace Pro64AnetNim
{
    /// <summary>
    /// Encapsulates API module table data that applies to all frames regardless of configuration
    /// </summary>
    public class AllFrameModuleTypeTable
    {
        /// <summary>
        /// Static dictionaries shared by every instance. They are filled only by the constructor
        /// below, keyed by module type.
        /// </summary>
        private static Dictionary<ModuleTypeId, String> nameStrings = new Dictionary<ModuleTypeId, String>();
        private static Dictionary<ModuleTypeId, String> descStrings = new Dictionary<ModuleTypeId, String>();

        public static Dictionary<ModuleTypeId, String> NameStrings { get { return nameStrings; } }
        public static Dictionary<ModuleTypeId, String> DescStrings { get { return descStrings; } }

        /// <summary>
        /// Fills the static dictionaries with Dictionary.Add. That throws on a duplicate key, so
        /// the constructor may run only once, through the static self field.
        /// </summary>
        public AllFrameModuleTypeTable()
        {
            nameStrings.Add(ModuleTypeId.MODULE_MIC_INPUT, "C4m");
            nameStrings.Add(ModuleTypeId.MODULE_ANALOG_OUTPUT, "C4o");
            nameStrings.Add(ModuleTypeId.MODULE_ANALOG_INPUT, "C4i");
            nameStrings.Add(ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT, "C4dio");
            nameStrings.Add(ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE, "");
            nameStrings.Add(ModuleTypeId.MODULE_MAX_MODULE_TYPE, "");
            nameStrings.Add(ModuleTypeId.MODULE_UNRESPONSIVE, "unresponsive");
            nameStrings.Add(ModuleTypeId.MODULE_UNRECOGNIZED, "unknown");
            nameStrings.Add(ModuleTypeId.MODULE_EMPTY_SLOT, "empty");

            descStrings.Add(ModuleTypeId.MODULE_MIC_INPUT, "4-channel Remote Mic Pre");
            descStrings.Add(ModuleTypeId.MODULE_ANALOG_OUTPUT, "4-channel Analog Out");
            descStrings.Add(ModuleTypeId.MODULE_ANALOG_INPUT, "4-channel Line In");
            descStrings.Add(ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT, "4-channel Digital I/O");
            descStrings.Add(ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE, "");
            descStrings.Add(ModuleTypeId.MODULE_MAX_MODULE_TYPE, "");
            descStrings.Add(ModuleTypeId.MODULE_UNRESPONSIVE, "");
            descStrings.Add(ModuleTypeId.MODULE_UNRECOGNIZED, "");
            descStrings.Add(ModuleTypeId.MODULE_EMPTY_SLOT, "");
        }

        /// <summary>
        /// Static initializers run in textual order, so this field must stay after the two
        /// dictionary fields, or the constructor would run while they are still null.
        /// </summary>
        public static AllFrameModuleTypeTable self = new AllFrameModuleTypeTable();
    }

    /// <summary>
    /// Holds information about physical ASI audio connections on a device
    /// </summary>
    public class AsiPortData : DataStore
    {
        private int _id;
        private DataItem<String> _label;
        private DataItem<AsiPortBaseSlot> _baseSlot;

        /// <summary>
        /// Read-only properties
        /// </summary>
        public int Id { get { return _id; } }
        public DataItem<String> Label { get { return _label; } }
        public DataItem<AsiPortBaseSlot> BaseSlot { get { return _baseSlot; } }

        /// <summary>
        /// Constructor
        /// </summary>
        public AsiPortData(int portId) : base("AsiPorts", portId)
        { _id = portId; }

        /// <summary>
        /// Initialize child nodes
        /// </summary>
        /// <param name="parent"></param>
        public override void Init(IDataStore parent)
        {
            _label = new DataItem<string>("Label", this, "");
            // The base slot starts as the wildcard value until a real setting is applied.
            _baseSlot = new DataItem<AsiPortBaseSlot>("BaseSlot", this, AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID);
            base.Init(parent);
        }

        /// <summary>
        /// Used by device duplicate resource detection
        /// </summary>
        /// <returns></returns>
        public AsiPortBaseSlot GetObservedBaseSlot()
        {
            // defaul result
            AsiPortBaseSlot result = AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID;

            // Pending values are read, not current ones, so the check sees a configuration that is
            // about to be applied. A pending None gives None at once. A device without exactly 64
            // output channels keeps the wildcard result.
            if (BaseSlot.PendingValue != AsiPortBaseSlot.ASI_PORT_BASE_SLOT_MATRIX)
            {
                if (((DeviceData)Device).AudioOutput.Channels.Count == 64)
                {
                    // get audio slot based on physical channel number
                    AudioOutputChanData adOut = (AudioOutputChanData)((DeviceData)Device).AudioOutput.Channels[Id * 16];
                    // Each port covers 16 output channels, so port Id starts at channel Id*16. For
                    // example, port 2 starts at channel 32.
                    byte portStartSlot = adOut.AnetSlot.PendingValue;

                    // if the first port slot belongs to a base slot
                    if (portStartSlot % 16 == 0)
                    {
                        // The port matches only if its 16 channels use consecutive slots. The loop
                        // compares each channel with the next one, 15 pairs in all. For example,
                        // if channel 32 is on slot 48 and channels 33 to 47 are on slots 49 to 63,
                        // the result is (48/16)+1 = 4 cast to AsiPortBaseSlot. A start slot that
                        // is not a multiple of 16, or any gap in the run, gives None.
                        bool portMatches = true;
                        int portEndChanIdx = Id * 16;
                        // run from start channel to end channel - 1
                        for (int idx = portEndChanIdx; idx < portEndChanIdx + 16 - 1; ++idx)
                        {
                            AudioOutputChanData adCur = (AudioOutputChanData)((DeviceData)Device).AudioOutput.Channels[idx];
                            AudioOutputChanData adNext = (AudioOutputChanData)((DeviceData)Device).AudioOutput.Channels[idx + 1];

                            // check if next channel is not in the same base slot port.  This can only happen with
                            // manual configuration... the telnet messages may not be interpreteable...
                            if (adCur.AnetSlot.PendingValue != (adNext.AnetSlot.PendingValue - 1))
                                portMatches = false;
                        }

                        // result is resource start
                        if (portMatches)
                            result = (AsiPortBaseSlot)((portStartSlot / 16) + 1);
                        else
                            result = AsiPortBaseSlot.ASI_PORT_BASE_SLOT_MATRIX;
                    }
                    else
                        result = AsiPortBaseSlot.ASI_PORT_BASE_SLOT_MATRIX;
                }
            }
            else
                result = AsiPortBaseSlot.ASI_PORT_BASE_SLOT_MATRIX;

            return result;
        }
    }

    /// <summary>
    /// Responsible for updating certain active channel lists, as required by A-Net API
    /// V145.  There is no longer an active device list,and the active audio input
    /// and output channel lists are managed differently...
    /// </summary>
    internal class ActiveAudioOutputChanListMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// Initialize object and register event handlers
        /// </summary>
        /// <param name="apiObj"></param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // set an include filter
            _includeAnyFilter = new String[] { "/AudioOut/" };

            // add delegate to handle dynamic changes to device data item
            _currentChangedHandler.Add("ActiveFlag", activeFlagChanged);
            // The include filter and the ActiveFlag handler are set before base.Initialize is
            // called.
            base.Initialize(apiObj);

            // register cleanup method
            apiObj.DS.DeviceList.CollectionChanged +=
                new NotifyCollectionChangedEventHandler(deviceList_CollectionChanged);
        }

        /// <summary>
        /// Keeps ActiveAudioOutChanList free of duplicates. A true current value adds the owning
        /// channel (di.Parent) only if it is absent, and false removes it only if present, so a
        /// repeated event changes nothing.
        /// </summary>
        private static void activeFlagChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            ActiveAudioOutputChanList changeList =
                    ((RootDataStore)di.Parent.Root).Network.ActiveAudioOutChanList;

            // handle cleanup in active audio channel list
            if ((bool)e.CurrentValue)
            {
                // add active audio output channel to list
                if (!changeList.Contains(di.Parent))
                    changeList.Add(di.Parent);
            }
            else
            {
                // remove inactive audio output channel from list
                if (changeList.Contains(di.Parent))
                    changeList.Remove(di.Parent);
            }
        }

        private static void deviceList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            // OldItems is null for plain additions, so only events that take devices out of the
            // list (remove, replace, reset with old items) purge their channels.
            if (e.OldItems != null)
            {
                DeviceDataList devList = (DeviceDataList)sender;
                ActiveAudioOutputChanList changeList =
                    ((RootDataStore)devList.Root).Network.ActiveAudioOutChanList;

                // iterate over removed devices
                foreach (DeviceData dev in e.OldItems)
                {
                    // remove all references to device in active channel list
                    changeList.RemoveDeviceEntries(dev);
                }
            }
        }
    }

    /// <summary>
    /// Responsible for updating certain active channel lists, as required by A-Net API
    /// V145.  There is no longer an active device list,and the active audio input
    /// and output channel lists are managed differently...
    /// </summary>
    internal class ActiveAudioInputChanListMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// Initialize object and register event handlers
        /// </summary>
        /// <param name="apiObj"></param>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            // set an include filter
            _includeAnyFilter = new String[] { "/AudioIn/" };

            // add delegate to handle dynamic changes to device data item
            _currentChangedHandler.Add("ActiveFlag", activeFlagChanged);
            // Same order as the output manager: the filter and handler are set up before
            // base.Initialize, and removal cleanup is hooked on the device list.
            base.Initialize(apiObj);

            // register cleanup method
            apiObj.DS.DeviceList.CollectionChanged +=
                new NotifyCollectionChangedEventHandler(deviceList_CollectionChanged);
        }

        /// <summary>
        /// Adds or removes the owning input channel in ActiveAudioInChanList as its ActiveFlag
        /// becomes true or false, checking membership first so the list never holds the same
        /// channel twice.
        /// </summary>
        private static void activeFlagChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            ActiveAudioInputChanList changeList =
                    ((RootDataStore)di.Parent.Root).Network.ActiveAudioInChanList;

            // handle cleanup in active audio channel list
            if ((bool)e.CurrentValue)
            {
                // add active audio input channel to list
                if (!changeList.Contains(di.Parent))
                    changeList.Add(di.Parent);
            }
            else
            {
                // remove inactive audio input channel from list
                if (changeList.Contains(di.Parent))
                    changeList.Remove(di.Parent);
            }
        }

        /// <summary>
        /// When devices leave the device list, all of their entries are purged from the active
        /// input channel list so it holds no channels of removed devices.
        /// </summary>
        private static void deviceList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (e.OldItems != null)
            {
                DeviceDataList devList = (DeviceDataList)sender;
                ActiveAudioInputChanList changeList =
                    ((RootDataStore)devList.Root).Network.ActiveAudioInChanList;

                // iterate over removed devices
                foreach (DeviceData dev in e.OldItems)
                {
                    // remove all references to device in active channel list
                    changeList.RemoveDeviceEntries(dev);
                }
            }
        }
    }

    /// <summary>
    /// Static methods to manage NIM slot related data
    /// </summary>
    public static class SlotUtil
    {
        /// <summary>
        /// Number of audio slots at the current sample rate: 64 at single rate, 32 at double and 16
        /// at quad, with or without MultiMix. Any other rate, including undefined, gives 0, and
        /// then FindAudioSlotOwners finds no owners at all.
        /// </summary>
        public static byte getAudioSlotCount(RootDataStore ds)
        {
            switch (ds.Network.SampleRate.CurrentValue)
            {
                case SampleRateId.SAMPLE_RATE_044_1:
                case SampleRateId.SAMPLE_RATE_048_0:
                    return 64;
                case SampleRateId.SAMPLE_RATE_088_2:
                case SampleRateId.SAMPLE_RATE_096_0:
                    return 32;
                case SampleRateId.SAMPLE_RATE_176_4:
                case SampleRateId.SAMPLE_RATE_192_0:
                    return 16;
                default:
                    return 0;
            }
        }

        /// <summary>
        /// Maps a base-slot register value and channel count to a range id. 0xFE means None for any
        /// count. A 64-channel device accepts only 0, a 16-channel device accepts multiples of 16
        /// up to 48, and an 8-channel device accepts multiples of 8 up to 56. For example, baseSlot
        /// 24 gives 8Chan3 with 8 channels but Invalid with 16, and any other channel count is
        /// Invalid.
        /// </summary>
        public static BaseSlotRangeId GetBaseSlotRangeId(int baseSlot, int channelCt)
        {
            BaseSlotRangeId result = BaseSlotRangeId.BASE_SLOT_RANGE_INVALID;

            // validate baseslot register value
            if (baseSlot == 0xFE)
            {
                result = BaseSlotRangeId.BASE_SLOT_MATRIX_MODE;
            }
            // result based on channel count
            else if (channelCt == 64 && baseSlot == 0)
            {
                result = BaseSlotRangeId.BASE_SLOT_RANGE_01_64;
            }
            else if (channelCt == 16)
            {
                switch ((int)baseSlot)
                {
                    case 0:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_01_16;
                        break;
                    case 16:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_17_32;
                        break;
                    case 32:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_33_48;
                        break;
                    case 48:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_49_64;
                        break;
                }
            }
            else if (channelCt == 8)
            {
                switch ((int)baseSlot)
                {
                    case 0:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_01_08;
                        break;
                    case 8:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_09_16;
                        break;
                    case 16:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_17_24;
                        break;
                    case 24:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_25_32;
                        break;
                    case 32:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_33_40;
                        break;
                    case 40:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_41_48;
                        break;
                    case 48:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_49_56;
                        break;
                    case 56:
                        result = BaseSlotRangeId.BASE_SLOT_RANGE_57_64;
                        break;
                }
            }
            return result;
        }

        /// <summary>
        /// Inverse of GetBaseSlotRangeId. For example, 8Chan3 gives 24 and 16Chan2 gives 32, None
        /// gives 0xFE, and Invalid or any unlisted id falls through to 0xFF.
        /// </summary>
        public static byte GetBaseSlot(BaseSlotRangeId id)
        {
            byte result = 0xFF;

            switch (id)
            {
                case BaseSlotRangeId.BASE_SLOT_MATRIX_MODE:
                    result = 0xFE;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_01_64:
                case BaseSlotRangeId.BASE_SLOT_RANGE_01_16:
                case BaseSlotRangeId.BASE_SLOT_RANGE_01_08:
                    result = 0;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_09_16:
                    result = 8;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_17_32:
                case BaseSlotRangeId.BASE_SLOT_RANGE_17_24:
                    result = 16;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_25_32:
                    result = 24;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_33_48:
                case BaseSlotRangeId.BASE_SLOT_RANGE_33_40:
                    result = 32;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_41_48:
                    result = 40;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_49_64:
                case BaseSlotRangeId.BASE_SLOT_RANGE_49_56:
                    result = 48;
                    break;
                case BaseSlotRangeId.BASE_SLOT_RANGE_57_64:
                    result = 56;
                    break;
            }

            return result;
        }

        /// <summary>
        /// Checks if a physical audio slot is allocated to more than one device and provides
        /// result to caller.
        /// </summary>
        /// <param name="slot"></param>
        /// <returns></returns>
        public static bool isAudioSlotOwned(RootDataStore ds, byte slot)
        {
            // Starts from every active input channel registered on the slot, then discounts those
            // that would not hold it once pending changes apply.
            List<AudioInputChanData> owners = FindAudioSlotOwners(ds, slot);
            int ownerCount = owners.Count;

            // check for devices inactive in real-time
            foreach (AudioInputChanData chan in owners)
            {
                // A channel pending deactivation, or one whose pending slot is some other slot, no
                // longer counts. For example, two registered owners with one pending inactive
                // leave a count of 1, so the slot is still owned.
                if (chan.ActiveFlag.PendingValue == false)
                    ownerCount--;
                else if (chan.AnetSlot.PendingValue != slot)
                    // handle device changing expectation BEFORE activating
                    ownerCount--;
            }

            return ownerCount > 0;
        }

        /// <summary>
        /// Returns a list of active input channel data objects that have use a specified slot
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="slot"></param>
        /// <returns></returns>
        public static List<AudioInputChanData> FindAudioSlotOwners(RootDataStore ds, byte slot)
        {
            // Always returns a list, possibly empty and never null.
            List<AudioInputChanData> owners = new List<AudioInputChanData>();

            // Slots at or beyond the current slot count are not looked up. For example, at double
            // rate slot 40 returns an empty list.
            if (slot < (int)SlotUtil.getAudioSlotCount(ds))
            {
                foreach (AudioInputChanData chan in ((AudioSlotInfo)ds.Network.AudioSlotList[slot]).ActiveInChans)
                {
                    owners.Add(chan);
                }
            }

            // More than one owner is only logged, and only in auto mode; the list is still
            // returned in full.
            if (owners.Count > 1 && ds.Network.AutoModeFlag.CurrentValue == true)
                ds.Local.LogDataStoreDebugMsg.CurrentValue = "Slot " + slot +
                    " is owned by " + owners.Count + " devices.  NIM coding error?";

            return owners;
        }

        /// <summary>
        /// Returns a list of active VDC ports that transmit on a specified slot
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="slot"></param>
        /// <returns></returns>
        public static List<VDCPortData> FindVDCSlotOwners(RootDataStore ds, byte slot)
        {
            // Only slots 0 to 13 are searched; any higher slot returns an empty list. Ports match
            // on current tx slot and current TxActiveFlag, not pending values.
            List<VDCPortData> owners = new List<VDCPortData>();

            // iterate over slots
            if (slot < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
            {
                // iterate over devices
                foreach (DeviceData dev in ds.DeviceList)
                {
                    // iterate over ports
                    foreach (VDCPortData sPort in dev.Vdc.PortList)
                    {
                        // check if port has requested tx slot and is active
                        if (sPort.TxSlot.CurrentValue == slot &&
                            sPort.TxActiveFlag.CurrentValue == true)
                            owners.Add(sPort);
                    }
                }
            }

            return owners;
        }

        /// <summary>
        /// Returns a list of active VDC ports that receive on a specified slot
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="slot"></param>
        /// <returns></returns>
        public static List<VDCPortData> FindVDCSlotRecipients(RootDataStore ds, byte slot)
        {
            // Same search as FindVDCSlotOwners but on the receive side: it matches current RxSlot
            // and RxActiveFlag over slots 0 to 13.
            List<VDCPortData> recps = new List<VDCPortData>();

            // iterate over slots
            if (slot < SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
            {
                // iterate over devices
                foreach (DeviceData dev in ds.DeviceList)
                {
                    // iterate over ports
                    foreach (VDCPortData sPort in dev.Vdc.PortList)
                    {
                        // check if port has requested rx slot and is active
                        if (sPort.RxSlot.CurrentValue == slot &&
                            sPort.RxActiveFlag.CurrentValue == true)
                            recps.Add(sPort);
                    }
                }
            }

            return recps;
        }

        /// <summary>
        /// Checks port data validity and returns T/F
        /// </summary>
        /// <param name="dev"></param>
        /// <param name="portId"></param>
        /// <returns></returns>
        public static bool IsVdcPortCapable(DeviceData dev, VDCPortId portId)
        {
            // Each port id maps to one bit of the device's VdcFunctionalPortFlags. Port ids not
            // listed are reported as not capable.
            bool result = false;
            switch (portId)
            {
                case VDCPortId.VDC_GPIO:
                    result = dev.Vdc.VdcFunctionalPortFlags.Get((int)VDCPortCapableFlagID.GPIO_PORT_CAPABLE);
                    break;
                case VDCPortId.VDC_UART_1:
                    result = dev.Vdc.VdcFunctionalPortFlags.Get((int)VDCPortCapableFlagID.UART1_PORT_CAPABLE);
                    break;
                case VDCPortId.VDC_UART_0:
                    result = dev.Vdc.VdcFunctionalPortFlags.Get((int)VDCPortCapableFlagID.UART0_PORT_CAPABLE);
                    break;
            }

            return result;
        }

        public static bool IsVdcSlotOwned(RootDataStore ds, int slot)
        {
            // A slot of 14 or more is reported as owned, so callers treat it as not free.
            if (slot >= SerialSlotDataConst.MAX_USER_SELECTABLE_SERIAL_SLOTS)
            {
                return true;
            }
            else if (((SerialSlotInfo)ds.Network.SerialSlotList[slot]).TxDevice.CurrentValue == null)
            {
                // A slot counts as free only when its serial slot entry has no current TxDevice.
                return false;
            }

            return true;
        }
    }
}
