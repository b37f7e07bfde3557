/*
 * Models a device's list of ports and converts their base slots to and from a packed 64-bit value,
 * one 4-bit nibble per port. The getter reads each port's pending base slot, but the setter writes
 * current values. So a packed value read back shows requested slots, not confirmed ones. Init must
 * run before any other member, because it creates the port collection that the rest of the class
 * indexes.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class DeviceAsiData : DataStore
    {
        private ObservableDataStoreCollection portList;
        public ObservableDataStoreCollection PortList { get { return portList; } }

        /// <summary>
        /// Nibble i holds the slot of port i, for i from 0 to 15. Ports past the end of the list
        /// are filled with INVALID. Example: with two ports, nibbles 0 and 1 carry their pending
        /// slots and the other fourteen nibbles all carry INVALID.
        /// </summary>
        public ulong EncodedOutputBaseSlotExtension
        {
            get
            {
                ulong encoded = 0ul;
                for (byte i = 0; i < 16; i++) {
                    if (i < portList.Count) {
                        encoded |= (ulong)(uint)((AsiPortData)portList[i]).BaseSlot.PendingValue << (i*4);
                    } else {
                        encoded |= (ulong)(uint)AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID << (i*4);
                    }
                }
                return encoded;
            }
            set
            {
                AsiPortBaseSlot baseSlot;

                // Only the low four nibbles are decoded, for ports 0 to 3, and all higher bits are
                // ignored. An INVALID nibble drops that port's pending change instead of
                // overwriting its current slot.
                if (portList.Count < 1) return;
                baseSlot = (AsiPortBaseSlot)((byte)(value & 0x000F));
                if (baseSlot != AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID) {
                    ((AsiPortData)portList[0]).BaseSlot.CurrentValue = baseSlot;
                } else {
                    ((AsiPortData)portList[0]).BaseSlot.ClearPendingChange();
                }

                if (portList.Count < 2) return;
                baseSlot = (AsiPortBaseSlot)((byte)((value & 0x00F0) >> 4));
                if (baseSlot != AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID) {
                    ((AsiPortData)portList[1]).BaseSlot.CurrentValue = baseSlot;
                } else {
                    ((AsiPortData)portList[1]).BaseSlot.ClearPendingChange();
                }

                if (portList.Count < 3) return;
                baseSlot = (AsiPortBaseSlot)((byte)((value & 0x0F00) >> 8));
                if (baseSlot != AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID) {
                    ((AsiPortData)portList[2]).BaseSlot.CurrentValue = baseSlot;
                } else {
                    ((AsiPortData)portList[2]).BaseSlot.ClearPendingChange();
                }

                if (portList.Count < 4) return;
                baseSlot = (AsiPortBaseSlot)((byte)((value & 0xF000) >> 12));
                if (baseSlot != AsiPortBaseSlot.ASI_PORT_BASE_SLOT_INVALID) {
                    ((AsiPortData)portList[3]).BaseSlot.CurrentValue = baseSlot;
                } else {
                    ((AsiPortData)portList[3]).BaseSlot.ClearPendingChange();
                }
            }
        }

        public DeviceAsiData()
            : base("Asi")
        {
        }

        public override void Init(IDataStore parent)
        {
            this.portList = new ObservableDataStoreCollection("Ports");
            base.Init(parent);
            this.PortList.Init(this);
        }

        public override void InitComplete()
        {
            base.InitComplete();
            this.PortList.InitComplete();
        }

        /// <summary>
        /// Port i is assigned the enum value 1 + i, so port 0 gets 1 and port 3 gets 4.
        /// </summary>
        public void RestoreDefaultAudioSlotMap() {
            for (byte i = 0; i < portList.Count; i++) {
                ((AsiPortData)portList[i]).BaseSlot.CurrentValue = (AsiPortBaseSlot)(1 + i);
            }
        }
    }
}
