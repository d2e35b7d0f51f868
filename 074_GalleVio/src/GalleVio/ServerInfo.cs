namespace GalleVio
{
    /// <summary>
    /// What the server tells a logged-in viewer about itself and the user's rights.
    /// </summary>
    public class ServerInfo
    {
        /// <summary>True when the user may see at least one machine; the plug-ins show their menus only then</summary>
        public bool AccessableMcExists { get; set; }
        public bool DeveloperDebug { get; set; }
        public bool IsToolMaker { get; set; }
        public bool IsMachineMaker { get; set; }
        public bool IpAddressCheckEnabled { get; set; }
        /// <summary>Rows per download request</summary>
        public int DownloadSplitNum { get; set; }
        public int LoadEqualizeTrendValueEqualErrorCount { get; set; }
    }
}
