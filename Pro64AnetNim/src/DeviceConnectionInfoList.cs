/*
 * Holds one connection record per network id, with the list index serving as the id, and answers
 * questions about the network from those records. It reports how many records are present, how
 * many present ones have the type value 0xff, and which ids neighbour a given id. Init sizes or
 * resets the list, and the peer lookups use FindLargestAssignedNetworkId to bound their scans.
 */
using System;
using System.Collections.Generic;
using System.Windows;

using Pro64ANetUtil;
using Pro64ANetCom;
using Pro64ANetCom.CtrlBusMsg;



namespace Pro64AnetNim
{
    public class DeviceConnectionInfoList : List<DeviceConnectionInfo>
    {
        public ushort DevicesPresent
        {
            get
            {
                ushort count = 0;
                foreach (DeviceConnectionInfo info in this)
                {
                    if (info.Present)
                    {
                        count++;
                    }
                }
                return count;
            }
        }


        public ushort DevicesWithoutDeviceType
        {
            get
            {
                ushort count = 0;
                foreach (DeviceConnectionInfo info in this)
                {
                    if (info.Present && (int)info.DeviceType == 0xff)
                    {
                        count++;
                    }
                }
                return count;
            }
        }

        /// <summary>
        /// When the size changes, the list is rebuilt with fresh entries. When the size is
        /// unchanged, each existing entry is reset in place, so the same objects are kept.
        /// </summary>
        public void Init(int entries)
        {
            if (entries != this.Count)
            {
                this.Clear();
                // Setting Capacity right after Clear makes it exactly entries, so the loop adds
                // that many new records; zero adds none.
                this.Capacity = entries;
                while (this.Count != this.Capacity)
                {
                    this.Add(new DeviceConnectionInfo());
                }
            }
            else
            {
                foreach (DeviceConnectionInfo info in this)
                {
                    info.Init();
                }
            }
        }

        /// <summary>
        /// Returns the highest index whose entry is present, or 0xFFFF when none is. For example,
        /// present entries 0, 2 and 5 give 5.
        /// </summary>
        public ushort FindLargestAssignedNetworkId()
        {
            ushort maxId = 0xFFFF;
            for (ushort netId = 0; netId < this.Count; netId++)
            {
                if (this[netId].Present)
                {
                    maxId = netId;
                }
            }
            return maxId;
        }

        /// <summary>
        /// Peers are the given id's parent, if it lies within the assigned range, plus every id up
        /// to the largest assigned one whose recorded parent is the given id. The child scan does
        /// not check Present. Example: if the largest assigned id is 7, id 4's parent is 1, and
        /// entries 6 and 7 name 4 as parent, the result is [1, 6, 7].
        /// </summary>
        public List<ushort> GetPeerDevicesNetworkIds(ushort givenNetworkId)
        {
            List<ushort> peerIds = new List<ushort>();

            ushort maxNetworkId = FindLargestAssignedNetworkId();
            if (maxNetworkId != 0xFFFF && givenNetworkId <= maxNetworkId)
            {
                ushort parentId = this[givenNetworkId].ParentNetworkId;
                if (parentId <= maxNetworkId)
                {
                    peerIds.Add(parentId);
                }

                for (ushort netId = 0; netId <= maxNetworkId; netId++)
                {
                    DeviceConnectionInfo curInfo = this[netId];
                    if (curInfo.ParentNetworkId == givenNetworkId)
                    {
                        peerIds.Add(netId);
                    }
                }
            }
            return peerIds;
        }

        /// <summary>
        /// Maps each peer id to the DeviceObj of its entry, keeping the order of
        /// GetPeerDevicesNetworkIds.
        /// </summary>
        public List<DeviceData> GetPeerDevices(ushort givenNetworkId)
        {
            List<DeviceData> peerDevs = new List<DeviceData>();
            List<ushort> peerIds = GetPeerDevicesNetworkIds(givenNetworkId);

            foreach (ushort peerId in peerIds)
            {
                peerDevs.Add(this[peerId].DeviceObj);
            }

            return peerDevs;
        }
    }
}
