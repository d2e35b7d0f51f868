// Members of SetEdgeDeviceLocationArgs and SetSensorLocationArgs (SetEdgeDeviceLocation, SetSensorLocation), written from
// their use by the viewer's position editors (072): whose position is set, where (an empty LatLng clears it), and its kind.
using Ralvero.Common.UI;

namespace GalleVio.ServiceArgses
{
    public partial class SetEdgeDeviceLocationArgs
    {
        public string EdgeDeviceId { get; set; }
        public LatLng Location { get; set; }
        public EdgeDeviceLocationType Type { get; set; }
    }

    public partial class SetSensorLocationArgs
    {
        public string McId { get; set; }
        public string SensorId { get; set; }
        public LatLng Location { get; set; }
        public EnOceanSensorLocationType Type { get; set; }
    }

    /// <summary>Where a sensor's position stands</summary>
    public enum EnOceanSensorLocationType
    {
        /// <summary>On its machine</summary>
        Machine,
    }
}
