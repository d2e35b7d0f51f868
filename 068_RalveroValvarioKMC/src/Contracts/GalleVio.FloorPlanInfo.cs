// Members of the FloorPlanInfo data contract (GetFloorPlanInfos), written from their use by the andons' maps
// (KmMapView.AddFloorPlan): a floor plan is an image laid on the map at a centre, with a size in degrees and an angle.
using Ralvero.Common.UI;

namespace GalleVio
{
    public partial class FloorPlanInfo
    {
        public string Id { get; set; } = "";
        public LatLng Center { get; set; } = new LatLng();
        /// <summary>Width and height on the map, in degrees of longitude and latitude</summary>
        public double Width { get; set; }
        public double Height { get; set; }
        public double Angle { get; set; }
        /// <summary>The plan's image (PNG)</summary>
        public byte[] Image { get; set; } = new byte[0];
    }
}
