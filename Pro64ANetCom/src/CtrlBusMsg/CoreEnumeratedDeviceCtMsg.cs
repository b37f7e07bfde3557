/*
 * Reads the count of enumerated devices and the maximum count from a core status reply that can
 * come in two layouts. If the word at offset 5 is the marker 0xFFFF, the count and maximum follow
 * at offsets 7 and 9. Otherwise that word is the count itself and the maximum is set to 128.
 * DeSerialize reads these fields before calling base.DeSerialize and resets both counts to zero if
 * anything throws. No Serialize override appears here, so requests go out as the base header only.
 */
using System;
using System.Linq;
using Pro64ANetUtil;

namespace Pro64ANetCom.CtrlBusMsg
{
    public class CoreEnumeratedDeviceCtMsg : CoreCtrlBusMsg
    {
        #region Constants
        public const UInt16 COUNT_LENGTH = 2;                                  // Length of Count field
        public const UInt16 OLD_DEVICE_CT_OFFSET = 5;                           // Offset in message of Count field
        public const UInt16 DEVICE_CT_OFFSET = 7;                               // Offset in message of Count field
        public const UInt16 MAX_DEVICES_OFFSET = 9;                             // Offset in message of max device count field
        #endregion

        #region Private Vars
        
        private UInt16 enumeratedDeviceCt;

        private UInt16 maxEnumeratedDeviceCt;

        #endregion

        #region Construction & Destruction

        /// <summary>
        /// This is the CoreEnumeratedDeviceCtMsg constructor
        /// </summary>
        /// <param name="cmdId">Core command ID</param>
        public CoreEnumeratedDeviceCtMsg(CtrlBusMsgCmdId cmdId)
            :base(cmdId, CoreCtrlBusMsgParamId.PARAM_ID_CORE_ENUM_DEVICE_COUNT)
        {
            // A request is the parameter ID part alone; every other command reserves two count
            // words, four bytes.
            switch (cmdId)
            {
                case CtrlBusMsgCmdId.CMD_ID_CORE_STATUS_REQ:
                    Length = CORE_PARAM_ID_LENGTH;
                    break;
                default:
                    Length = CORE_PARAM_ID_LENGTH + 2 * COUNT_LENGTH;            // Add all fields
                    break;
            }
        }
        #endregion

        /// <summary>
        /// This is the Process method
        /// </summary>
        /// <param name="processor">CoreCtrlBusMsgProcessor object</param>
        public override void Process(CoreCtrlBusMsgProcessor processor)
        {
            processor.ProcessCoreEnumeratedDeviceCtMsg(this);
        }

        /// <summary>
        /// This is the DeSerialize method
        /// </summary>
        /// <param name="data">Data from which to deserialize</param>
        /// <param name="length">Length of data</param>
        /// <param name="offset">Offset of data</param>
        public override void DeSerialize(byte[] data, int length, int offset)
        {
            // Only this first word decides which layout follows.
            UInt16 oldDeviceCt = 0;
            try
            {
                // Deserialize Device Count Field
                oldDeviceCt = ByteArrayUtil.Get2ByteInt(data, OLD_DEVICE_CT_OFFSET + offset);

                // Check for Marker to indicate DeviceCt and MaxDeviceCt are sent.
                if (oldDeviceCt == 0xffff)
                {
                    // Length is set before base.DeSerialize runs, so the base is called with this
                    // layout's size in place.
                    Length = CORE_PARAM_ID_LENGTH + 2 * COUNT_LENGTH;

                    // Deserialize Enumerated Device Count Field
                    this.enumeratedDeviceCt = ByteArrayUtil.Get2ByteInt(data, DEVICE_CT_OFFSET + offset);

                    // Deserialize Max Enumerated Device Count Field
                    this.maxEnumeratedDeviceCt = ByteArrayUtil.Get2ByteInt(data, MAX_DEVICES_OFFSET + offset);

                    base.DeSerialize(data, length, offset);
                }
                else
                {
                    // The first word is the count itself: a first word of 12 gives
                    // EnumeratedDeviceCt 12 and MaxEnumeratedDeviceCt 128.
                    Length = CORE_PARAM_ID_LENGTH + COUNT_LENGTH;            // Add all fields and subtract MaxDeviceCt field
                    this.enumeratedDeviceCt = oldDeviceCt;
                    this.maxEnumeratedDeviceCt = 128; // Old code doesn't give the actual value, so assume max possible number
                    base.DeSerialize(data, length, offset);
                }
            }
            catch
            {
                // Both counts are cleared, so a failed parse leaves no half-read values. The bare
                // throw then rethrows the original exception with its stack trace.
                this.enumeratedDeviceCt = 0;
                this.maxEnumeratedDeviceCt = 0;
                throw;
            }
        }
        #region Properties
        /// <summary>
        /// This is the EnumeratedDeviceCt accessor
        /// </summary>
        public UInt16 EnumeratedDeviceCt
        {
            get
            {
                return this.enumeratedDeviceCt;
            }
            set
            {
                this.enumeratedDeviceCt = value;
            }
        }

        /// <summary>
        /// This is the MaxEnumeratedDeviceCt accessor
        /// </summary>
        public UInt16 MaxEnumeratedDeviceCt
        {
            get
            {
                return this.maxEnumeratedDeviceCt;
            }
            set
            {
                this.maxEnumeratedDeviceCt = value;
            }
        }

        #endregion
    }
}
