using System.Collections.Generic;

namespace GalleVio.Remotes
{
    /// <summary>A machine's remote cameras (part of its RemoteConfig), in the order the judge configs index them</summary>
    public class RemoteCameraConfig
    {
        public List<RemoteCameraItem> Items { get; set; } = new List<RemoteCameraItem>();
    }

    /// <summary>One remote camera of a machine</summary>
    public class RemoteCameraItem
    {
        public string Name { get; set; } = "";
    }
}
