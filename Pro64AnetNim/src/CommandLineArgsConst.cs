/*
 * Holds the names of start-up switches, plus the "1" value that turns a switch on. Each switch has
 * a command-line form with a "/" prefix and an environment-variable form that starts with "Nim".
 */
namespace Pro64AnetNim
{
    public static class CommandLineArgsConst
    {
        /// <summary>
        /// Static fields initialize in textual order, so the prefixes must stay above the fields
        /// that concatenate them. If they were moved below, they would still be null at that point
        /// and the names would lose their prefix.
        /// </summary>
        private static string CommandLinePrefix = "/";
        private static string EnvPrefix = "Nim";
        public static string Affirmative = "1";
        private static string ComPortEcho = "NimComEcho";
        public static string CLComPortEcho = CommandLinePrefix + ComPortEcho;
        /// <summary>
        /// This environment name takes no extra prefix, because the base name already starts with
        /// Nim. The command-line form is /NimComEcho.
        /// </summary>
        public static string EnvComPortEcho = ComPortEcho;
        private static string LogDebugEvents = "LogDebugEvents";
        public static string CLLogDebugEvents = CommandLinePrefix + LogDebugEvents;
        public static string EnvLogDebugEvents = EnvPrefix + LogDebugEvents;
        private static string DisableUpdValidation = "DisableUpdValidation";
        public static string CLDisableUpdValidation = CommandLinePrefix + DisableUpdValidation;
        public static string EnvDisableUpdValidation = EnvPrefix + DisableUpdValidation;
        private static string DisableDeviceFirmwareStart = "DisableDeviceFirmwareStart";
        public static string CLDisableDeviceFirmwareStart = CommandLinePrefix + DisableDeviceFirmwareStart;
        public static string EnvDisableDeviceFirmwareStart = EnvPrefix + DisableDeviceFirmwareStart;
    }
}
