/*
 * Holds one device's clock settings as named data items under a store called "Clock", and links
 * the master flag to the network store. Init builds the items, with only bit 0 set in the 64-bit
 * default for the clock-source capability flags, and InitComplete forces all six items. When
 * ClkMasterFlag's current value changes to true, the network's ClockMasterDev is pointed at the
 * device owning this store. Clearing the flag leaves ClockMasterDev unchanged.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class DeviceClockData : DataStore
    {
        private ReadOnlyDataItem<bool> _clkMasterAllowedFlag;
        private DataItem<bool> _clkMasterFlag;
        private ReadOnlyDataItem<DeviceClkSource> _actualClkSource;
        private BitArrayDataItem _clkSourceCapableFlags;
        private DataItem<DeviceClkSource> _desiredClkSource;
        private BitArrayDataItem _sampleRateCapableFlags;

        public ReadOnlyDataItem<bool> ClkMasterAllowedFlag { get { return _clkMasterAllowedFlag; } }
        public DataItem<bool> ClkMasterFlag { get { return _clkMasterFlag; } }

        public ReadOnlyDataItem<DeviceClkSource> ActualClkSource { get { return _actualClkSource; } }
        public BitArrayDataItem ClkSourceCapableFlags { get { return _clkSourceCapableFlags; } }

        public DataItem<DeviceClkSource> DesiredClkSource { get { return _desiredClkSource; } }

        public BitArrayDataItem SampleRateCapableFlags { get { return _sampleRateCapableFlags; } }

        public DeviceClockData() : base("Clock") { }

        //===============================================================
        //===============================================================
        public override void Init(IDataStore parent)
        {
            // Only bit 0 of the 64 is set in the default clock-source capability mask; the
            // sample-rate flags are built from the number 6 instead of a prepared array.
            CustomBitArray bits = new CustomBitArray(64);
            bits[0] = true;
            
            _clkMasterAllowedFlag = new ReadOnlyDataItem<bool>("ClkMasterAllowedFlag", this, false);
            _clkMasterFlag = new DataItem<bool>("ClkMasterFlag", this, false);
            _actualClkSource = new ReadOnlyDataItem<DeviceClkSource>("ActualClkSource", this,
                DeviceClkSource.INVALID_CLK_SRC);
            _clkSourceCapableFlags = new BitArrayDataItem("ClkSourceCapableFlags", this, bits);
            _desiredClkSource = new DataItem<DeviceClkSource>("DesiredClkSource", this,
                DeviceClkSource.INVALID_CLK_SRC);
            _sampleRateCapableFlags = new BitArrayDataItem("SampleRateCapableFlags", this, 6);

            base.Init(parent);
            // Set only on the desired clock source, and only after base.Init has run.
            _desiredClkSource.ForcePendingChanges = true;
        }

        //===============================================================
        //===============================================================
        public override void InitComplete()
        {
            base.InitComplete();
            // All six items are forced in declaration order, after base.InitComplete.
            _clkMasterAllowedFlag.ForceCurrentChanged();
            _clkMasterFlag.ForceCurrentChanged();
            _actualClkSource.ForceCurrentChanged();
            _clkSourceCapableFlags.ForceCurrentChanged();
            _desiredClkSource.ForceCurrentChanged();
            _sampleRateCapableFlags.ForceCurrentChanged();
        }

        //===============================================================
        //===============================================================
        public override void OnDataItemChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            if(e.ChangeType == DataItemChangeTypeId.CURRENT_CHANGED)
            {
				// Only current-value changes of ClkMasterFlag are handled here; every other change
				// passes straight to the base call.
				if (e.Name == "ClkMasterFlag") clkMasterFlagChanged();
            }

            // Base class call must be last in method.
            base.OnDataItemChanged(di, e);
        }

        // =========================================================
        // =========================================================
        private void clkMasterFlagChanged()
        {
			// Returns early while this store has no Root or the root has no Network, so a flag
			// change before the store is attached updates nothing.
			if (Root == null || ((RootDataStore)Root).Network == null) return;
			DeviceData deviceData = (DeviceData)Device;
			NetworkData nwData = ((RootDataStore)Root).Network;

			// Only a true flag writes ClockMasterDev. If two devices are flagged, the last one to
			// change wins, and a false value never clears the entry.
			if (ClkMasterFlag.CurrentValue)
			{
				nwData.ClockMasterDev.CurrentValue = deviceData;
			}
		}
    }

} // namespace Pro64AnetNim
