/*
 * Serves fixed user-facing message strings by StringId from a dictionary that is filled on first
 * use. GetString checks whether the dictionary is empty and, if so, loads every entry before the
 * lookup, so no separate setup call is needed. Several entries end with a trailing word and space,
 * such as "for " or "from ", ready for the caller to append a device or file name.
 */
using System.Collections.Generic;

namespace Pro64ANetUtil
{
    /// <summary>
    /// Implements memory-based access to a collection of strings.
    /// These strings are not being converted; no xml-like support
    /// exists.
    /// </summary>
    public static class StringTable
    {
        #region Public properties and methods


        /// <summary>
        /// Retrieves the string corresponding to the specified ID.
        /// </summary>
        public static string GetString(StringId id)
        {
            // An empty dictionary means the table has not been loaded yet. After loading it is
            // never empty, and the field is private, so loading happens only on the first call.
            if (strings.Count == 0)
            {
                initStringTable();
            }

            // The Dictionary indexer throws KeyNotFoundException for a StringId with no entry
            // here. A new StringId member therefore also needs a line in initStringTable.
            return strings[id];
        }


        #endregion

        #region Implementation

        private static void initStringTable()
        {
            // The warning, error and info prefixes are each six characters long, so the message
            // text after them starts in the same column.
            strings[StringId.STRING_WARNING_EVENT] = "Warn> ";
            strings[StringId.STRING_ERROR_EVENT] = " Err> ";
            strings[StringId.STRING_DEBUG_EVENT] = "Internal Event";
            strings[StringId.STRING_LOCAL_DEVICE_AWAITING_CODE_IMAGE] =
                "Device awaiting code update.";
            strings[StringId.STRING_CONNECTED_TO_DEVICE] =
                "Device connection established.";
            strings[StringId.STRING_CONNECTED_TO_NETWORK] =
                "Pro64 network connection established.";
            strings[StringId.STRING_NO_CONNECTION_PRESENT] =
                "Device connection not available.";
            strings[StringId.STRING_SERIAL_PORT_OPEN_ERROR] =
                "Serial Port cannot be opened.";
            strings[StringId.STRING_CODE_UPDATE_BEGIN] =
                "Device code update began for ";
            strings[StringId.STRING_CODE_UPDATE_END] =
                "Device code update ended for ";
            strings[StringId.STRING_CODE_UPDATE_CANCELLED] =
                "Device code update cancelled for ";
            strings[StringId.STRING_CODE_UPDATE_FILE_INVALID] =
                "Data could not be read from ";
            strings[StringId.STRING_ANET_PORT_CT_INVALID] =
                "A-Net Port Count invalid.";
            strings[StringId.STRING_CTRL_CLK_MASTER_CAP_INVALID] =
                "Clock / Ctrl Master Capability invalid.";
            strings[StringId.STRING_DEVICE_TYPE_INVALID] =
                "Device Type invalid.";
            strings[StringId.STRING_AUDIO_IN_CHAN_CT_INVALID] =
                "Audio Input Channel Count invalid.";
            strings[StringId.STRING_AUDIO_OUT_CHAN_CT_INVALID] =
                "Audio Output Channel Count invalid.";
            strings[StringId.STRING_CLK_SRC_CAP_INVALID] =
                "Clock Source capabilities invalid.";
            strings[StringId.STRING_SAMPLE_RATE_CAP_INVALID] =
                "Sample Rate capabilities invalid.";
            strings[StringId.STRING_VDC_PORT_CAP_INVALID] =
                "VDC Port capabilities invalid.";
            strings[StringId.STRING_DATA_VALIDATION_SUCCESSFUL] =
                "Data validation was successful.";
            strings[StringId.STRING_AUDIO_SLOT_RESOURCE_CONFLICT] =
                "Audio Input slot resource allocation conflict.";
            strings[StringId.STRING_VDC_SLOT_RESOURCE_CONFLICT] =
                "VDC slot resource allocation conflict.";
            // The version formatters in ByteArrayUtil return this "n/a" text when a version field
            // holds a value outside their accepted range.
            strings[StringId.STRING_FIRMWARE_REV_INVALID] =
                "n/a";
            strings[StringId.STRING_INFO_EVENT] = "Info> ";
            strings[StringId.STRING_VERSION_NOT_RUNNING] = "Not Running";
        }

        /// <summary>
        /// The initial capacity of 26 equals the number of entries written in initStringTable.
        /// </summary>
        private static Dictionary<StringId, string> strings =
            new Dictionary<StringId, string>(26);

        #endregion
    }
}
