namespace GalleVio
{
    /// <summary>What a mode of the logger configuration page starts from</summary>
    public static class LoggerSettingModeMixIn
    {
        /// <summary>The edge device is registered already (all but Add)</summary>
        public static bool IsExistingDevice(LoggerSettingMode mode) => mode != LoggerSettingMode.Add;

        /// <summary>The machine is registered already (all but Add)</summary>
        public static bool IsExistingMachine(LoggerSettingMode mode) => mode != LoggerSettingMode.Add;
    }
}
