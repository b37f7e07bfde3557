/*
 * Fixes the meaning of 16-bit device ID values. Sequential enumeration IDs stay at or below
 * MAX_ENUMERATION_ID; the values above it form a reserved block for special IDs. CTRL_MASTER_ID
 * takes 0, the bottom of the range.
 */
using System;

namespace Pro64ANetUtil
{
    /// <summary>
    /// Before a device is part of the network, it has an application device idientifier
    /// of UNINITIALIZED_ID.
    /// Unfortunately, the discovery process can scribble addresses at UNINITIALIZED_ID
    /// from time to time so that is also specified in this constant file.
    /// 
    /// The ID is 16 bits; no need to mess about with defines. This module is the appropriate
    /// location to describe the range at which enumeration IDs are legal and what they
    /// should mean.
    /// 
    /// UNENUMERATED_CTRL_SLAVE_ID is a special ID created to remove the
    /// problem of duplicate IDs resulting from restructuring/optimzation of the discovery
    /// logic. It is now possible to have two masters active and associate attached ctrl-slaves
    /// with both of them. This is a *transitory state* but it is meaningful and must be handled.
    /// The operational scope for this is very small; ideally it should never be displayed to the
    /// user; instead the master device/hub is actively responsible for eliminating ID conflicts.
    /// It it not the responsibility of a given ctrl-slave to independently decide to change ID
    /// association. This reduces support load by minimizing the states a slave device can fall into.
    /// Instead, the master is responsible for assessing the overall network and assigning IDs based
    /// on the larger network view only it can see. This is done via the a modified query responder
    /// sequence; it is not done via commands.
    /// 
    /// The complete ID environment can be described as:
    ///     CTRL_MASTER_ID - Represents any device that must be queried as a master clock or
    ///         ctrl master. It is the master of a set of devices. The term "master clock" will
    ///         likely expand to include general audio master devices, because this is, in fact,
    ///         what audio has always meant.
    ///         
    ///     <ENUM DOMAIN> Device In Misplaced Context/Role - a special condition that generates
    ///         unique runtime IDs within a large no-conflict range until the device is removed,
    ///         relinked, or power-cycled. Unlike with other IDs, it is safe to cache this ID
    ///         and send commands to it until device is gone.
    ///         
    ///         MAX_ENUMERATION_ID - Represents the last sequential enumeration ID. Not currently
    ///             used, but a following specification means the enumeration scheme can never
    ///             reach or exceed the last enumeration id defined below.
    ///         UNENUMERATED_CTRL_SLAVE_ID - Represents the first ID in the final 63 IDs
    ///             enumeration ID. This ID is reserved for "ctrl slavery" devices; it
    ///             can only be a valid ID for zero or more ctrl slave devices because only
    ///             devices with a master clock will be able to support "real" IDs. The master
    ///             clock will only save a finite number of ctrl slave devices. If the master
    ///             clock device is removed, ctrl slaves incapable of generating a sequential
    ///             ID _cannot_ be referenced or controlled remotely because they have no sequential ID.
    /// 
    /// </summary>
    public static class EnumDeviceIdConst
    {
        public const UInt16 CTRL_MASTER_ID = 0x0000;
        /// <summary>
        /// 0xFFC0 is 65472. Subtracting it from 0xFFFF leaves 63 reserved values, 0xFFC1 through
        /// 0xFFFF.
        /// </summary>
        public const UInt16 MAX_ENUMERATION_ID = 0xFFC0;
        /// <summary>
        /// 0xFFFE is the second-to-last 16-bit value. It lies inside the reserved block, one below
        /// UNINITIALIZED_ID, so no sequential ID can reach it.
        /// </summary>
        public const UInt16 UNENUMERATED_CTRL_SLAVE_ID = 0xFFFE; // Transient state

        /// <summary>
        /// 0xFFFF is UInt16.MaxValue. AppDeviceIdConst.UNINITIALIZED_ID declares the same value,
        /// and the two must stay equal for IDs checked against either constant to agree.
        /// </summary>
        public const UInt16 UNINITIALIZED_ID = 0xFFFF;
    }
}
