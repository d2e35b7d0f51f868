using Ralvero.Common.Data;

namespace GalleVio.AzureDb {
    /// <summary>
    /// Numbered explicitly so stored integers keep their meaning if members are reordered.
    /// </summary>
    public enum ToolLifeResetType {
        /// <summary>
        /// None takes an empty Name, so it shows as blank.
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,
        [KeyValue("Name", 1)]
        Auto = 1,
        [KeyValue("Name", 2)]
        LoggerManual = 2,
        [KeyValue("Name", 3)]
        ViewerManual = 3,
        // The viewer's requests (091): a restart of the tool's life, and a life value set from its screen.
        RestartToolLife = 4,
        Ui = 5,
    }
}
