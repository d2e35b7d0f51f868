// Members of the RemoteDesktopInfo and RemoteDesktopConfig data contracts (RequestRemoteDesktop, GetRemoteDesktopInfo,
// GetRemoteDesktopConfig), written from their use in the remote operation plug-in (020): a machine's session and its
// state, and the address of the remote operation page.
using System;

namespace GalleVio
{
    public partial class RemoteDesktopInfo
    {
        public string McId { get; set; } = "";
        public string SessionId { get; set; } = "";
        public string StateMessage { get; set; } = "";
        public DateTimeOffset UpdateDate { get; set; }
    }

    public partial class RemoteDesktopConfig
    {
        /// <summary>The remote operation page; it takes McId and SessionId</summary>
        public string WebUrl { get; set; } = "";
    }
}
