// Members of the PinState data contract (GetPinLocationByMcId), written from their use by the andon (025): a
// machine's pin on the map, with the name the server gives it.
using Ralvero.Common.UI;

namespace GalleVio
{
    public partial class PinState
    {
        public string McId { get; set; } = "";
        public string Name { get; set; } = "";
        public double Latitude { get; set; }
        public double Longitude { get; set; }
        public LatLng LatLng => new LatLng(Latitude, Longitude);
    }
}
