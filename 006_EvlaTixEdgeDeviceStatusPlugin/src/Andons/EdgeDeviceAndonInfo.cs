using GalleVio;
using Ralvero.Common.UI;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    /// <summary>
    /// An edge device as the andon places it: the device and where its marker stands on the map
    /// </summary>
    public class EdgeDeviceAndonInfo
    {
        public EdgeDeviceMngInfo Info { get; set; }

        /// <summary>The device's location from the server (0, 0 when it has none)</summary>
        public LatLng LatLng { get; set; } = new LatLng();
    }
}
