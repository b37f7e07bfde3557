/*
 * Applies a device's committed bulk edits to its audio input data when the item named
 * CommitChanges changes. Initialize registers dev_CommitChanges as the current-value handler for
 * that item. The handler runs only while AllowUserChangeProcessing is false, and it works in a
 * fixed order. First the base slot is applied and spread to every channel's Anet slot. Then each
 * channel's Anet slot and active flag are applied. A final pass sets or clears each stereo link
 * flag from the settled slots and flags.
 */
using System.Timers;
using Pro64ANetUtil;


namespace Pro64AnetNim.DemoMode
{
    public class DeviceDataMgr : DeviceDataStoreChangeProcessor
    {
        /// <summary>
        /// Handles special case data changes from user requests other than the convention of 
        /// changes going thru a method 
        /// 
        /// </summary>
        public override void Initialize(Pro64AnetNimApi apiObj)
        {
            base.Initialize(apiObj);
            // dev_CommitChanges fires when the CommitChanges item's current value changes.
            _currentChangedHandler.Add("CommitChanges", dev_CommitChanges);
        }

        /// <summary>
        /// Handles device manager update of device data changes.
        /// </summary>
        /// <param name="di">The di.</param>
        /// <param name="e">The <see cref="Pro64ANetUtil.IDataItemChangeEventArgs"/> instance containing the event data.</param>
        private static void dev_CommitChanges(IDataItem di, IDataItemChangeEventArgs e)
        {
            var dev = (DeviceData) di.Parent.Device;
            // When user change processing is allowed, nothing is applied here and the bulk values
            // stay unused.
            if (dev.AllowUserChangeProcessing.CurrentValue == false)
            {
                //process these first, than check for audio out another change to wp known value validate on request 
                {
                    if (dev.AudioInput.BaseSlot.IsChangePending)
                    {
                        dev.AudioInput.BaseSlot.CurrentValue = dev.AudioInput.BaseSlot.BulkValue;
                        
                        // Only a base slot below 64 is spread to the channels, as the base plus
                        // the channel Id. For example, base 16 gives channel 3 a pending slot of
                        // 19. A larger value such as 254 leaves the channel slots as they are.
                        if (dev.AudioInput.BaseSlot.BulkValue < 64)
                        {
                            //change the client slot data.This will kick off check for present change.
                            foreach (AudioInputChanData ch in dev.AudioInput.Channels)
                            {
                                ch.AnetSlot.PendingValue = (byte)(dev.AudioInput.BaseSlot.BulkValue + ch.Id);
                            }
                        }
                    }
                
                    //process these second, than check for audio out
                    {
                        // The loop is bounded by ChannelCt rather than by the size of Channels, so
                        // Channels must hold at least ChannelCt entries.
                        for (int i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; i++)
                        {
                            var dat = (AudioInputChanData)dev.AudioInput.Channels[i];

                            //do anet slot first. active flag checked when anet slot processed.
                            if (dat.AnetSlot.IsChangePending)
                            {
                                //preserve active flag for validation of anet data
                                bool bl = dat.ActiveFlag.PendingValue;
                                //temporarily turn off active flag to avoid validation error when anet
                                //slot updated.
                                dat.ActiveFlag.CurrentValue = false;

                                // If the slot fails validation, its current value is kept, and the
                                // active flag is still restored before its own check.
                                if (dat.AnetSlot.ValidateData())
                                {
                                    dat.AnetSlot.CurrentValue = dat.AnetSlot.BulkValue;
                                }

                                //reset active flag then continue to active flag clean up
                                dat.ActiveFlag.PendingValue = bl;
                            }
                                    
                            // The active flag is applied from PendingValue, not BulkValue, and
                            // only when it validates.
                            if (dat.ActiveFlag.ValidateData())
                            {
                                 dat.ActiveFlag.CurrentValue = dat.ActiveFlag.PendingValue;   //becuase client does not know value of others in bulkvalue
                            }
                        }
                        //final validation after other items into place
                        for (int i = 0; i < dev.AudioInput.ChannelCt.CurrentValue; i++)
                        {
                            var dat = (AudioInputChanData)dev.AudioInput.Channels[i];
                            // A stereo link is kept only when the channel's slot is below the
                            // network audio slot count and the channel is active. Otherwise it is
                            // cleared.
                            if (dat.AnetSlot.CurrentValue < SlotUtil.getAudioSlotCount((RootDataStore)di.Parent.Root))
                            {
                                if (dat.ActiveFlag.CurrentValue == true)
                                {
                                    dat.StereoLinkFlag.CurrentValue = dat.StereoLinkFlag.BulkValue;
                                }
                                else
                                {
                                    //ignored but clear it
                                    dat.StereoLinkFlag.CurrentValue = false;
                                }
                            }
                            else
                            {
                                dat.StereoLinkFlag.CurrentValue = false;
                            }
                        }
                        
                    }
                }
            }
        }
    }
}
