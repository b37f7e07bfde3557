/*
 * Holds what is installed in one frame module slot: module type, name, description and switch
 * setting, with the items created in Init. Each slot owns a block of four channel indices, slot id
 * times four plus offset, in the device's input and output lists. When ModuleType's current value
 * changes, OnDataItemChanged runs moduleTypeChanged. It clears channel flags for the previous
 * type, sets them for the new one, adjusts device-wide counts, then copies name and description
 * from AllFrameModuleTypeTable. The flags it writes are what DeviceAudioInputChangeValidation
 * checks.
 */
using System;
using System.Linq;


using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /**
     * \brief data store object storing information about the IO module installed in a frame module slot.
     * \ingroup CLASS_GROUP_DATA_STORE
     */
    public class AllFrameModuleSlotData : DataStore
    {
        /**
         * \brief Module slot ID.
         * \ingroup CLASS_GROUP_DATA_VALUE
         */
        private int id;
        /// <summary>
        /// The slot index from the constructor; it fixes which block of four channels this slot
        /// maps to.
        /// </summary>
        public int Id => id;

        /**
         * \brief IO module type.
         * \ingroup CLASS_GROUP_DATA_VALUE
         */
        private ReadOnlyDataItem<ModuleTypeId> moduleType;
        public ReadOnlyDataItem<ModuleTypeId> ModuleType => moduleType;

        /**
         * \brief IO module name.
         * \ingroup CLASS_GROUP_DATA_VALUE
         */
        private ReadOnlyDataItem<string> moduleName;
        public ReadOnlyDataItem<string> ModuleName => moduleName;

        /**
         * \brief IO module description.
         * \ingroup CLASS_GROUP_DATA_VALUE
         */
        private ReadOnlyDataItem<string> moduleDesc;
        public ReadOnlyDataItem<string> ModuleDesc => moduleDesc;

        /**
         * \brief IO module switch setting.
         * \ingroup CLASS_GROUP_DATA_VALUE
         */
        private ReadOnlyDataItem<byte> moduleSwitchSetting;
        public ReadOnlyDataItem<byte> ModuleSwitchSetting => moduleSwitchSetting;

        /**
         * \brief all frame module slot object constructor.
         * @param slotId slot ID of this object.
         */
        public AllFrameModuleSlotData(int slotId) : base("AllFrameModuleSlotData", slotId)
        {
            // The same slotId names this store in the base class and selects the channel block
            // used by GetAudioInputChan and GetAudioOutputChan.
            id = slotId;
        }

        /**
         * \brief Init method.
         * @param parent Parent Device Audio Config Data object.
         */
        public override void Init(IDataStore parent)
        {
            // Items are built here rather than in the constructor, so the properties above return
            // null until Init runs; the first three defaults are MODULE_UNRECOGNIZED, "empty" and a
            // switch setting of 0.
            moduleType = new ReadOnlyDataItem<ModuleTypeId>("ModuleType", this, ModuleTypeId.MODULE_UNRECOGNIZED);
            moduleName = new ReadOnlyDataItem<string>("ModuleName", this, "empty");
            moduleDesc = new ReadOnlyDataItem<string>("ModuleDesc", this, "");
            moduleSwitchSetting = new ReadOnlyDataItem<byte>("ModuleSwitchSetting", this, 0);

            base.Init(parent);
        }

        public override void InitComplete()
        {
            base.InitComplete();
        }

        /**
         * \brief Get audio input chan according to module type and slot number. 
         * @param offset Channel offset within the slot.
         * @param type Module type.
         * @param dev Device data object.
         */
        public AudioInputChanData GetAudioInputChan(int offset, ModuleTypeId type, DeviceData dev)
        {
            // Returns null unless the type is one of the three input module types, offset is 0 to
            // 3, and the index lies inside the input list. The type comes from the caller rather
            // than ModuleType, so moduleTypeChanged can still reach the channels of the module
            // just replaced.
            AudioInputChanData chan = null;

            ModuleTypeId theType = (ModuleTypeId)type;
            switch (theType)
            {
                case ModuleTypeId.MODULE_MIC_INPUT:
                case ModuleTypeId.MODULE_ANALOG_INPUT:
                case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT:
                    if (offset < 4)
                    {
                        // Slot 2 with offset 3 gives index 2 * 4 + 3 = 11; slot 0 covers indices 0
                        // to 3.
                        int j = id * 4 + offset;

                        // With 16 input channels, slot 4 would start at index 16, so every lookup
                        // for it yields null.
                        if (j < dev.AudioInput.Channels.Count)
                        {
                            chan = (AudioInputChanData)dev.AudioInput.Channels[j];
                        }
                    }
                    break;

                case ModuleTypeId.MODULE_ANALOG_OUTPUT:
                    // do nothing 
                    break;

                case ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRESPONSIVE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_MAX_MODULE_TYPE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_EMPTY_SLOT:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRECOGNIZED:
                    // do nothing
                    break;

            }

            return chan;
        }

        /**
         * \brief Get audio output chan according to module type and slot number. 
         * @param offset Channel offset within the slot.
         * @param type Module type.
         * @param dev Device data object.
         */
        public AudioOutputChanData GetAudioOutputChan(int offset, ModuleTypeId type, DeviceData dev)
        {
            // Only MODULE_ANALOG_OUTPUT and MODULE_DIGITAL_INPUT_OUTPUT map to output channels, so
            // a DIO module covers the same four indices in both the input and output lists.
            AudioOutputChanData chan = null;

            ModuleTypeId theType = (ModuleTypeId)type;
            switch (theType)
            {
                case ModuleTypeId.MODULE_ANALOG_OUTPUT:
                case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT:
                    if (offset < 4)
                    {
                        // Uses the same id * 4 + offset block as the input lookup, bounded by the
                        // output list's count.
                        int j = id * 4 + offset;

                        if (j < dev.AudioOutput.Channels.Count)
                        {
                            chan = (AudioOutputChanData)dev.AudioOutput.Channels[j];
                        }
                    }
                    break;

                case ModuleTypeId.MODULE_MIC_INPUT:
                    // do nothing 
                    break;

                case ModuleTypeId.MODULE_ANALOG_INPUT:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRESPONSIVE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_MAX_MODULE_TYPE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_EMPTY_SLOT:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRECOGNIZED:
                    // do nothing
                    break;

            }

            return chan;
        }


        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Only a change to the current value of the item named "ModuleType" starts the module
            // swap; pending changes and other items go straight to the base handler.
            if (e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
                if (e.Name == "ModuleType")
                {
                    moduleTypeChanged(di, e);
                }
            }

            // moduleTypeChanged runs before the base handler, so channel flags and counts are
            // already updated when the base class sees the event.
            base.OnDataItemChanged(di, e);
        }

        /**
         * @param di Reference to the data item.
         * @param e Event arguments.
         */
        private void moduleTypeChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // Both types come from the event, so the old module's channels are found by its own
            // type even though ModuleType now holds the new one.
            ModuleTypeId prevModType = (ModuleTypeId)e.PreviousValue;
            ModuleTypeId modType = (ModuleTypeId)e.CurrentValue;

            DeviceData dev = (DeviceData)di.Parent.Device;

            // The old module is torn down before the new one is set up. If the type is unchanged,
            // each flag is cleared and set again, and the counts drop and rise by 4, netting zero.
            switch (prevModType)
            {
                case ModuleTypeId.MODULE_MIC_INPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, prevModType, dev);
                        if (chan != null)
                        {
                            chan.MicPreFlag.CurrentValue = false;
                            chan.PresentFlag.CurrentValue = false;
                        }
                    }
                    // The count moves by a fixed 4 per module, mirroring the += 4 applied when
                    // such a module is installed.
                    dev.Standard.MicInputChannelCt.CurrentValue -= 4;
                    break;

                case ModuleTypeId.MODULE_ANALOG_OUTPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioOutputChanData chan = GetAudioOutputChan(j, prevModType, dev);
                        if (chan != null)
                        {
                            chan.GainCapableFlag.CurrentValue = false;
                            chan.PresentFlag.CurrentValue = false;
                        }
                    }
                    // Lowers the gain-adjustable output count by 4, matching the increase when a
                    // MODULE_ANALOG_OUTPUT module arrives.
                    dev.Standard.OutputGainAdjustableChannelCt.CurrentValue -= 4;
                    break;

                case ModuleTypeId.MODULE_ANALOG_INPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, prevModType, dev);
                        if (chan != null)
                        {
                            chan.PresentFlag.CurrentValue = false;
                        }
                    }
                    break;

                // A DIO module clears both lists: DioFlag and PresentFlag on its input channels,
                // PresentFlag on its output channels.
                case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, prevModType, dev);
                        if (chan != null)
                        {
                            chan.DioFlag.CurrentValue = false;
                            chan.PresentFlag.CurrentValue = false;
                        }
                        AudioOutputChanData ochan = GetAudioOutputChan(j, prevModType, dev);
                        if (ochan != null)
                        {
                            ochan.PresentFlag.CurrentValue = false;
                        }
                    }
                    break;

                case ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRESPONSIVE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_MAX_MODULE_TYPE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_EMPTY_SLOT:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRECOGNIZED:
                    // do nothing
                    break;

            }

            // For example, slot 1 going from MODULE_MIC_INPUT to MODULE_ANALOG_OUTPUT first clears
            // PresentFlag and MicPreFlag on inputs 4 to 7 and lowers MicInputChannelCt by 4. Then
            // it sets PresentFlag and GainCapableFlag on outputs 4 to 7 and raises
            // OutputGainAdjustableChannelCt by 4.
            switch (modType)
            {
                case ModuleTypeId.MODULE_MIC_INPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, modType, dev);
                        if (chan != null)
                        {
                            chan.PresentFlag.CurrentValue = true;
                            chan.MicPreFlag.CurrentValue = true;
                        }
                    }
                    dev.Standard.MicInputChannelCt.CurrentValue += 4;
                    break;

                case ModuleTypeId.MODULE_ANALOG_OUTPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioOutputChanData chan = GetAudioOutputChan(j, modType, dev);
                        if (chan != null)
                        {
                            chan.PresentFlag.CurrentValue = true;
                            chan.GainCapableFlag.CurrentValue = true;
                        }
                    }
                    dev.Standard.OutputGainAdjustableChannelCt.CurrentValue += 4;
                    break;

                case ModuleTypeId.MODULE_ANALOG_INPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, modType, dev);
                        if (chan != null)
                        {
                            chan.PresentFlag.CurrentValue = true;
                        }
                    }
                    break;

                case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT:
                    for (int j = 0; j < 4; j++)
                    {
                        AudioInputChanData chan = GetAudioInputChan(j, modType, dev);
                        if (chan != null)
                        {
                            chan.PresentFlag.CurrentValue = true;
                            chan.DioFlag.CurrentValue = true;
                        }
                        AudioOutputChanData ochan = GetAudioOutputChan(j, modType, dev);
                        if (ochan != null)
                        {
                            ochan.PresentFlag.CurrentValue = true;
                        }
                    }
                    break;

                case ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRESPONSIVE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_MAX_MODULE_TYPE:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_EMPTY_SLOT:
                    // do nothing
                    break;

                case ModuleTypeId.MODULE_UNRECOGNIZED:
                    // do nothing
                    break;

            }

            // Name and description are looked up by the new type after every channel update,
            // replacing the defaults set in Init.
            ModuleName.CurrentValue = AllFrameModuleTypeTable.NameStrings[modType];
            ModuleDesc.CurrentValue = AllFrameModuleTypeTable.DescStrings[modType];
        }
    }
}
